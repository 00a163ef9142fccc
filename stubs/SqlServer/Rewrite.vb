' Stand-in for SQL Server's T-SQL dialect: turns the few T-SQL forms the program's SQL uses and MariaDB
' lacks into MariaDB's. String literals, quoted names and comments are left alone; each rewrite names
' the code that needs it. frmUtilSQL sends whatever T-SQL the user types, as it is.
Imports System.Text.RegularExpressions

Friend Module SqlRewriter
    ' IF OBJECT_ID('x') IS NULL CREATE TABLE: BulkEditTable.txt (run by clsCommon.DetermineIfNoBulkEditTables each
    ' time Bulk Edit opens, so it must be idempotent) and QuaneRexAttributeTables.txt (clsCommon.DetermineIfNoTables).
    Private ReadOnly IfObjectIdNull As New Regex("\GIF\s+OBJECT_ID\s*\(\s*N?'[^']*'\s*(,\s*N?'[^']*'\s*)?\)\s+IS\s+NULL\s+CREATE\s+TABLE\b", RegexOptions.IgnoreCase)
    Private ReadOnly MaxSize As New Regex("\G\s*\(\s*MAX\s*\)", RegexOptions.IgnoreCase)
    Private ReadOnly EmptyParens As New Regex("\G\s*\(\s*\)")
    Private ReadOnly IdentitySpec As New Regex("\G\s*\(\s*\d+\s*,\s*\d+\s*\)")
    Private ReadOnly TopCount As New Regex("\G\s*(\(\s*([^()]+?)\s*\)|(\d+|@\w+))")

    Public Function Rewrite(sql As String) As String
        Dim o As New StringBuilder(sql.Length + 16)
        Dim limits As New Dictionary(Of Integer, String) ' paren depth -> LIMIT owed by a SELECT TOP there
        Dim depth As Integer = 0
        Dim previous As String = ""
        Dim i As Integer = 0
        Dim flush = Sub(d As Integer)
                        If limits.ContainsKey(d) Then o.Append(" LIMIT ").Append(limits(d)) : limits.Remove(d)
                    End Sub
        While i < sql.Length
            Dim c As Char = sql(i)
            Dim nextChar As Char = If(i + 1 < sql.Length, sql(i + 1), ChrW(0))
            If c = "'"c OrElse c = """"c Then
                Dim j As Integer = i + 1
                Do While j < sql.Length
                    If sql(j) = c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = c Then j += 2 : Continue Do
                        Exit Do
                    End If
                    j += 1
                Loop
                j = Math.Min(j + 1, sql.Length)
                ' A backslash in a T-SQL literal is itself (e.g. a Windows path in SQL typed into frmUtilSQL);
                ' MariaDB reads it as an escape unless doubled.
                o.Append(sql.Substring(i, j - i).Replace("\", "\\"))
                i = j
            ElseIf c = "-"c AndAlso nextChar = "-"c Then
                ' Comments are skipped (the table scripts' comments hold apostrophes); T-SQL's need no blank
                ' after "--", MariaDB's do.
                Dim j As Integer = sql.IndexOf(ChrW(10), i)
                If j < 0 Then j = sql.Length
                o.Append("-- ").Append(sql, i + 2, j - i - 2)
                i = j
            ElseIf c = "/"c AndAlso nextChar = "*"c Then
                Dim j As Integer = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                j = If(j < 0, sql.Length, j + 2)
                o.Append(sql, i, j - i)
                i = j
            ElseIf c = "["c Then
                ' [Name] -> `Name`: src/DAL (svcLookup: Setting.[Value]).
                Dim j As Integer = i + 1
                Dim name As New StringBuilder()
                Do While j < sql.Length
                    If sql(j) = "]"c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = "]"c Then name.Append("]"c) : j += 2 : Continue Do
                        Exit Do
                    End If
                    name.Append(sql(j))
                    j += 1
                Loop
                o.Append("`"c).Append(name.ToString().Replace("`", "``")).Append("`"c)
                i = Math.Min(j + 1, sql.Length)
                previous = "]"
            ElseIf c = "("c Then
                depth += 1
                o.Append(c)
                i += 1
            ElseIf c = ")"c Then
                flush(depth)
                depth -= 1
                o.Append(c)
                i += 1
            ElseIf c = ";"c Then
                flush(depth)
                o.Append(c)
                i += 1
                previous = ";"
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                Dim j As Integer = i + 1
                Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c)
                    j += 1
                Loop
                Dim word As String = sql.Substring(i, j - i)
                Dim upper As String = word.ToUpperInvariant()
                Dim m As Match
                Select Case upper
                    Case "IF"
                        m = IfObjectIdNull.Match(sql, i)
                        If m.Success Then
                            o.Append("CREATE TABLE IF NOT EXISTS")
                            j = i + m.Length
                        Else
                            o.Append(word)
                        End If
                    Case "TOP"
                        ' SELECT TOP n -> ... LIMIT n: src/DAL (svcCust, svcProduct: SELECT TOP 1 ...).
                        m = TopCount.Match(sql, j)
                        If (previous = "SELECT" OrElse previous = "DISTINCT") AndAlso m.Success Then
                            limits(depth) = If(m.Groups(2).Success, m.Groups(2).Value, m.Groups(3).Value)
                            j += m.Length
                        Else
                            o.Append(word)
                        End If
                    Case "SCOPE_IDENTITY", "GETDATE", "GETUTCDATE", "NEWID"
                        ' SCOPE_IDENTITY(): src/DAL Db.Insert (the new identity of every insert).
                        ' GETDATE()/GETUTCDATE()/NEWID(): T-SQL typed into frmUtilSQL.
                        m = EmptyParens.Match(sql, j)
                        If m.Success Then
                            o.Append(If(upper = "SCOPE_IDENTITY", "LAST_INSERT_ID()", If(upper = "GETDATE", "NOW()", If(upper = "NEWID", "UUID()", "UTC_TIMESTAMP()"))))
                            j += m.Length
                        Else
                            o.Append(word)
                        End If
                    Case "ISNULL"
                        ' ISNULL(a, b) -> IFNULL(a, b): T-SQL typed into frmUtilSQL.
                        o.Append(If(EmptyParens.Match(sql, j).Success OrElse Not sql.Substring(j).TrimStart().StartsWith("("), word, "IFNULL"))
                    Case "NVARCHAR", "VARCHAR", "VARBINARY"
                        ' nvarchar(max)/varbinary(max) -> longtext/longblob: T-SQL typed into frmUtilSQL.
                        m = MaxSize.Match(sql, j)
                        If m.Success Then
                            o.Append(If(upper = "VARBINARY", "longblob", "longtext"))
                            j += m.Length
                        Else
                            o.Append(word)
                        End If
                    Case "IDENTITY"
                        ' Id int IDENTITY(1,1) -> AUTO_INCREMENT: QuaneRexAttributeTables.txt, BulkEditTable.txt.
                        m = IdentitySpec.Match(sql, j)
                        If m.Success Then
                            o.Append("AUTO_INCREMENT")
                            j += m.Length
                        Else
                            o.Append(word)
                        End If
                    Case Else
                        o.Append(word)
                End Select
                previous = upper
                i = j
            Else
                o.Append(c)
                i += 1
            End If
        End While
        For d As Integer = depth To 0 Step -1
            flush(d)
        Next
        Return o.ToString()
    End Function
End Module
