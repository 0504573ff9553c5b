''' <summary>
''' Drives a Form1 instance through its private event handlers and checks the results. The covered
''' actions are sending mail, adding recipients and attachments, clearing the fields, minimizing to
''' the tray and exiting. Preencher loads the form's fields. Disparar invokes a handler by name.
''' Responder runs an action and returns a list of strings. Enviados exposes the mail produced,
''' which the tests inspect as plain text.
''' </summary>
Public Class JanelaTests
    ''' <summary>
    ''' xUnit builds a new class instance for each test, so every test starts with its own fresh
    ''' form.
    ''' </summary>
    Private ReadOnly janela As MelreTo.Form1 = NovaJanela()

    ''' <summary>
    ''' The text boxes are overwritten, but AddRange appends to lstAnexos without clearing it, so
    ''' attachments accumulate across calls.
    ''' </summary>
    Private Sub Preencher(assunto As String, destino As String, mensagem As String, ParamArray anexos As String())
        janela.txtAssunto.Text = assunto
        janela.txtDestino.Text = destino
        janela.txtMensagem.Text = mensagem
        janela.lstAnexos.Items.AddRange(anexos)
    End Sub

    <Fact>
    Sub EnviarEmail_manda_pelo_Outlook_com_os_anexos_da_lista()
        Esvaziar()
        Dim arquivo = Anexo("relatorio.txt")
        Preencher("Assunto", "a@b.com,c@d.com", "Mensagem", arquivo)
        ' Exactly one string must come back, equal to the form's caption.
        Assert.Equal({janela.Text}, Responder(Sub() Disparar(janela, "btnEnviarEmail_Click")))
        Dim mail = Enviados().Single()
        ' The recipient list passes through unchanged with commas, CC is empty, and the lines are
        ' separated by LF only.
        Assert.StartsWith("To: a@b.com,c@d.com" & vbLf & "CC: " & vbLf & "Subject: Assunto" & vbLf, mail)
        Assert.Contains("<" & arquivo & ">", mail)
        Assert.EndsWith(vbLf & "Mensagem", mail)
    End Sub

    <Fact>
    Sub EnviarEmail_avisa_dados_invalidos_e_erro_do_Outlook_sem_enviar()
        Esvaziar()
        Preencher(" ", "a@b.com", "Mensagem")
        ' A subject of only whitespace fails validaDados even with a valid address and message.
        Assert.False(janela.validaDados(janela.txtAssunto.Text, janela.txtDestino.Text, janela.txtMensagem.Text))
        Assert.Equal({"ERRO"}, Responder(Sub() Disparar(janela, "btnEnviarEmail_Click")))
        ' A valid form whose attachment path does not exist must still yield ERRO.
        Preencher("Assunto", "a@b.com", "Mensagem", Path.Combine(Arquivos, "nao-existe.txt"))
        Assert.Equal({"ERRO"}, Responder(Sub() Disparar(janela, "btnEnviarEmail_Click")))
        Assert.False(janela.EnviaEmail("Assunto", "Mensagem", "a@b.com", "", "", "", ""))
        ' None of the three failed attempts may have produced a mail.
        Assert.Empty(Enviados())
    End Sub

    <Fact>
    Sub Mais_acrescenta_endereco_valido_com_virgula_e_recusa_invalido()
        Dim vistas = Responder(Sub() Disparar(janela, "PictureBox2_Click"), "a@b.com")
        vistas.AddRange(Responder(Sub() Disparar(janela, "PictureBox2_Click"), "c@d.com"))
        ' The first address is stored as is, and later ones are appended after a comma.
        Assert.Equal("a@b.com,c@d.com", janela.txtDestino.Text)
        Assert.Equal({"ADD E-MAIL", "ADD E-MAIL"}, vistas)
        vistas = Responder(Sub() Disparar(janela, "PictureBox2_Click"), "sem-arroba")
        ' The invalid address still returns two strings, yet txtDestino keeps its earlier value.
        Assert.Equal(2, vistas.Count)
        Assert.Equal("a@b.com,c@d.com", janela.txtDestino.Text)
    End Sub

    <Fact>
    Sub Pasta_poe_o_arquivo_escolhido_nos_anexos()
        Dim arquivo = Anexo("escolhido.txt")
        Responder(Sub() Disparar(janela, "pstIBPT_Click"), arquivo)
        Assert.Equal({arquivo}, janela.lstAnexos.Items.Cast(Of String))
    End Sub

    <Fact>
    Sub Limpar_apaga_destino_assunto_mensagem_e_anexos()
        Preencher("Assunto", "a@b.com", "Mensagem", "x.txt")
        Disparar(janela, "btnLimpar_Click")
        ' The concatenation equals "" only when all three fields are empty.
        Assert.Equal("", janela.txtAssunto.Text & janela.txtDestino.Text & janela.txtMensagem.Text)
        Assert.Empty(janela.lstAnexos.Items)
    End Sub

    <Fact>
    Sub Minimizar_esconde_na_bandeja_e_duplo_clique_mostra()
        ' These tests act on the form handed to the callback, not on the field janela.
        NumaLinhaPropria(
            Sub(propria)
                Disparar(propria, "btnMinimizar_Click")
                Assert.False(propria.Visible)
                Assert.False(propria.ShowInTaskbar)
                ' A left-button event with click count 2 must make the form visible again.
                Disparar(propria, "NotifyIcon1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                Assert.True(propria.Visible)
            End Sub)
    End Sub

    <Fact>
    Sub Sair_fecha_a_janela()
        NumaLinhaPropria(
            Sub(propria)
                Disparar(propria, "btnSair_Click")
                Assert.True(propria.IsDisposed)
            End Sub)
    End Sub
End Class
