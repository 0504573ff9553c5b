' Stand-in for SQL Server: the TDS packets and tokens that the stand-in reads and writes.

''' <summary>One statement's outcome: columns and rows for a SELECT, else the rows it changed.</summary>
Public Class Resultado
    Public Colunas As New List(Of String)
    Public Linhas As New List(Of Object())
    Public Afetadas As Integer
End Class

Public Class Tds
    Private Const TamanhoPacote As Integer = 4096
    Private ReadOnly fluxo As Stream

    Public Sub New(fluxo As Stream)
        Me.fluxo = fluxo
    End Sub

    ''' <summary>One whole message, its packets joined; Nothing when the client has gone.</summary>
    Public Function Receber(ByRef tipo As Byte) As Byte()
        Dim mensagem As New MemoryStream()
        Do
            Dim cabecalho = LerExato(8)
            If cabecalho Is Nothing Then Return Nothing
            tipo = cabecalho(0)
            Dim corpo = LerExato((CInt(cabecalho(2)) << 8 Or cabecalho(3)) - 8)
            If corpo Is Nothing Then Return Nothing
            mensagem.Write(corpo, 0, corpo.Length)
            If (cabecalho(1) And 1) = 1 Then Return mensagem.ToArray()
        Loop
    End Function

    Private Function LerExato(n As Integer) As Byte()
        Dim buffer(n - 1) As Byte
        Dim lidos = 0
        While lidos < n
            Dim r = fluxo.Read(buffer, lidos, n - lidos)
            If r = 0 Then Return Nothing
            lidos += r
        End While
        Return buffer
    End Function

    ''' <summary>Sends a tabular response (type 4) in packets of at most 4096 bytes.</summary>
    Public Sub Enviar(dados As Byte())
        Dim posicao = 0, numero = 1
        Do
            Dim parte = Math.Min(TamanhoPacote - 8, dados.Length - posicao)
            Dim ultimo = posicao + parte >= dados.Length
            ' The SPID in every header is 0 here, where SQL Server puts the session's own id.
            Dim cabecalho As Byte() = {4, If(ultimo, 1, 0), CByte((parte + 8) >> 8), CByte((parte + 8) And &HFF), 0, 0, CByte(numero And &HFF), 0}
            fluxo.Write(cabecalho, 0, 8)
            fluxo.Write(dados, posicao, parte)
            posicao += parte : numero += 1
            If ultimo Then Exit Do
        Loop
        fluxo.Flush()
    End Sub

    ''' <summary>VERSION 15.0, ENCRYPTION not supported, MARS off.</summary>
    Public Shared Function RespostaPreLogin() As Byte()
        ' This always says encryption is not supported, so the login travels unencrypted; SQL
        ' Server can offer or require TLS at this step.
        Return {0, 0, 16, 0, 6, 1, 0, 22, 0, 1, 4, 0, 23, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2, 0}
    End Function

    ''' <summary>A string of LOGIN7's variable part, its offset and length at posicao.</summary>
    Public Shared Function CampoLogin(dados As Byte(), posicao As Integer) As String
        Return Encoding.Unicode.GetString(dados, BitConverter.ToUInt16(dados, posicao), BitConverter.ToUInt16(dados, posicao + 2) * 2)
    End Function

    Public Shared Function SenhaLogin(dados As Byte()) As String
        Dim inicio = BitConverter.ToUInt16(dados, 44)
        Dim bytes(BitConverter.ToUInt16(dados, 46) * 2 - 1) As Byte
        For i = 0 To bytes.Length - 1
            Dim b = dados(inicio + i) Xor &HA5
            bytes(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Return Encoding.Unicode.GetString(bytes)
    End Function

    Public Shared Function LerLote(dados As Byte()) As String
        Dim cabecalhos = BitConverter.ToInt32(dados, 0)
        Return Encoding.Unicode.GetString(dados, cabecalhos, dados.Length - cabecalhos)
    End Function

    ''' <summary>Reads an RPC of sp_executesql: the statement, then the named parameters.</summary>
    Public Shared Sub LerRpc(dados As Byte(), ByRef sql As String, parametros As Dictionary(Of String, Object))
        Dim leitor As New BinaryReader(New MemoryStream(dados), Encoding.Unicode)
        ' The procedure named in the RPC is read past and discarded, so any procedure is run as if
        ' it were sp_executesql.
        leitor.ReadBytes(leitor.ReadInt32() - 4)
        Dim nome = leitor.ReadUInt16()
        If nome = &HFFFF Then leitor.ReadUInt16() Else leitor.ReadBytes(nome * 2)
        leitor.ReadUInt16()
        Dim indice = 0
        While leitor.BaseStream.Position < dados.Length
            Dim parametro = Encoding.Unicode.GetString(leitor.ReadBytes(leitor.ReadByte() * 2))
            leitor.ReadByte()
            Dim valor = LerValor(leitor)
            ' The second parameter, the declaration list, is dropped. Declared parameter types
            ' therefore play no part, and values keep the type read from the stream.
            If indice = 0 Then
                sql = CStr(valor)
            ElseIf indice > 1 Then
                parametros(parametro) = valor
            End If
            indice += 1
        End While
    End Sub

    Private Shared Function LerValor(leitor As BinaryReader) As Object
        Dim tipo = leitor.ReadByte()
        Select Case tipo
            Case &HE7, &HA7, &HEF, &HAF
                Dim maximo = leitor.ReadUInt16()
                leitor.ReadBytes(5)
                Dim texto As Encoding = If(tipo = &HE7 OrElse tipo = &HEF, Encoding.Unicode, Encoding.Latin1)
                If maximo <> &HFFFF Then
                    Dim tamanho = leitor.ReadUInt16()
                    Return If(tamanho = &HFFFF, DBNull.Value, CObj(texto.GetString(leitor.ReadBytes(tamanho))))
                End If
                If leitor.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                Dim partes As New MemoryStream()
                Do
                    Dim parte = leitor.ReadInt32()
                    If parte = 0 Then Exit Do
                    partes.Write(leitor.ReadBytes(parte), 0, parte)
                Loop
                Return texto.GetString(partes.ToArray())
            Case &H26, &H68, &H6D
                leitor.ReadByte()
                Dim tamanho = leitor.ReadByte()
                If tamanho = 0 Then Return DBNull.Value
                Dim b = leitor.ReadBytes(tamanho)
                If tipo = &H6D Then Return If(tamanho = 8, BitConverter.ToDouble(b, 0), CDbl(BitConverter.ToSingle(b, 0)))
                Dim numero As Long = 0
                For i = tamanho - 1 To 0 Step -1
                    numero = numero << 8 Or b(i)
                Next
                Return If(tamanho < 8 AndAlso (b(tamanho - 1) And &H80) <> 0, numero - (1L << (tamanho * 8)), numero)
            Case Else
                ' Parameter types other than the character, integer, bit and float ones above
                ' throw here, though SQL Server accepts them.
                Throw New NotSupportedException("parameter type 0x" & tipo.ToString("X2"))
        End Select
    End Function
