' A Windows Forms window that lives in the notification area. At load it reads database access
' settings from an encrypted text file into My.Settings, checks the connection and shows the
' company name, then hides. The user can write an e-mail, add recipients and attachments, and send
' it through Outlook interop. A timer animates a dot indicator on each tick; while the connection
' label reads "Conectado" it asks Envio_Emails about pending e-mails, and otherwise it retries
' startup. DescriptografarAcessobancoDados must run before iniciarBanco, because the connection
' string is built from the settings it fills.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports System.Threading

Public Class Form1
    'Declaracao das Variaveis
    Dim con As SqlConnection
    Dim adpt As SqlDataAdapter
    Dim tabela As DataTable
    Dim Cmd As SqlClient.SqlCommand
    Dim dr As SqlClient.SqlDataReader
    Dim trd As Thread
    Dim trd2 As Thread
    Dim trd3 As Thread
    Dim trd4 As Thread
    Dim trd5 As Thread
    Dim trd6 As Thread
    Dim trdSat As Thread
    Dim arquivoAnexo As String

    ''' <summary>
    ''' HoraAtual is refreshed on each timer tick; HoraConferencia is computed once, 30 minutes
    ''' after the form is created.
    ''' </summary>
    Dim HoraAtual As Date = Now
    Dim HoraConferencia As Date = HoraAtual.AddMinutes(30)
    ''' <summary>
    ''' controlarProcessos cycles this through "", ".", "..", "..." and back to "", giving a
    ''' four-step animation in lblOperacao.
    ''' </summary>
    Dim Contador As String = ""

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'FUNCAO CHAMADA QUANDO O PROGRAMA INICIALIZA
        Try

            ' Any exception from either step is swallowed, so the form can still start. It then
            ' shows as disconnected, and the timer retries.
            DescriptografarAcessobancoDados()
            IniciarAplicativo()
        Catch ex As Exception

        End Try

    End Sub
    '
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

        ' Undoes MinimizarRelogio, bringing the window and its taskbar button back.
        Me.Show()
        Me.ShowInTaskbar = True
    End Sub

#Region "CARREGAR DADOS DO BANCO"
    Private Sub IniciarAplicativo()


        iniciarBanco()
    End Sub
    ''' <summary>
    ''' Both branches end by hiding the form into the tray. The text "Conectado" in lblConexao
    ''' doubles as the connection state that ConfeririEmail_Tick tests.
    ''' </summary>
    Public Function iniciarBanco()
        If IniciarSQL.CarregarBancosEncontrados() Then
            lblConexao.Text = "Conectado"
            lblConexao.ForeColor = Color.Blue
            ' Its result is ignored, so the label reads "Conectado" even if the company row is not
            ' found.
            CarregarDadosEmpresaAoIniciar()
            MinimizarRelogio()
            Return True
        Else
            lblConexao.Text = "Desconectado"
            lblConexao.ForeColor = Color.Red

            MinimizarRelogio()
            Return False
        End If

    End Function

    Private Function CarregarDadosEmpresaAoIniciar()
        'Alimentar variveis com os dados do banco 

        Dim codigoEmpresa = 1
        'Conexao do banco 
        Dim strSQLDadosUsuarios As String = "server = " + My.Settings.Local_Servidor + ";database = " + My.Settings.Nome_Banco + ";uid = " + My.Settings.Usuario_Banco + "; pwd = " & My.Settings.Senha_Banco & ""
        Dim dadosBanco As String = "server = " + My.Settings.Local_Servidor + ";database = " + My.Settings.Nome_Banco + ";
        uid = " + My.Settings.Usuario_Banco + "; pwd = " & My.Settings.Senha_Banco & ""
        Dim sql As String

        ' codigoEmpresa is fixed at 1, so this always reads the company with code '1'. TOP 1 keeps
        ' a single row if several match.
        sql = "SELECT  top 1 RasaoSocial, CnpjEmpresa FROM tblDadosEmpresa where CodigoEmpresa ='" & codigoEmpresa & "'"
        con = New SqlConnection(strSQLDadosUsuarios)
        Cmd = New SqlClient.SqlCommand(sql, con)

        ' An empty server setting makes the method return False before any connection is opened.
        If My.Settings.Local_Servidor.Count = 0 Then
            Return False
        Else

        End If

        Try

            con.Open()
            dr = Cmd.ExecuteReader

            ' On a found row, RasaoSocial is saved into settings and later reused as the sender
            ' name for e-mails. The label shows "name - CNPJ" with the CNPJ upper-cased.
            If dr.Read() Then

                Dim RasaoSocial As String = dr("RasaoSocial").ToString
                Dim cnpj As String = dr("CnpjEmpresa").ToString

                My.Settings.RasaoSocial = RasaoSocial
                lblRasaoEmpresa.Text = RasaoSocial + " - " + cnpj.ToUpper

                Return True
            Else

                If dr.HasRows = False Then
                    Return False
                End If

            End If

        Catch ex As Exception
            Return False

        Finally
            ' Runs on every path inside the Try, including the early Returns, so the connection
            ' and command are disposed after each attempt.
            con.Dispose()
            Cmd.Dispose()


        End Try
        Return True

    End Function

    Private Sub MinimizarRelogio()

        Me.Hide()
        ' 500 is the balloon timeout in milliseconds.
        NotifyIcon1.ShowBalloonTip(500)
        Me.ShowInTaskbar = False
    End Sub

