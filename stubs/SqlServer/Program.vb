' Stand-in for SQL Server, which cannot be had here: it listens on 127.0.0.1 and speaks as much
' TDS 7.4 as the SqlClient of Mono needs (pre-login without encryption, LOGIN7, SQL batches,
' RPC sp_executesql). The SQL runs in SQLite, one file <data folder>/<database>.db a database.
' Usage: SqlServerStandIn <port> <user> <password> <data folder> [<database> <schema.sql>]
' With the last two, a database that has no file yet is made from the schema.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Private usuario, senha, pastaDados As String

    Function Main(args As String()) As Integer
        If args.Length <> 4 AndAlso args.Length <> 6 Then
            Console.Error.WriteLine("usage: SqlServerStandIn <port> <user> <password> <data folder> [<database> <schema.sql>]")
            Return 2
        End If
        usuario = args(1) : senha = args(2) : pastaDados = args(3)
        Directory.CreateDirectory(pastaDados)
        If args.Length = 6 AndAlso Not File.Exists(ArquivoDoBanco(args(4))) Then
            Using banco As New SqliteConnection("Data Source=" & ArquivoDoBanco(args(4)))
                banco.Open()
                Dim resultados As New List(Of Resultado)
                Dim falha = TSql.Executar(banco, File.ReadAllText(args(5)), New Dictionary(Of String, Object), resultados)
                If falha IsNot Nothing Then Console.Error.WriteLine("schema: " & falha) : Return 1
            End Using
        End If
        Dim ouvinte As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        ouvinte.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim cliente As TcpClient = ouvinte.AcceptTcpClient()
            Dim sessao As New Thread(Sub() Atender(cliente)) With {.IsBackground = True}
            sessao.Start()
        Loop
    End Function

    Private Function ArquivoDoBanco(nome As String) As String
        Return Path.Combine(pastaDados, nome & ".db")
    End Function

    Private Sub Atender(cliente As TcpClient)
        Dim banco As SqliteConnection = Nothing
        Try
            Using cliente
                Dim canal As New Tds(cliente.GetStream())
                Do
                    Dim tipo As Byte
                    Dim dados As Byte() = canal.Receber(tipo)
                    If dados Is Nothing Then Exit Do
                    Select Case tipo
                        Case &H12 : canal.Enviar(Tds.RespostaPreLogin())
                        Case &H10
                            banco = Entrar(canal, dados)
                            If banco Is Nothing Then Exit Do
                        Case &H1, &H3
                            If banco Is Nothing Then Exit Do
                            Dim resposta As New TokenWriter()
                            Dim sql As String = Nothing
                            Dim parametros As New Dictionary(Of String, Object)
                            Dim rpc As Boolean = tipo = &H3
                            If rpc Then Tds.LerRpc(dados, sql, parametros) Else sql = Tds.LerLote(dados)
                            Dim resultados As New List(Of Resultado)
                            Dim falha As String
                            ' One lock makes the batches of all sessions run one at a time, where
                            ' SQL Server runs them side by side.
                            SyncLock GetType(Program)
                                falha = TSql.Executar(banco, sql, parametros, resultados)
                            End SyncLock
                            resposta.Resultados(resultados, falha, rpc)
                            canal.Enviar(resposta.Bytes())
                        Case &H6
                            Dim resposta As New TokenWriter()
                            ' An attention is answered at once with a DONE that carries the
                            ' attention bit. Batches here run to the end under the lock, so
                            ' nothing is cancelled.
                            resposta.Done(&HFD, &H20, 0)
                            canal.Enviar(resposta.Bytes())
                        Case Else
                            Exit Do
                    End Select
                Loop
            End Using
        Catch ex As IOException
        Finally
            If banco IsNot Nothing Then banco.Dispose()
        End Try
    End Sub

    ''' <summary>Checks a LOGIN7 message as SQL Server does; the open database, or Nothing when refused.</summary>
    Private Function Entrar(canal As Tds, dados As Byte()) As SqliteConnection
        Dim nomeUsuario = Tds.CampoLogin(dados, 40)
        Dim senhaDada = Tds.SenhaLogin(dados)
        Dim nomeBanco = Tds.CampoLogin(dados, 68)
        Dim resposta As New TokenWriter()
        If nomeUsuario <> usuario OrElse senhaDada <> senha Then
            resposta.Erro(18456, 1, 14, "Login failed for user '" & nomeUsuario & "'.")
        ElseIf nomeBanco <> "" AndAlso Not File.Exists(ArquivoDoBanco(nomeBanco)) Then
            resposta.Erro(4060, 1, 11, "Cannot open database """ & nomeBanco & """ requested by the login. The login failed.")
        Else
            Dim banco As New SqliteConnection("Data Source=" & If(nomeBanco = "", ":memory:", ArquivoDoBanco(nomeBanco)))
            banco.Open()
            resposta.EntradaAceita(If(nomeBanco = "", "master", nomeBanco))
            canal.Enviar(resposta.Bytes())
            Return banco
        End If
        resposta.Done(&HFD, &H2, 0)
        canal.Enviar(resposta.Bytes())
        Return Nothing
    End Function
End Module
