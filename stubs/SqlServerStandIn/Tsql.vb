' Part of the SQL Server stand-in: turns the T-SQL the program sends into SQLite.

''' <summary>One statement of a batch: SQLite text, or a stored procedure with its arguments.</summary>
Public Class Polecenie
    Public Tekst As String
    Public Procedura As String
    Public Argumenty As New List(Of Object)
End Class

Public Module Tsql

    ''' <summary>Splits a batch at ";" and at each EXEC, and translates every piece.</summary>
    Public Function Podziel(sql As String) As List(Of Polecenie)
        Dim wynik As New List(Of Polecenie)
        Dim biezace As New List(Of String)
        For Each t In Tokeny(sql).Concat({";"})
            Dim slowo As String = t.ToLowerInvariant()
            If t = ";" Or ((slowo = "exec" Or slowo = "execute") And biezace.Count > 0) Then
                If biezace.Any(Function(x) x.Trim <> "") Then wynik.Add(Zbuduj(biezace))
                biezace = New List(Of String)
                If t = ";" Then Continue For
            End If
            biezace.Add(t)
        Next
        Return wynik
    End Function

    Private Function Zbuduj(tokeny As List(Of String)) As Polecenie
        Dim znaczace = tokeny.Where(Function(x) x.Trim <> "").ToList()
        Dim p As New Polecenie
        Dim pierwszy As String = znaczace(0).ToLowerInvariant()
        If pierwszy <> "exec" And pierwszy <> "execute" Then
            p.Tekst = Tlumacz(tokeny)
            Return p
        End If
        Dim i As Integer = 1
        p.Procedura = BezNawiasow(znaczace(i))
        While i + 2 < znaczace.Count AndAlso znaczace(i + 1) = "."
            i += 2 : p.Procedura = BezNawiasow(znaczace(i))
        End While
        Dim arg As New List(Of String)
        For Each t In znaczace.Skip(i + 1).Concat({","})
            If t = "," Then
                If arg.Count > 0 Then p.Argumenty.Add(Wartosc(String.Join("", arg)))
                arg.Clear()
            Else
                arg.Add(t)
            End If
        Next
        Return p
    End Function

    Private Function BezNawiasow(t As String) As String
        Return t.TrimStart("["c).TrimEnd("]"c)
    End Function

    ''' <summary>The value of a literal argument: NULL, a number or a string.</summary>
    Private Function Wartosc(t As String) As Object
        If t.ToLowerInvariant() = "null" Then Return DBNull.Value
        If t.StartsWith("N'") Then t = t.Substring(1)
        If t.StartsWith("'") Then Return t.Substring(1, t.Length - 2).Replace("''", "'")
        Dim l As Long
        If Long.TryParse(t, l) Then Return l
        ' Arguments must be literals: a variable, or a named argument such as @x = 1, fails here
        ' and fails the batch, whereas SQL Server accepts both.
        Return Decimal.Parse(t, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function Tlumacz(sql As String) As String
        Return Tlumacz(Tokeny(sql))
    End Function

    ''' <summary>
    ''' T-SQL to SQLite: N'..' literals, "+" next to a string literal becomes "||", TOP(n) becomes
    ''' LIMIT n, and schema.table.* becomes table.*.
    ''' </summary>
    Private Function Tlumacz(tokeny As List(Of String)) As String
        Dim t = tokeny.Where(Function(x) x.Trim <> "").ToList()
        Dim limit As String = Nothing
        Dim i As Integer = 0
        While i < t.Count
            Dim s As String = t(i).ToLowerInvariant()
            If s = "n" AndAlso i + 1 < t.Count AndAlso t(i + 1).StartsWith("'") Then
                t.RemoveAt(i) : Continue While
            ElseIf s = "+" AndAlso ((i > 0 AndAlso t(i - 1).StartsWith("'")) OrElse (i + 1 < t.Count AndAlso (t(i + 1).StartsWith("'") Or t(i + 1) = "N'"))) Then
                ' Only a "+" beside a string literal becomes "||". Between two text columns it
                ' stays "+", which SQLite treats as numeric addition while SQL Server
                ' concatenates.
                t(i) = "||"
            ElseIf s = "top" AndAlso i > 0 AndAlso {"select", "distinct"}.Contains(t(i - 1).ToLowerInvariant()) Then
                If t(i + 1) = "(" Then
                    limit = t(i + 2) : t.RemoveRange(i, 4)
                Else
                    limit = t(i + 1) : t.RemoveRange(i, 2)
                End If
                Continue While
            ElseIf s = "*" AndAlso i >= 4 AndAlso t(i - 1) = "." AndAlso t(i - 3) = "." Then
                t.RemoveRange(i - 4, 2) : i -= 2
            End If
            i += 1
        End While
        Dim wynik As String = String.Join(" ", t)
        If limit IsNot Nothing Then wynik &= " LIMIT " & limit
        Return wynik
    End Function

    ''' <summary>Tokens: string literals, [names], words, numbers, operators; comments are dropped.</summary>
    Public Function Tokeny(sql As String) As List(Of String)
        Dim wynik As New List(Of String)
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            Dim start As Integer = i
            If c = "-"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "-"c Then
                While i < sql.Length AndAlso sql(i) <> vbLf : i += 1 : End While
                wynik.Add(" ") : Continue While
            ElseIf c = "/"c AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "*"c Then
                i = sql.IndexOf("*/", i + 2) : i = If(i < 0, sql.Length, i + 2)
                wynik.Add(" ") : Continue While
            ElseIf c = "'"c Then
                i += 1
                While i < sql.Length
                    If sql(i) = "'"c Then
                        If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then i += 1 Else Exit While
                    End If
                    i += 1
                End While
                i += 1
            ElseIf c = "["c Then
                i = sql.IndexOf("]"c, i) + 1
                If i = 0 Then i = sql.Length
            ElseIf Char.IsLetterOrDigit(c) Or c = "_"c Or c = "@"c Or c = "#"c Then
                While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) Or "_@#$".Contains(sql(i)) Or (sql(i) = "."c And Char.IsDigit(c) AndAlso i + 1 < sql.Length AndAlso Char.IsDigit(sql(i + 1))))
                    i += 1
                End While
            ElseIf Char.IsWhiteSpace(c) Then
                While i < sql.Length AndAlso Char.IsWhiteSpace(sql(i)) : i += 1 : End While
            ElseIf i + 1 < sql.Length AndAlso {"<>", "<=", ">=", "!=", "||"}.Contains(sql.Substring(i, 2)) Then
                i += 2
            Else
                i += 1
            End If
            wynik.Add(sql.Substring(start, Math.Min(i, sql.Length) - start))
        End While
        Return wynik
    End Function

End Module
