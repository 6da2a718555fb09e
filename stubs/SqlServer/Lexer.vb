' Stand-in for Microsoft SQL Server: splits T-SQL text into tokens.

Public Enum TokKind
    Ident       ' plain name or keyword
    QIdent      ' [bracketed] or "quoted" name
    Var         ' @name
    SysVar      ' @@name
    Str         ' 'text' or N'text'
    Num
    Bin         ' 0x1234
    Op
    LParen
    RParen
    Comma
    Dot
    Semi
    EOF
End Enum

Public Class Token
    Public Kind As TokKind
    Public Text As String       ' name without brackets, string contents, operator text
    Public Upper As String
    Public Pos As Integer
    Public EndPos As Integer

    Public Function IsWord(ByVal w As String) As Boolean
        Return Kind = TokKind.Ident AndAlso Upper = w
    End Function

    Public Function IsOp(ByVal o As String) As Boolean
        Return Kind = TokKind.Op AndAlso Text = o
    End Function

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

Public Module Lexer

    Public Function Tokenize(ByVal s As String) As List(Of Token)
        Dim toks As New List(Of Token)
        Dim i As Integer = 0
        Dim n As Integer = s.Length
        While i < n
            Dim c As Char = s(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
                Continue While
            End If
            If c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
                While i < n AndAlso s(i) <> vbLf
                    i += 1
                End While
                Continue While
            End If
            If c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
                ' An unterminated block comment is silently skipped to the end of the input in
                ' this stub, whereas SQL Server rejects it with a missing end comment mark error.
                Dim depth As Integer = 0
                Do
                    If i + 1 < n AndAlso s(i) = "/"c AndAlso s(i + 1) = "*"c Then
                        depth += 1 : i += 2
                    ElseIf i + 1 < n AndAlso s(i) = "*"c AndAlso s(i + 1) = "/"c Then
                        depth -= 1 : i += 2
                    Else
                        i += 1
                    End If
                Loop While depth > 0 AndAlso i < n
                Continue While
            End If
            Dim t As New Token With {.Pos = i}
            If c = "["c Then
                Dim sb As New StringBuilder
                i += 1
                ' A bracketed name with no closing bracket simply ends at the end of the input
                ' here, whereas SQL Server reports an error.
                While i < n
                    If s(i) = "]"c Then
                        If i + 1 < n AndAlso s(i + 1) = "]"c Then
                            sb.Append("]"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(s(i)) : i += 1
                    End If
                End While
                t.Kind = TokKind.QIdent : t.Text = sb.ToString()
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c) OrElse c = """"c Then
                ' Double quotes always give a quoted name in this stub, whereas SQL Server reads
                ' them as a string literal when QUOTED_IDENTIFIER is OFF.
                Dim q As Char = If(c = """"c, """"c, "'"c)
                ' The N prefix is dropped, so N'text' and 'text' give the same Str token, unlike
                ' SQL Server, which types them nvarchar and varchar.
                If c = "N"c OrElse c = "n"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                ' An unclosed quotation mark ends the token at the end of the input, whereas SQL
                ' Server raises an error.
                While i < n
                    If s(i) = q Then
                        If i + 1 < n AndAlso s(i + 1) = q Then
                            sb.Append(q) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(s(i)) : i += 1
                    End If
                End While
                t.Kind = If(q = """"c, TokKind.QIdent, TokKind.Str) : t.Text = sb.ToString()
            ElseIf c = "@"c Then
                Dim st As Integer = i
                i += 1
                If i < n AndAlso s(i) = "@"c Then i += 1
                While i < n AndAlso IsNameChar(s(i))
                    i += 1
                End While
                t.Text = s.Substring(st, i - st)
                t.Kind = If(t.Text.StartsWith("@@"), TokKind.SysVar, TokKind.Var)
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (s(i + 1) = "x"c OrElse s(i + 1) = "X"c) Then
                Dim st As Integer = i
                i += 2
                While i < n AndAlso Uri.IsHexDigit(s(i))
                    i += 1
                End While
                t.Kind = TokKind.Bin : t.Text = s.Substring(st + 2, i - st - 2)
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) OrElse (c = "$"c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
                Dim st As Integer = i
                ' The dollar sign is dropped and a plain Num results, whereas SQL Server reads
                ' $12.5 as a money constant.
                If c = "$"c Then i += 1 : st = i
                While i < n AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c)
                    i += 1
                End While
                If i < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(s(i + 1)) OrElse ((s(i + 1) = "-"c OrElse s(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(s(i + 2)))) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(s(i))
                        i += 1
                    End While
                End If
                t.Kind = TokKind.Num : t.Text = s.Substring(st, i - st)
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim st As Integer = i
                i += 1
                While i < n AndAlso IsNameChar(s(i))
                    i += 1
                End While
                t.Kind = TokKind.Ident : t.Text = s.Substring(st, i - st)
            ElseIf c = "("c Then
                t.Kind = TokKind.LParen : t.Text = "(" : i += 1
            ElseIf c = ")"c Then
                t.Kind = TokKind.RParen : t.Text = ")" : i += 1
            ElseIf c = ","c Then
                t.Kind = TokKind.Comma : t.Text = "," : i += 1
            ElseIf c = "."c Then
                t.Kind = TokKind.Dot : t.Text = "." : i += 1
            ElseIf c = ";"c Then
                t.Kind = TokKind.Semi : t.Text = ";" : i += 1
            Else
                Dim two As String = If(i + 1 < n, s.Substring(i, 2), "")
                t.Kind = TokKind.Op
                If two = "<>" OrElse two = "!=" OrElse two = ">=" OrElse two = "<=" OrElse two = "!<" OrElse two = "!>" OrElse
                   (two.Length = 2 AndAlso two(1) = "="c AndAlso "+-*/%&|^".IndexOf(two(0)) >= 0) Then
                    t.Text = two : i += 2
                Else
                    t.Text = c.ToString() : i += 1
                End If
            End If
            t.EndPos = i
            t.Upper = t.Text.ToUpperInvariant()
            toks.Add(t)
        End While
        toks.Add(New Token With {.Kind = TokKind.EOF, .Text = "", .Upper = "", .Pos = n, .EndPos = n})
        Return toks
    End Function

    Private Function IsNameChar(ByVal c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

End Module
