' Works through the queue of pending e-mails in tblEmail_a_Enviar and sends each one.
' verificar_Lista_emails_a_Ser_enviados drives a pass: it has Atualizartabela add any missing
' columns, loads every row still marked Aguardando, and finds recipients in the software-house,
' employee or client tables or in the row's own EmailDestino. It hands each address to
' EnviarEmail, which adds a footer, loads attachment paths into Form1.lstAnexos and relies on
' Form1 to validate and send. Each success sets the queue row to Enviado. The module-level con and
' Cmd are shared and replaced by each database step, and selecionarEmail fills the module's sender
' fields from tblEmails.
Imports System.Data.SqlClient
Module Envio_Emails
    ''' <summary>
    ''' Built once from My.Settings when the module is first used, so later changes to those
    ''' settings do not reach this string; each database step below creates a fresh SqlConnection
    ''' from it and assigns it to con.
    ''' </summary>
    Dim strCon As String =
            "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco &
            "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ""

    Dim con As SqlConnection = New SqlConnection(strCon)
    Dim Cmd As SqlCommand
    Dim dr As SqlDataReader
    Dim strCmdSalvar As String

    Dim strCon2 As String =
            "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco &
            "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ""

    Dim con2 As SqlConnection = New SqlConnection(strCon2)
    Dim Cmd2 As SqlCommand
    Dim dr2 As SqlDataReader
    Dim strCmdSalvar2 As String

    ''' <summary>
    ''' Sender account fields, written only by selecionarEmail from the matching tblEmails row; they
    ''' keep the values of the last successful lookup.
    ''' </summary>
    Dim CodEmail As String
    Dim Email As String
    Dim Remetente As String
    Dim Senha As String
    Dim Host As String
    Dim Porta As String
    Dim CodUsuario As String
    Dim Padrao As String
    Dim assunto As String
    Dim destino As String
    Dim mensagem As String
    Dim assinatura As String
    ''' <summary>
    ''' Public busy flag: "ok" while verificar_Lista_emails_a_Ser_enviados runs, and "" once it
    ''' finishes or the queue cannot be loaded.
    ''' </summary>
    Public check_Emails As String
    ''' <summary>
    ''' Adds arquivoAnexo and EmailDestino to tblEmail_a_Enviar as nvarchar(max), each only when
    ''' INFORMATION_SCHEMA counts zero columns of that name, so repeated runs change nothing.
    ''' Returns True when the batch executed and False on any error; the Finally disposes connection
    ''' and command even after Return True.
    ''' </summary>
    Function Atualizartabela()
        Try

            strCmdSalvar =
                vbCrLf + "IF (SELECT COUNT(COLUMN_NAME) AS resultado FROM INFORMATION_SCHEMA.COLUMNS" +
                vbCrLf +
                "WHERE TABLE_NAME = 'tblEmail_a_Enviar' AND  COLUMN_NAME = 'arquivoAnexo') = 0" + vbCrLf +
                vbCrLf + "ALTER TABLE tblEmail_a_Enviar ADD arquivoAnexo nvarchar(max)" + vbCrLf +
                vbCrLf + "IF (SELECT COUNT(COLUMN_NAME) AS resultado FROM INFORMATION_SCHEMA.COLUMNS" + vbCrLf +
                "WHERE TABLE_NAME = 'tblEmail_a_Enviar' AND  COLUMN_NAME = 'EmailDestino') = 0" + vbCrLf + vbCrLf +
                "ALTER TABLE tblEmail_a_Enviar ADD EmailDestino nvarchar(max)" + vbCrLf
            con = New SqlConnection(strCon)
            Cmd = New SqlCommand(strCmdSalvar, con)
            Try
                con.Open()
                Cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
            Finally
                con.Dispose()
                Cmd.Dispose()
            End Try
        Catch et As Exception

        End Try
        Return False
    End Function
    ''' <summary>
    ''' Runs one pass over the queue. It returns False on every path, so the result tells callers
    ''' nothing; check_Emails and My.Settings.BuscandoVenda are what signal a pass in progress.
    ''' </summary>
    Function verificar_Lista_emails_a_Ser_enviados()
        ' Set before the Try so that the Finally below always clears it, even when an exception
        ' aborts the pass.
        My.Settings.BuscandoVenda = "Sim"
        check_Emails = "ok"
        Try

            Dim id As String = ""
            Dim tipo_uso As String = ""
            Dim assunto As String = ""
            Dim mensagem As String = ""
            Dim selecionar_email As String = ""
            Dim Funcao As String = ""
            Dim Codcliente As String = ""
            ' The schema check runs first because the SELECT below reads arquivoAnexo and
            ' EmailDestino; its result is ignored, so a failed check only shows up as a failed
            ' load.
            If Atualizartabela() Then
            End If
            Dim Conetar_banco_Emails As New SqlConnection("server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & ";
        uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ";
        Min Pool Size=5;Max Pool Size=250; Connect Timeout=3")
            Dim ComandoSelectPesquisaArquivo As String
            ' ISNULL turns a missing attachment or destination into '', so those two reads never
            ' meet DBNull; the other columns go straight into String variables, and a NULL there
            ' fails the conversion, lands in the outer Catch and ends the whole pass.
            ComandoSelectPesquisaArquivo = "

SELECT 
id, Tipo_Uso, assunto_Email, Mensagem_Email,
 Selecionar_Email, Funcao, Cod_cliente, isnull(arquivoAnexo, '') as arquivoAnexo,
isnull(EmailDestino,'') as EmailDestino
FROM tblEmail_a_Enviar WHERE Situacao='Aguardando'
"
            Dim Consultar_dados_Emails_a_Enviar As New SqlCommand(ComandoSelectPesquisaArquivo)
            Consultar_dados_Emails_a_Enviar.Connection = Conetar_banco_Emails
            Dim DaTable_produto As New DataSet
            Dim daProduto As New SqlDataAdapter
            Try
                Conetar_banco_Emails.Open()
                daProduto.SelectCommand = Consultar_dados_Emails_a_Enviar
                daProduto.Fill(DaTable_produto, "tblEmail_a_Enviar")
                Conetar_banco_Emails.Close()
            Catch ex As Exception
                ' If the queue cannot be read nothing is sent; the flag is cleared here because
                ' this Return skips the code after the loop, while the Finally still resets
                ' BuscandoVenda.
                Conetar_banco_Emails.Close()
                check_Emails = ""
                Return False
            End Try
            For a = 0 To DaTable_produto.Tables("tblEmail_a_Enviar").Rows.Count - 1
                id = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("id")
                tipo_uso = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("Tipo_Uso")
                assunto = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("assunto_Email")
                mensagem = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("Mensagem_Email")
                selecionar_email = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("Selecionar_Email")
                Funcao = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("Funcao")
                Codcliente = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("Cod_cliente")
                Dim arquivoAnexo As String = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("arquivoAnexo")
                Dim emailDestino As String = DaTable_produto.Tables("tblEmail_a_Enviar").Rows(a).Item("EmailDestino")
                ' Messages of 4999 characters or more get a line break and "..." appended and
                ' nothing is cut, so a 6000-character message goes out with 6005 characters before
                ' the footer.
                If mensagem.Length < 4999 Then

                Else
                    mensagem = mensagem & vbCrLf & "..."
                End If
                Dim Instrução_select_nome As String = ""
                Dim nome_Tabela As String = ""
                Dim Campo_Tabela As String = ""
                Dim Nome_Campo_nome As String = ""
                Dim Nome_Campo_Email As String = ""
                Dim Nome_Parametro As String = ""
                Dim Valor_Parametro As String = ""
                destino = ""
                ' Selecionar_Email picks the recipient query: SoftwareHouse reads the
                ' tblSoftwereHouse row with Cod 1, Funcao reads active employees with a non-empty
                ' e-mail, and Cliente reads the client whose Cod equals Cod_cliente. Any other
                ' value leaves the query empty and falls through to direct sending.
                If selecionar_email = "SoftwareHouse" Then
                    nome_Tabela = "tblSoftwereHouse"
                    Campo_Tabela = "cod"
                    Nome_Campo_nome = "NomeFantasia"
                    Nome_Campo_Email = "Email"
                    Instrução_select_nome =
                        "SELECT cod,NomeFantasia,Email FROM tblSoftwereHouse
                      where Cod='1'"
                ElseIf selecionar_email = "Funcao" Then
                    Campo_Tabela = "Cod"
                    Nome_Campo_nome = "NomeFuncionario"
                    Nome_Campo_Email = "Email"
                    nome_Tabela = "tblFuncionario"
                    If Funcao = "Todos" Then
                        Instrução_select_nome =
                            "SELECT Cod,NomeFuncionario,Email FROM tblFuncionario 
                         where Email <> '' and not Email is null  and Situacao in ('Ativo') "
                    Else
                        ' The IN list holds a single parameter, so it matches only employees whose
                        ' Permissao equals the whole Funcao text; a value like 'A,B' is compared
                        ' as one string, not split.
                        Instrução_select_nome =
                            "SELECT Cod,NomeFuncionario,Email FROM tblFuncionario 
                      where Permissao in (@Funcao) and Situacao in ('Ativo')
                         and Email <> '' and not Email is null "
                        Nome_Parametro = "@Funcao"
                        Valor_Parametro = Funcao
                    End If
                ElseIf selecionar_email = "Cliente" Then
                    nome_Tabela = "tblCliente"
                    Campo_Tabela = "cod"
                    Nome_Campo_nome = "NomeCliente"
                    Nome_Campo_Email = "EmailCliente"
                    ' A client entry that carries its own EmailDestino skips the lookup and is
                    ' sent only to that address.
                    If emailDestino = "" Then
                        Instrução_select_nome =
                            "SELECT cod,NomeCliente,EmailCliente FROM tblCliente
                      where Cod in (@Codcliente)"
                        Nome_Parametro = "@Codcliente"
                        Valor_Parametro = Codcliente
                    Else
                        Instrução_select_nome = ""
                    End If

                Else
                End If

                ' An empty query means sending directly to the row's EmailDestino with an empty
                ' name; for an unrecognised Selecionar_Email without EmailDestino the address
                ' passed is ''.
                If Instrução_select_nome = "" Then
                    Dim Nome_correspondencia As String = ""
                    If EnviarEmail(tipo_uso, assunto, mensagem, Nome_correspondencia, emailDestino, arquivoAnexo) Then
                        ' Only a successful send marks the row Enviado; a failed send or a failed
                        ' UPDATE leaves it Aguardando, so the next pass tries it again.
                        strCmdSalvar =
                            "UPDATE tblEmail_a_Enviar SET Situacao='Enviado' WHERE id=@id"
                        con = New SqlConnection(strCon)
                        Cmd = New SqlCommand(strCmdSalvar, con)
                        Cmd.Parameters.AddWithValue("@id", id)
                        Try
                            con.Open()
                            Cmd.ExecuteNonQuery()
                        Catch ex As Exception
                        Finally
                            con.Dispose()
                            Cmd.Dispose()
                        End Try
                    End If
                Else
                    Dim Conetar_banco As New SqlConnection("server = " & My.Settings.Local_Servidor &
                                                           ";database = " & My.Settings.Nome_Banco & ";
                uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & "
                ; Min Pool Size=5;Max Pool Size=250; Connect Timeout=3")

                    Dim Consultar_dados As New SqlCommand(Instrução_select_nome)
                    Consultar_dados.Connection = Conetar_banco
                    If Nome_Parametro <> "" Then
                        Consultar_dados.Parameters.AddWithValue(Nome_Parametro, Valor_Parametro)
                    End If
                    Dim DaTable_produto2 As New DataSet
                    Dim daProduto2 As New SqlDataAdapter
                    Try
                        Conetar_banco.Open()
                        daProduto2.SelectCommand = Consultar_dados
                        daProduto2.Fill(DaTable_produto2, nome_Tabela)
                        Conetar_banco.Close()
                    Catch ex As Exception
                        ' The entry stays Aguardando and the run goes on with the next one.
                        Conetar_banco.Close()
                        Continue For
                    End Try
                    Dim controle As Integer = 0
                    ' One message is sent per recipient row; rows whose e-mail column is empty are
                    ' skipped without error.
                    For I = 0 To DaTable_produto2.Tables(nome_Tabela).Rows.Count - 1
                        Dim Cod_Destinatario As String =
                                DaTable_produto2.Tables(nome_Tabela).Rows(I).Item(Campo_Tabela)
                        Dim Nome_Correspondencia As String =
                                DaTable_produto2.Tables(nome_Tabela).Rows(I).Item(Nome_Campo_nome).ToString
                        Dim Nome_Campo_Email_email As String =
                                DaTable_produto2.Tables(nome_Tabela).Rows(I).Item(Nome_Campo_Email).ToString

                        controle = controle + 1
                        If Nome_Campo_Email_email = "" Then
                        Else
                            If EnviarEmail(tipo_uso, assunto, mensagem, Nome_Correspondencia,
                                           Nome_Campo_Email_email, arquivoAnexo) Then
                                ' The entry becomes Enviado as soon as any one recipient succeeds,
                                ' and the same UPDATE repeats for each later success: with three
                                ' recipients where only the second succeeds the row still ends
                                ' Enviado, while if all three fail it stays Aguardando.
                                strCmdSalvar =
                                    "UPDATE tblEmail_a_Enviar SET Situacao='Enviado' WHERE id=@id"
                                con = New SqlConnection(strCon)
                                Cmd = New SqlCommand(strCmdSalvar, con)
                                Cmd.Parameters.AddWithValue("@id", id)
                                Try
                                    con.Open()
                                    Cmd.ExecuteNonQuery()
                                Catch ex As Exception
                                Finally
                                    con.Dispose()
                                    Cmd.Dispose()
                                End Try
                            End If
                        End If
                    Next
                End If


            Next

        Catch ex As Exception
        Finally
            ' Runs after normal completion, after the early Return and after an exception caught
            ' by the outer Catch, so BuscandoVenda never stays at Sim.
            My.Settings.BuscandoVenda = ""
        End Try
        check_Emails = ""
        Return False
    End Function
    ''' <summary>
    ''' Looks up the tblEmails row whose Padrao equals Tipo_Uso as text, copies the first match into
    ''' the module's sender fields and returns True; with no match or on error it returns False and
    ''' the fields keep their earlier values.
    ''' </summary>
    Function selecionarEmail(Tipo_Uso)
        Dim Comando As String

        Comando = "SELECT * FROM tblEmails where Padrao=@Padrao"
        con = New SqlConnection(strCon)
        Cmd = New SqlCommand(Comando, con)
        Cmd.Parameters.AddWithValue("@Padrao", Convert.ToString(Tipo_Uso))
        Try
            con.Open()
            dr = Cmd.ExecuteReader
            If dr.Read Then
                CodEmail = dr.Item("Cod").ToString
                Email = dr.Item("Email").ToString
                Remetente = dr.Item("Remetente").ToString
                Senha = dr.Item("Senha").ToString
                Host = dr.Item("SmtpServerHost").ToString
                Porta = dr.Item("smtpServerPort").ToString
                CodUsuario = dr.Item("CodUsuario").ToString
                Padrao = dr.Item("Padrao").ToString
                Return True
            End If
        Catch ex As Exception
        Finally
            con.Dispose()
            Cmd.Dispose()
        End Try
        Return False
    End Function
    Function EnviarEmail(Tipo_Uso, assunto_Email, Mensagem_Email, Nome_correspondencia, Email_Destino,
                         arquivoAnexo)

        ' Date (day/month/year) and 24-hour time are taken once per call and written into a footer
        ' appended to the body, together with My.Settings.RasaoSocial, which also becomes the
        ' sender name.
        Dim DataAtual As String = Now.ToString("dd/MM/yyyy")
        Dim horaatu As String = Now.ToString("HH:mm:ss")
        Dim mensagem As String
        Dim emailDestino As String
        Dim assunto As String
        Dim Nome_Remetente As String

        emailDestino = Email_Destino
        assunto = assunto_Email

        mensagem = Mensagem_Email & vbCrLf & vbCrLf & "Envio automatico do sistema" & vbCrLf & "Data: " & DataAtual &
                   " - Hora: " & horaatu & "" & vbCrLf & "Usuario logado: Automatico Sistema" & vbCrLf & "Empresa: " &
                   My.Settings.RasaoSocial & ""
        Nome_Remetente = My.Settings.RasaoSocial

        ' Form1.lstAnexos is state shared with Form1; it is cleared first so paths from an earlier
        ' entry do not carry over.
        Form1.lstAnexos.Items.Clear()
        Dim anexos As String = ""
        If arquivoAnexo <> "" Then
            Dim arquivo As String = arquivoAnexo


            ' Attachment paths are separated by line breaks: splitting on CR and removing LF turns
            ' "a.pdf" CR LF "b.pdf" into the items a.pdf and b.pdf, and a trailing break adds an
            ' empty item.
            Dim words As String() = arquivo.Split(New Char() {Chr(13)})
            Dim word As String
            For Each word In words
                Dim ab As String = word.Replace(Chr(10), "")
                Form1.lstAnexos.Items.Add(ab)
            Next

        End If
        ' Form1 receives Email_Destino unchanged, the body with its footer, an anexos string that
        ' is always "" here, and the raw arquivoAnexo text.
        If Form1.validaDados(assunto, Email_Destino, mensagem) Then
            Dim enviado As Boolean = Form1.EnviaEmail(assunto, mensagem, Email_Destino, anexos, arquivoAnexo,
                                                      Nome_Remetente, "")
            ' The list is cleared after a successful send or failed validation; after a failed
            ' send it keeps its paths until the next call clears it.
            If enviado = True Then
                Form1.lstAnexos.Items.Clear()
                Return True
            End If
        Else
            Form1.lstAnexos.Items.Clear()
        End If

        Return False
    End Function

End Module