#End Region
#Region "DESCRIPGRAFAR DADOS"

    Public Function DescriptografarAcessobancoDados()
        Dim Contador = 0
        Dim verificarBanco As String = ""
        Dim linha = ""



        If File.Exists("C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt") Then
            Dim ler As New StreamReader("C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt")
            linha = ler.ReadLine 'recebe a primeira linha

            Dim tentativa As Integer = 0


            ' VB string equality treats Nothing and "" alike, so the loop stops at the first blank
            ' line as well as at end of file. Any settings that come after that point keep their
            ' earlier values.
            While Not (linha = vbNullString) 'enquanto tiver linhas sera executado

                tentativa += 1

                Dim GerarLinhaCamposTroca = ""

                If linha = "" Then

                Else
                    ' The decrypted text goes to the setting that matches this line's position,
                    ' counted by tentativa.
                    GerarLinhaCamposTroca = CriptografiaDoSistema.Descriptografar(linha)
                End If

                If tentativa = 1 Then
                    My.Settings.Local_Servidor = GerarLinhaCamposTroca
                End If

                If tentativa = 2 Then
                    My.Settings.Nome_Banco = GerarLinhaCamposTroca
                End If

                If tentativa = 3 Then
                    My.Settings.Usuario_Banco = GerarLinhaCamposTroca
                End If

                If tentativa = 4 Then
                    My.Settings.Senha_Banco = GerarLinhaCamposTroca
                End If


                linha = ler.ReadLine
                ' Settings are saved after each line, so values read before a short or cut-off
                ' file are still kept.
                My.Settings.Save()

            End While
            ler.Close()

            ' True as soon as one line was read, even if the later fields kept their earlier
            ' values.
            If tentativa > 0 Then
                Return True
            End If


        Else

        End If

        ' Reached when the file does not exist.
        Return False

    End Function