End Class

''' <summary>Writes the tokens of a response.</summary>
Public Class TokenWriter
    Private ReadOnly dados As New MemoryStream()
    Private ReadOnly saida As New BinaryWriter(dados, Encoding.Unicode)

    Public Function Bytes() As Byte()
        Return dados.ToArray()
    End Function

    Private Sub BVarchar(texto As String)
        saida.Write(CByte(texto.Length))
        saida.Write(Encoding.Unicode.GetBytes(texto))
    End Sub

    Private Sub EnvChange(tipo As Byte, novo As String)
        saida.Write(CByte(&HE3))
        saida.Write(CUShort(2 + novo.Length * 2 + 1))
        saida.Write(tipo)
        BVarchar(novo)
        saida.Write(CByte(0))
    End Sub

    Public Sub EntradaAceita(banco As String)
        EnvChange(1, banco)
        saida.Write(New Byte() {&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
        EnvChange(4, "4096")
        Dim programa = "Microsoft SQL Server"
        saida.Write(CByte(&HAD))
        saida.Write(CUShort(1 + 4 + 1 + programa.Length * 2 + 4))
        ' LOGINACK always claims TDS 7.4 and server version 15.0, whatever version the client sent
        ' in LOGIN7.
        saida.Write(New Byte() {1, &H74, 0, 0, 4})
        BVarchar(programa)
        saida.Write(New Byte() {15, 0, 7, &HD0})
        Done(&HFD, 0, 0)
    End Sub

    Public Sub Erro(numero As Integer, estado As Byte, classe As Byte, mensagem As String)
        saida.Write(CByte(&HAA))
        saida.Write(CUShort(4 + 1 + 1 + 2 + mensagem.Length * 2 + 1 + 1 + 4))
        saida.Write(numero)
        saida.Write(estado)
        saida.Write(classe)
        saida.Write(CUShort(mensagem.Length))
        saida.Write(Encoding.Unicode.GetBytes(mensagem))
        BVarchar("")
        BVarchar("")
        saida.Write(1)
    End Sub

    Public Sub Done(token As Byte, estado As UShort, linhas As Long)
        saida.Write(token)
        saida.Write(estado)
        saida.Write(CUShort(0))
        saida.Write(linhas)
    End Sub

    ''' <summary>Each statement's rows or count; an error ends it. An RPC closes with DONEPROC.</summary>
    Public Sub Resultados(resultados As List(Of Resultado), falha As String, rpc As Boolean)
        Dim tokenParcial As Byte = If(rpc, &HFF, &HFD)
        For Each r In resultados
            If r.Colunas.Count > 0 Then Tabela(r)
            Done(tokenParcial, &H11, If(r.Colunas.Count > 0, r.Linhas.Count, r.Afetadas))
        Next
        ' Every failure is reported as error 102 with severity 16 and SQLite's message, whatever
        ' its cause; SQL Server gives each error its own number.
        If falha IsNot Nothing Then Erro(102, 1, 16, falha)
        If rpc Then
            saida.Write(CByte(&H79))
            saida.Write(0)
        End If
        Done(If(rpc, &HFE, &HFD), If(falha Is Nothing, 0US, 2US), 0)
    End Sub

    ''' <summary>COLMETADATA and ROWs: bigint, float, or nvarchar(max) as the values are.</summary>
    Private Sub Tabela(r As Resultado)
        ' Column types come from the values, not the table. All-integer columns go out as bigint
        ' and any double makes a column float. Anything else, or an all-NULL column, becomes
        ' nvarchar(max). So an int, bit or datetime column reaches the client with a type other
        ' than SQL Server would give.
        Dim tipos(r.Colunas.Count - 1) As Byte
        For c = 0 To tipos.Length - 1
            tipos(c) = &H26
            Dim algum = False
            For Each linha In r.Linhas
                If TypeOf linha(c) Is Double AndAlso tipos(c) = &H26 Then
                    tipos(c) = &H6D
                ElseIf Not TypeOf linha(c) Is Long AndAlso Not TypeOf linha(c) Is Double AndAlso Not IsDBNull(linha(c)) Then
                    tipos(c) = &HE7
                End If
                algum = algum OrElse Not IsDBNull(linha(c))
            Next
            If Not algum Then tipos(c) = &HE7
        Next
        saida.Write(CByte(&H81))
        saida.Write(CUShort(tipos.Length))
        For c = 0 To tipos.Length - 1
            saida.Write(0)
            saida.Write(CUShort(1))
            saida.Write(tipos(c))
            If tipos(c) = &HE7 Then saida.Write(New Byte() {&HFF, &HFF, 9, 4, &HD0, 0, &H34}) Else saida.Write(CByte(8))
            BVarchar(r.Colunas(c))
        Next
        For Each linha In r.Linhas
            saida.Write(CByte(&HD1))
            For c = 0 To tipos.Length - 1
                Dim valor = linha(c)
                If tipos(c) <> &HE7 Then
                    If IsDBNull(valor) Then
                        saida.Write(CByte(0))
                    Else
                        saida.Write(CByte(8))
                        If tipos(c) = &H26 Then saida.Write(CLng(valor)) Else saida.Write(CDbl(valor))
                    End If
                ElseIf IsDBNull(valor) Then
                    saida.Write(ULong.MaxValue)
                Else
                    Dim texto = Encoding.Unicode.GetBytes(Convert.ToString(valor, Globalization.CultureInfo.InvariantCulture))
                    saida.Write(CULng(texto.Length))
                    If texto.Length > 0 Then
                        saida.Write(texto.Length)
                        saida.Write(texto)
                    End If
                    saida.Write(0)
                End If
            Next
        Next
    End Sub
End Class
