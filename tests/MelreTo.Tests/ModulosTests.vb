''' <summary>
''' Checks two helper modules: line-by-line decryption of a sample access file, and the
''' well-formedness rule for single e-mail addresses.
''' </summary>
Public Class ModulosTests
    <Fact>
    Sub Descriptografar_le_as_linhas_do_arquivo_de_acesso()
        Dim linhas = File.ReadAllLines(Path.Combine(Raiz, "sample", "AcessoBancoDadosSistema.txt"))
        ' Each line is decrypted on its own, and the four results must appear in file order.
        Assert.Equal({"127.0.0.1,14330", "MelreTo", "melreto", "Senha#2026"}, linhas.Select(AddressOf MelreTo.CriptografiaDoSistema.Descriptografar))
    End Sub

    ''' <summary>
    ''' An accepted address has exactly one @, no spaces and a dot after the @. A comma-joined list
    ''' like txtDestino's is rejected.
    ''' </summary>
    <Theory>
    <InlineData("a@b.com", True)>
    <InlineData("nome.sobrenome@empresa.com.br", True)>
    <InlineData("sem-arroba.com", False)>
    <InlineData("a@semponto", False)>
    <InlineData("a b@c.com", False)>
    <InlineData("a@b@c.com", False)>
    <InlineData("a@b.com,c@d.com", False)>
    Sub EmailAddressCheck_aceita_so_enderecos_bem_formados(email As String, valido As Boolean)
        Assert.Equal(valido, MelreTo.Validar_Email.EmailAddressCheck(email))
    End Sub
End Class
