' Turns the plug-in's T-SQL into SQLite's forms (see DataSource.vb). It translates only the
' T-SQL constructs the plug-in's SQL uses. Text inside
' string literals ('...' with '' escapes) and bracketed names ([...]) is copied unchanged, and
' SQLite syntax the host stand-in writes itself (ifnull, insert or ignore) passes through.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace TORTERIO.XMLStructure
    Friend NotInheritable Class SqlTranslator
        ' The rows of dbo.GenYears: one per year of SQL Server's date range, column jahr. CAST
        ' gives the column INTEGER affinity, so that it compares with text (a year in an nvarchar
        ' column, a string parameter) by number, as T-SQL converts the nvarchar to int.
        Private Const GenYearsRows As String =
            "WITH RECURSIVE GenYears(jahr) AS (SELECT 1753 UNION ALL SELECT jahr + 1 FROM GenYears WHERE jahr < 9999) " &
            "SELECT CAST(jahr AS INTEGER) AS jahr FROM GenYears"

        ' The T-SQL functions rewritten by CallText.
        Private Shared ReadOnly Functions As String() = {"isnull", "convert", "len", "left", "right", "year", "getdate", "dateadd", "tox14date"}

        Public Shared Function Translate(sql As String) As String
            Dim out As New StringBuilder(sql.Length + 64)
            Dim i = 0
            While i < sql.Length
                Dim c = sql(i)
                If c = "'"c OrElse c = "["c Then
                    Dim e = SkipQuoted(sql, i)
                    out.Append(sql, i, e - i)
                    i = e
                ElseIf c = "+"c Then
                    ' a + b joins strings: in this project's SQL every + outside a literal does.
                    out.Append("||")
                    i += 1
                ElseIf IsWordChar(c) Then
                    Dim e = i
                    While e < sql.Length AndAlso IsWordChar(sql(e))
                        e += 1
                    End While
                    i = TranslateWord(sql, sql.Substring(i, e - i), e, out)
                Else
                    out.Append(c)
                    i += 1
                End If
            End While
            Return out.ToString()
        End Function

        ''' <summary>Writes the translation of the word that ends at position e and returns
        ''' where the text goes on.</summary>
        Private Shared Function TranslateWord(sql As String, word As String, e As Integer, out As StringBuilder) As Integer
            Dim name = word.ToLowerInvariant()
            If LastNonSpace(out) <> "."c Then   ' not a column such as t.left
                ' dbo.T_EM_EBB_RKV, TORTERIO_DOX.PIDX, dbo.ToX14Date: the schema prefix goes;
                ' SQLite knows the tables by their names alone.
                If (name = "dbo" OrElse name = "torterio_dox") AndAlso e < sql.Length AndAlso sql(e) = "."c Then Return e + 1
                If name = "cross" Then
                    Dim resumeAt = TranslateCrossApply(sql, e, out)
                    If resumeAt > 0 Then Return resumeAt
                End If
                Dim open = SkipSpaces(sql, e)
                If open < sql.Length AndAlso sql(open) = "("c AndAlso Functions.Contains(name) Then
                    Dim close As Integer
                    Dim text = CallText(name, ReadArguments(sql, open, close))
                    If text IsNot Nothing Then
                        out.Append(text)
                        Return close
                    End If
                End If
            End If
            out.Append(word)
            Return e
        End Function

        ''' <summary>SQLite's form of a T-SQL function call with the (translated) arguments a,
        ''' or Nothing to leave the call as it is.</summary>
        Private Shared Function CallText(name As String, a As List(Of String)) As String
            Select Case name
                Case "isnull"
                    ' isnull(a, b): SQLite reads ISNULL as an operator; ifnull is its function.
                    Return "ifnull(" & a(0) & ", " & a(1) & ")"
                Case "convert"
                    ' convert(nvarchar, x): x as text.
                    If a(0).Trim().Equals("nvarchar", StringComparison.OrdinalIgnoreCase) Then Return "CAST(" & a(1) & " AS TEXT)"
                Case "len"
                    ' len(x): the length without trailing blanks.
                    Return "length(rtrim(" & a(0) & "))"
                Case "left"
                    ' left(x, n), the function (LEFT JOIN is no call): the first n characters.
                    Return "substr(" & a(0) & ", 1, " & a(1) & ")"
                Case "right"
                    ' right(x, n): the last n characters (all of x when it is shorter).
                    Return "substr(" & a(0) & ", -(" & a(1) & "))"
                Case "year"
                    ' year(d): the year as a number. CAST gives it INTEGER affinity, so that
                    ' year(d) = @jahr also matches the string parameter '2025', as in T-SQL.
                    Return "CAST(strftime('%Y', " & a(0) & ") AS INTEGER)"
                Case "getdate"
                    ' getdate(): the local date and time.
                    Return "datetime('now', 'localtime')"
                Case "dateadd"
                    ' DATEADD(year, n, d): d plus n years.
                    If a(0).Trim().Equals("year", StringComparison.OrdinalIgnoreCase) Then Return "datetime(" & a(2) & ", (" & a(1) & ") || ' years')"
                Case "tox14date"
                    ' dbo.ToX14Date(d): d as yyyyMMddHHmmss text.
                    Return "strftime('%Y%m%d%H%M%S', " & a(0) & ")"
            End Select
            Return Nothing
        End Function

        ''' <summary>CROSS APPLY dbo.[GenYears](from, to) yr after "FROM table alias", from e
        ''' after CROSS: one row per year from..to (none when from is NULL). SQLite has no APPLY,
        ''' and its ON clause sees every table of the FROM, while T-SQL evaluates the arguments
        ''' over the table before APPLY only. So that table becomes a derived table that adds
        ''' the two bounds as columns, joined by range with the years. Returns where the text
        ''' goes on, or 0 when it is no such APPLY.</summary>
        Private Shared Function TranslateCrossApply(sql As String, e As Integer, out As StringBuilder) As Integer
            Dim p = SkipSpaces(sql, e)
            If String.Compare(sql, p, "APPLY", 0, 5, StringComparison.OrdinalIgnoreCase) <> 0 Then Return 0
            Dim open = sql.IndexOf("("c, p)
            If open < 0 OrElse Not sql.Substring(p + 5, open - p - 5).Replace("[", "").Replace("]", "").Trim().
                                       Equals("dbo.GenYears", StringComparison.OrdinalIgnoreCase) Then Return 0
            Dim close As Integer
            Dim args = ReadArguments(sql, open, close)
            Dim aliasStart = SkipSpaces(sql, close)
            Dim aliasEnd = aliasStart
            While aliasEnd < sql.Length AndAlso IsWordChar(sql(aliasEnd))
                aliasEnd += 1
            End While
            Dim yr = sql.Substring(aliasStart, aliasEnd - aliasStart)
            Dim before = Regex.Match(out.ToString(), "(\w+)\s+(\w+)\s*$")    ' table alias
            Dim t = before.Groups(2).Value
            out.Length = before.Index
            out.Append("(SELECT *, " & args(0) & " AS GenYearsFrom, " & args(1) & " AS GenYearsTo FROM " & before.Groups(1).Value & ") " & t &
                       " INNER JOIN (" & GenYearsRows & ") " & yr & " ON " & yr & ".jahr BETWEEN " & t & ".GenYearsFrom AND " & t & ".GenYearsTo ")
            Return aliasEnd
        End Function

        ''' <summary>The translated arguments of the call whose "(" is at open, split at the
        ''' commas outside parentheses and literals; close is set to the position after its ")".</summary>
        Private Shared Function ReadArguments(sql As String, open As Integer, ByRef close As Integer) As List(Of String)
            Dim args As New List(Of String)
            Dim depth = 0
            Dim start = open + 1
            Dim i = open
            While i < sql.Length
                Select Case sql(i)
                    Case "'"c, "["c
                        i = SkipQuoted(sql, i) - 1
                    Case "("c
                        depth += 1
                    Case ")"c
                        depth -= 1
                        If depth = 0 Then
                            args.Add(Translate(sql.Substring(start, i - start)))
                            close = i + 1
                            Return args
                        End If
                    Case ","c
                        If depth = 1 Then
                            args.Add(Translate(sql.Substring(start, i - start)))
                            start = i + 1
                        End If
                End Select
                i += 1
            End While
            Throw New ArgumentException("Unbalanced parentheses in SQL: " & sql)
        End Function

        ''' <summary>The position after the literal ('...' with '' inside) or bracketed name
        ''' that starts at i.</summary>
        Private Shared Function SkipQuoted(sql As String, i As Integer) As Integer
            Dim closing = If(sql(i) = "["c, "]"c, "'"c)
            Dim e = i + 1
            While e < sql.Length
                If sql(e) = closing Then
                    If closing = "'"c AndAlso e + 1 < sql.Length AndAlso sql(e + 1) = "'"c Then
                        e += 1
                    Else
                        Return e + 1
                    End If
                End If
                e += 1
            End While
            Return sql.Length
        End Function

        Private Shared Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c
        End Function

        Private Shared Function LastNonSpace(out As StringBuilder) As Char
            For i = out.Length - 1 To 0 Step -1
                If Not Char.IsWhiteSpace(out(i)) Then Return out(i)
            Next
            Return " "c
        End Function

        Private Shared Function SkipSpaces(sql As String, i As Integer) As Integer
            While i < sql.Length AndAlso Char.IsWhiteSpace(sql(i))
                i += 1
            End While
            Return i
        End Function
    End Class
End Namespace
