''' <summary>Start-up, reconnection and the queue, against the SQL Server stand-in.</summary>
Public Class BancoTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own window. The window runs
    ''' from a fresh folder holding the sample access file, with its timer disabled so that ticks
    ''' happen only through Disparar.
    ''' </summary>
    Private ReadOnly janela As MelreTo.Form1 = NovaJanela()

    ''' <summary>
    ''' The tests expect exactly one company, 'Razao' with code 1: its name is checked in the status
    ''' label, in each mail's footer and as the attachments' display name.
    ''' </summary>
    Public Sub New()
        Banco("DELETE FROM tblDadosEmpresa")
        Banco("INSERT INTO tblDadosEmpresa (CodigoEmpresa, RasaoSocial, CnpjEmpresa) VALUES (1, 'Razao', 'cnpj')")
    End Sub

    <Fact>
    Sub Inicio_conecta_com_o_arquivo_de_acesso_e_mostra_a_empresa()
        janela.Show()
        ' The test expects showing the form to have loaded the server address from the access file
        ' that NovaJanela copied.
        Assert.Equal("127.0.0.1,14330", MelreTo.My.MySettings.Default.Local_Servidor)
        Assert.Equal("Conectado", janela.lblConexao.Text)
        Assert.Equal(Drawing.Color.Blue, janela.lblConexao.ForeColor)
        Assert.Equal("Razao - CNPJ", janela.lblRasaoEmpresa.Text)
        MelreTo.My.MySettings.Default.Save()
        ' The saved user.config files under XDG_DATA_HOME must not hold the password from Ajuda's
        ' connection string.
        Dim configuracoes = Directory.GetFiles(Environment.GetEnvironmentVariable("XDG_DATA_HOME"), "user.config", SearchOption.AllDirectories)
        Assert.NotEmpty(configuracoes)
        Assert.All(configuracoes, Sub(f) Assert.DoesNotContain("Senha#2026", File.ReadAllText(f)))
    End Sub

    <Fact>
    Sub Senha_errada_desconecta_e_o_relogio_tenta_de_novo()
        janela.Show()
        Dim senha = MelreTo.My.MySettings.Default.Senha_Banco
        MelreTo.My.MySettings.Default.Senha_Banco = "errada"
        Try
            Assert.False(janela.iniciarBanco())
            Assert.Equal("Desconectado", janela.lblConexao.Text)
            Assert.Equal(Drawing.Color.Red, janela.lblConexao.ForeColor)
        Finally
            MelreTo.My.MySettings.Default.Senha_Banco = senha
        End Try
        ' The tick runs by hand because the timer is disabled. With the password restored, it is
        ' expected to reconnect.
        Disparar(janela, "ConfeririEmail_Tick")
        Assert.Equal("Conectado", janela.lblConexao.Text)
    End Sub

    <Fact>
    Sub Relogio_envia_a_fila_por_cada_rota_e_marca_enviado()
        janela.Show()
        Assert.True(MelreTo.Envio_Emails.Atualizartabela())
        ' The outbox is emptied after the table update so that Enviados sees only the mails this
        ' tick sends.
        Esvaziar()
        Dim a = Anexo("a.pdf"), b = Anexo("b.pdf")
        ' 10000 characters (20000 bytes in UTF-16) exceed one 4096-byte TDS packet, so the message
        ' must come through split and then joined whole.
        Dim longa = New String("x"c, 10000)
        For Each tabela In {"tblEmail_a_Enviar", "tblSoftwereHouse", "tblFuncionario", "tblCliente"}
            Banco("DELETE FROM " & tabela)
        Next
        Banco("INSERT INTO tblSoftwereHouse (Cod, NomeFantasia, Email) VALUES (1, 'Casa', 'casa@soft.com')")
        Banco("INSERT INTO tblFuncionario (Cod, NomeFuncionario, Email, Permissao, Situacao) VALUES (1, 'Ana', 'ana@x.com', 'Gerente', 'Ativo'), (2, 'Bia', 'bia@x.com', 'Caixa', 'Ativo'), (3, 'Caio', 'caio@x.com', 'Caixa', 'Inativo'), (4, 'Duda', '', 'Caixa', 'Ativo')")
        ' Clients 8 and 10 have no address, while client 9 has a NULL name but does have one.
        Banco("INSERT INTO tblCliente (Cod, NomeCliente, EmailCliente) VALUES (7, 'Sete', 'sete@cli.com'), (8, 'Oito', ''), (9, NULL, 'nove@cli.com'), (10, 'Dez', NULL)")
        ' Row 1 holds two attachment paths in one field, separated by CRLF. Row 5's EmailDestino
        ' is expected to take the place of client 7's address.
        Banco("INSERT INTO tblEmail_a_Enviar (id, Tipo_Uso, assunto_Email, Mensagem_Email, Selecionar_Email, Funcao, Cod_cliente, Situacao, arquivoAnexo, EmailDestino) VALUES " &
              "(1, 'U', 'S1', 'M1', 'SoftwareHouse', '', '', 'Aguardando', '" & a & vbCrLf & b & "', NULL), " &
              "(2, 'U', 'S2', 'M2', 'Funcao', 'Todos', '', 'Aguardando', NULL, NULL), " &
              "(3, 'U', 'S3', 'M3', 'Funcao', 'Caixa', '', 'Aguardando', NULL, NULL), " &
              "(4, 'U', 'S4', 'M4', 'Cliente', '', '7', 'Aguardando', NULL, NULL), " &
              "(5, 'U', 'S5', 'M5', 'Cliente', '', '7', 'Aguardando', NULL, 'outro@cli.com'), " &
              "(6, 'U', 'S6', '" & longa & "', 'Outro', '', '', 'Aguardando', NULL, 'direto@x.com'), " &
              "(7, 'U', 'S7', 'M7', 'Cliente', '', '8', 'Aguardando', NULL, NULL), " &
              "(8, 'U', 'S8', 'M8', 'Cliente', '', '10', 'Aguardando', NULL, NULL), " &
              "(9, 'U', 'S9', 'M9', 'Cliente', '', '9', 'Aguardando', NULL, NULL)")
        Dim pontos = janela.lblOperacao.Text
        Disparar(janela, "ConfeririEmail_Tick")
        Assert.NotEqual(pontos, janela.lblOperacao.Text)
        Dim mails = Enviados()
        Dim destinos = mails.Select(Function(m) m.Split(vbLf(0))(0) & " " & m.Split(vbLf(0))(2)).OrderBy(Function(d) d)
        ' Nine rows give eight mails. Row 2 yields two (Ana and Bia), while rows 7 and 8 yield
        ' none because their clients have no address.
        Assert.Equal({"To: ana@x.com Subject: S2", "To: bia@x.com Subject: S2", "To: bia@x.com Subject: S3", "To: casa@soft.com Subject: S1",
                      "To: direto@x.com Subject: S6", "To: nove@cli.com Subject: S9", "To: outro@cli.com Subject: S5", "To: sete@cli.com Subject: S4"}, destinos)
        Assert.All(mails, Sub(m) Assert.Contains(vbLf & "Envio automatico do sistema" & vbLf, m))
        Assert.All(mails, Sub(m) Assert.EndsWith(vbLf & "Empresa: Razao", m))
        Dim softwareHouse = mails.Single(Function(m) m.Contains("Subject: S1"))
        Assert.Contains("Attachment: Razao <" & a & ">" & vbLf & "Attachment: Razao <" & b & ">", softwareHouse)
        Assert.Contains(vbLf & longa & vbLf & "..." & vbLf, mails.Single(Function(m) m.Contains("Subject: S6")))
        For id = 1 To 9
            ' Only the rows that could not be sent, 7 and 8, stay 'Aguardando'; every other row is
            ' marked 'Enviado'.
            Assert.Equal(If(id = 7 OrElse id = 8, "Aguardando", "Enviado"), Banco("SELECT Situacao FROM tblEmail_a_Enviar WHERE id = " & id))
        Next
    End Sub
End Class
