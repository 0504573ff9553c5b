' Stand-in for SQL Server: turns the T-SQL it is sent into SQLite statements and runs them.
Imports System.Text.RegularExpressions

Public Module TSql
    Private ReadOnly palavrasDeComando As String() = {"ALTER", "UPDATE", "INSERT", "DELETE", "CREATE", "DROP", "SELECT"}
    Private Const Colunas As String = "(SELECT m.name AS TABLE_NAME, c.name AS COLUMN_NAME, c.type AS DATA_TYPE FROM sqlite_master AS m JOIN pragma_table_info(m.name) AS c WHERE m.type = 'table') AS COLUMNS"

    ''' <summary>Runs a batch statement by statement; the error text of the first that fails, else Nothing.</summary>
    Public Function Executar(banco As SqliteConnection, lote As String, parametros As Dictionary(Of String, Object), resultados As List(Of Resultado)) As String
        Try
            For Each comando In Dividir(lote)
                ' An IF here controls only the one statement after its condition, and the
                ' condition is evaluated by SQLite. ELSE and BEGIN...END blocks, which SQL Server
                ' accepts, are passed on to SQLite as written.
                If comando.StartsWith("IF", StringComparison.OrdinalIgnoreCase) Then
                    Dim inicio = Palavras(comando).First(Function(p) palavrasDeComando.Contains(p.Value)).Key
                    Dim condicao = Rodar(banco, "SELECT CASE WHEN " & comando.Substring(2, inicio - 2) & " THEN 1 ELSE 0 END", parametros)
                    If CLng(condicao.Linhas(0)(0)) = 1 Then resultados.Add(Rodar(banco, comando.Substring(inicio), parametros))
                Else
                    resultados.Add(Rodar(banco, comando, parametros))
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function Rodar(banco As SqliteConnection, comando As String, parametros As Dictionary(Of String, Object)) As Resultado
        ' This view gives only the table name, the column name and SQLite's declared type. SQL
        ' Server's INFORMATION_SCHEMA.COLUMNS has more columns and uses its own data type names.
        comando = Regex.Replace(comando, "\bINFORMATION_SCHEMA\.COLUMNS\b", Colunas, RegexOptions.IgnoreCase)
        comando = Regex.Replace(comando, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
        ' "(max)" is removed, so for example nvarchar(max) reaches SQLite as nvarchar.
        comando = Regex.Replace(comando, "\(\s*max\s*\)", "", RegexOptions.IgnoreCase)
        Dim topo = Regex.Match(comando, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase)
        If topo.Success Then comando = topo.Groups(1).Value & comando.Substring(topo.Length) & " LIMIT " & topo.Groups(2).Value
        Using sqlite As SqliteCommand = banco.CreateCommand()
            sqlite.CommandText = comando
            For Each p In parametros
                sqlite.Parameters.AddWithValue(p.Key, p.Value)
            Next
            Dim resultado As New Resultado()
            Using leitor = sqlite.ExecuteReader()
                For c = 0 To leitor.FieldCount - 1
                    resultado.Colunas.Add(leitor.GetName(c))
                Next
                While leitor.Read()
                    Dim linha(leitor.FieldCount - 1) As Object
                    leitor.GetValues(linha)
                    resultado.Linhas.Add(linha)
                End While
                resultado.Afetadas = leitor.RecordsAffected
            End Using
            Return resultado
        End Using
    End Function

    ''' <summary>Splits a batch at each ';' and each IF that starts a statement (not TABLE IF EXISTS).</summary>
    Private Function Dividir(lote As String) As List(Of String)
        Dim comandos As New List(Of String)
        Dim inicio = 0, anterior = ""
        For Each p In Palavras(lote).Append(New KeyValuePair(Of Integer, String)(lote.Length, ";"))
            If p.Value = ";" OrElse (p.Value = "IF" AndAlso Not {"TABLE", "INDEX", "VIEW", "TRIGGER"}.Contains(anterior)) Then
                Dim comando = lote.Substring(inicio, p.Key - inicio).Trim()
                If comando <> "" Then comandos.Add(comando)
                inicio = If(p.Value = ";", p.Key + 1, p.Key)
            End If
            anterior = p.Value
        Next
        Return comandos
    End Function

    ''' <summary>The words and ';' outside brackets, quotes and comments, with their positions.</summary>
    Private Function Palavras(sql As String) As List(Of KeyValuePair(Of Integer, String))
        Dim achadas As New List(Of KeyValuePair(Of Integer, String))
        Dim nivel = 0, i = 0
        While i >= 0 AndAlso i < sql.Length
            Dim c = sql(i)
            If c = "'"c OrElse c = """"c OrElse c = "["c Then
                i = sql.IndexOf(If(c = "["c, "]"c, c), i + 1)
            ElseIf c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                i = sql.IndexOf(vbLf, i)
            ElseIf c = "("c OrElse c = ")"c Then
                nivel += If(c = "("c, 1, -1)
            ElseIf nivel = 0 AndAlso c = ";"c Then
                achadas.Add(New KeyValuePair(Of Integer, String)(i, ";"))
            ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c Then
                Dim fim = i
                While fim < sql.Length AndAlso (Char.IsLetterOrDigit(sql(fim)) OrElse sql(fim) = "_"c OrElse sql(fim) = "@"c)
                    fim += 1
                End While
                If nivel = 0 Then achadas.Add(New KeyValuePair(Of Integer, String)(i, sql.Substring(i, fim - i).ToUpperInvariant()))
                i = fim - 1
            End If
            If i >= 0 Then i += 1
        End While
        Return achadas
    End Function
End Module
