Imports System.Data.SqlClient
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: the program's window, its modal boxes, the database and the outbox.</summary>
Module Ajuda
    Public ReadOnly Raiz As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", ".."))
    Public ReadOnly Caixa As String = Environment.GetEnvironmentVariable("MELRETO_OUTBOX")
    ''' <summary>The tests' own files, away from the pipes in /tmp that the file dialog would open.</summary>
    Public ReadOnly Arquivos As String = Path.Combine(Path.GetTempPath(), "melreto-testes")
    Private Const Conexao As String = "server=127.0.0.1,14330;database=MelreTo;uid=melreto;pwd=Senha#2026"

    ''' <summary>A new default instance of Form1, run from a new folder that holds the sample access file.</summary>
    Function NovaJanela() As MelreTo.Form1
        Dim pasta = Path.Combine(Arquivos, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        File.Copy(Path.Combine(Raiz, "sample", "AcessoBancoDadosSistema.txt"), Path.Combine(pasta, "C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt"))
        Environment.CurrentDirectory = pasta
        ' Replaced, not disposed: under Mono, disposing a shown form ends the later modal boxes of its thread.
        Dim anterior = MelreTo.My.MyProject.Forms.m_Form1
        If anterior IsNot Nothing Then anterior.Hide()
        Dim janela As New MelreTo.Form1()
        janela.ConfeririEmail.Enabled = False
        MelreTo.My.MyProject.Forms.m_Form1 = janela
        Return janela
    End Function

    ''' <summary>
    ''' Runs acao on a thread of its own, with that thread's default instance of Form1 shown: under
    ''' Mono, a window that was made again or disposed upsets the later modal boxes of its thread.
    ''' </summary>
    Sub NumaLinhaPropria(acao As Action(Of MelreTo.Form1))
        Dim falha As Exception = Nothing
        Dim linha As New Threading.Thread(
            Sub()
                Try
                    Dim propria = MelreTo.My.MyProject.Forms.Form1
                    propria.ConfeririEmail.Enabled = False
                    propria.Show()
                    acao(propria)
                Catch ex As Exception
                    falha = ex
                End Try
            End Sub)
        linha.Start()
        linha.Join()
        If falha IsNot Nothing Then Throw New Exception(falha.Message, falha)
    End Sub

    ''' <summary>Calls one of the form's own event handlers, as its Handles clause does.</summary>
    Sub Disparar(janela As MelreTo.Form1, nome As String, Optional argumento As EventArgs = Nothing)
        GetType(MelreTo.Form1).GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(janela, {janela, If(argumento, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs acao while a timer answers each modal box as a user would: types resposta into its
    ''' text box, if it has one, and presses its accept button. The captions of the boxes seen.
    ''' </summary>
    Function Responder(acao As Action, Optional resposta As String = "") As List(Of String)
        Dim vistas As New List(Of String)
        Using relogio As New Timer With {.Interval = 200}
            AddHandler relogio.Tick,
                Sub()
                    For Each caixaModal In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                        vistas.Add(caixaModal.Text)
                        Dim campo = Controles(caixaModal).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                        If campo IsNot Nothing Then campo.Text = resposta
                        CType(caixaModal.AcceptButton, Button).PerformClick()
                    Next
                End Sub
            relogio.Start()
            acao()
        End Using
        Return vistas
    End Function

    Private Function Controles(pai As Control) As IEnumerable(Of Control)
        Return pai.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controles(c)))
    End Function

    ''' <summary>Runs SQL on the stand-in with the sample access, as any TDS client would.</summary>
    Function Banco(sql As String) As String
        Using conexao As New SqlConnection(Ajuda.Conexao)
            conexao.Open()
            Using comando As New SqlCommand(sql, conexao)
                Return Convert.ToString(comando.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>The mails in the outbox, emptied first by Esvaziar.</summary>
    Function Enviados() As List(Of String)
        Return Directory.GetFiles(Caixa).OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f).Replace(vbCr, "")).ToList()
    End Function

    Sub Esvaziar()
        Directory.CreateDirectory(Caixa)
        For Each arquivo In Directory.GetFiles(Caixa)
            File.Delete(arquivo)
        Next
    End Sub

    Function Anexo(nome As String) As String
        Directory.CreateDirectory(Arquivos)
        Dim caminho = Path.Combine(Arquivos, nome)
        File.WriteAllText(caminho, "anexo")
        Return caminho
    End Function
End Module