#End Region

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Sair()
    End Sub

    Private Sub Sair()

        Try

            ' Disposing the form closes it.
            Me.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Try
            LimparTela()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnEnviarEmail_Click(sender As Object, e As EventArgs) Handles btnEnviarEmail.Click
        Try
            Enviar_Email_Outlook()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads subject, recipients and body from the form and sends with an empty CC. Attachments are
    ''' taken from lstAnexos inside EnviaEmail. The function returns False whether or not sending
    ''' worked.
    ''' </summary>
    Public Function Enviar_Email_Outlook()
        Try


            Dim nome = My.Settings.RasaoSocial
            Dim comcopia = ""

            If validaDados(txtAssunto.Text, txtDestino.Text, txtMensagem.Text) Then
                EnviaEmail(txtAssunto.Text, txtMensagem.Text, txtDestino.Text, comcopia, arquivoAnexo, nome, "manual")
            Else
                MessageBox.Show("Dados inválidos", "ERRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Starts Outlook through COM interop, fills a new mail item and sends it. Message boxes appear
    ''' only when TipoEnvio is non-empty; the manual path passes "manual". Returns True after Send
    ''' and False if any step throws.
    ''' </summary>
    Public Function EnviaEmail(ByVal Assunto As String, ByVal Mensagem As String, ByVal Destino As String, ByVal ComCopia As String, ByVal NomeArquivo As String, ByVal Nome As String, ByVal TipoEnvio As String)
        Try

            Dim outlookApp As Microsoft.Office.Interop.Outlook._Application = New Microsoft.Office.Interop.Outlook.ApplicationClass
            Dim myMailItens As Microsoft.Office.Interop.Outlook._MailItem = outlookApp.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)

            myMailItens.Subject = Assunto
            myMailItens.Body = Mensagem
            myMailItens.To = Destino
            myMailItens.CC = ComCopia

            If lstAnexos.Items.Count > 0 Then
                For Each Item As Object In lstAnexos.Items
                    Dim localArquivo As String = Item.ToString
                    ' Attachments.Add takes the message length as the position in the body, so
                    ' each attachment goes at the end. For a 120-character body, that is position
                    ' 120. The display name is the company name (Nome) for every file.

                    Dim attach As Microsoft.Office.Interop.Outlook.Attachment
                    attach = myMailItens.Attachments.Add(localArquivo, Type.Missing, Mensagem.Length, Nome)

                Next
            End If


            myMailItens.Send()

            ' An empty TipoEnvio sends silently, with no success or error box.
            If TipoEnvio <> "" Then
                MessageBox.Show("Email enviado", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return True

        Catch ex As Exception
            If TipoEnvio <> "" Then
                MessageBox.Show("Erro ao enviar o Email " + ex.Message, "ERRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try
        Return False
    End Function

    ''' <summary>
    ''' The parameters are untyped Objects. Each must be non-null and hold a non-blank string for
    ''' the result to be True.
    ''' </summary>
    Function validaDados(ByVal Assunto, ByVal Destino, ByVal Mensagem) As Boolean
        If (String.IsNullOrWhiteSpace(Assunto)) Then
            Return False
        End If
        If (String.IsNullOrWhiteSpace(Destino)) Then
            Return False
        End If

        If (String.IsNullOrWhiteSpace(Mensagem)) Then
            Return False
        End If
        Return True
    End Function

    Private Sub LimparTela()


        Try

            txtDestino.Text = ""
            txtAssunto.Text = ""
            txtMensagem.Text = ""
            ' Clearing lstAnexos means the next send has no attachments.
            lstAnexos.Items.Clear()


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Each OK adds the chosen path to lstAnexos. Cancel adds nothing, and the same file can be
    ''' added more than once.
    ''' </summary>
    Private Sub pstIBPT_Click(sender As Object, e As EventArgs) Handles pstIBPT.Click
        Try
            Dim abrirArquivo As New OpenFileDialog()
            Dim retorno = abrirArquivo.ShowDialog
            If retorno = Windows.Forms.DialogResult.OK Then
                lstAnexos.Items.Add(abrirArquivo.FileName)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Try
            Dim cs = "Adicione novo e-mail para envio sem espaço e sem virgula!"
            Dim titulo = "ADD E-MAIL"
            Dim padrao = ""
            Dim Email = InputBox(cs, titulo, padrao)

            If Email <> "" Then
                If Validar_Email.EmailAddressCheck(Email) Then
                    If txtDestino.Text = "" Then
                        txtDestino.Text = Email.Replace(" ", "").Replace(",", "")
                    Else
                        txtDestino.Text = txtDestino.Text + "," + Email.Replace(" ", "").Replace(",", "")
                    End If
                Else
                    MsgBox("E-mail não foi validado")
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Sub controlarProcessos()
        Try
            If Contador = "" Then
                Contador = "."
            ElseIf Contador = "." Then
                Contador = ".."
            ElseIf Contador = ".." Then
                Contador = "..."
            ElseIf Contador = "..." Then
                Contador = ""

            End If

        Catch ex As Exception

        Finally
            lblOperacao.Text = Contador
        End Try

    End Sub

    ''' <summary>
    ''' Fires on the designer-set interval. It drives the dot animation and, depending on the
    ''' connection label, checks for pending e-mails or reconnects.
    ''' </summary>
    Private Sub ConfeririEmail_Tick(sender As Object, e As EventArgs) Handles ConfeririEmail.Tick

        Try
            HoraAtual = Now
            controlarProcessos()

            If lblConexao.Text = "Conectado" Then
                ' The pending-mail check is skipped while My.Settings.BuscandoVenda holds any
                ' text. Its result is not acted on.
                If My.Settings.BuscandoVenda = "" Then
                    'verifica se possuem Emails a serem enviados
                    If Envio_Emails.verificar_Lista_emails_a_Ser_enviados() Then

                    End If

                End If

            Else
                ' Retries on every tick while disconnected. Each attempt also hides the form and
                ' shows the balloon again.
                IniciarAplicativo()
            End If

        Catch ex As Exception


        End Try

    End Sub

    Private Sub btnMinimizar_Click(sender As Object, e As EventArgs) Handles btnMinimizar.Click
        MinimizarRelogio()
    End Sub
End Class
