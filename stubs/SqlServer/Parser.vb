' Stand-in for Microsoft SQL Server: cuts a T-SQL batch into statements (IF/WHILE/BEGIN..END nest them).

Public Class TsqlError
    Inherits Exception
    Public Number As Integer
    Public Severity As Integer
    Public State As Integer
    Public Fatal As Boolean     ' ends the batch (else only the statement)

    Public Sub New(ByVal num As Integer, ByVal msg As String, Optional ByVal sev As Integer = 16, Optional ByVal fatal As Boolean = True, Optional ByVal st As Integer = 1)
        MyBase.New(msg)
        Number = num : Severity = sev : Fatal = fatal : State = st
    End Sub
End Class

Public Class VarDecl
    Public Name As String
    Public Type As SqlType
    Public Init As List(Of Token)
    Public IsOutput As Boolean
    Public IsTable As Boolean
    Public TableDef As List(Of Token)
End Class

Public Class ExecArg
    Public Name As String           ' @param or Nothing (by position)
    Public Value As List(Of Token)  ' Nothing = DEFAULT
    Public IsOutput As Boolean
End Class

Public Class Stmt
    Public Kind As String
    Public Toks As List(Of Token)
    Public Cond As List(Of Token)
    Public Body As Stmt
    Public ElseBody As Stmt
    Public Items As List(Of Stmt)
    Public CatchItems As List(Of Stmt)
    Public Decls As List(Of VarDecl)
    Public Assigns As List(Of Object())     ' {varName, op, exprTokens}
    Public Name As String
    Public Text As String
    Public Args As List(Of ExecArg)
    Public RetVar As String
    Public Line As Integer
End Class

Public Class SqlType
    Public Name As String       ' upper-case T-SQL name
    Public Len As Integer = -1  ' -1 none, -2 max
    Public Prec As Integer = -1
    Public Scale As Integer = -1

    Public Overrides Function ToString() As String
        If Len = -2 Then Return Name & "(max)"
        If Len >= 0 Then Return Name & "(" & Len & ")"
        If Prec >= 0 Then Return Name & "(" & Prec & "," & Math.Max(Scale, 0) & ")"
        Return Name
    End Function

    Public ReadOnly Property IsString As Boolean
        Get
            Return Name = "VARCHAR" OrElse Name = "NVARCHAR" OrElse Name = "CHAR" OrElse Name = "NCHAR" OrElse Name = "TEXT" OrElse Name = "NTEXT" OrElse Name = "SYSNAME" OrElse Name = "XML" OrElse Name = "SQL_VARIANT"
        End Get
    End Property
End Class

Public Class Parser
    Private toks As List(Of Token)
    Private p As Integer
    Private src As String

    Private Shared ReadOnly StartWords As New HashSet(Of String)(New String() {"SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "ELSE", "WHILE", "BEGIN", "END", "EXEC", "EXECUTE", "RETURN", "PRINT", "RAISERROR", "THROW", "CREATE", "ALTER", "DROP", "TRUNCATE", "USE", "BACKUP", "DBCC", "COMMIT", "ROLLBACK", "SAVE", "BREAK", "CONTINUE", "GOTO", "GRANT", "DENY", "REVOKE", "CHECKPOINT", "WAITFOR", "OPEN", "CLOSE", "FETCH", "DEALLOCATE", "MERGE", "RESTORE"})

    Public Sub New(ByVal text As String)
        src = text
        toks = Tokenize(text)
        p = 0
    End Sub

    Public Shared Function ParseBatch(ByVal text As String) As List(Of Stmt)
        Dim ps As New Parser(text)
        Dim list As New List(Of Stmt)
        While True
            ps.SkipSemis()
            If ps.Cur.Kind = TokKind.EOF Then Exit While
            If ps.Cur.IsWord("END") OrElse ps.Cur.IsWord("ELSE") Then Throw New TsqlError(156, "Incorrect syntax near the keyword '" & ps.Cur.Text & "'.")
            list.Add(ps.ParseStmt(list.Count = 0))
        End While
        Return list
    End Function

    Private ReadOnly Property Cur As Token
        Get
            Return toks(p)
        End Get
    End Property

    Private Function Peek(ByVal k As Integer) As Token
        Return toks(Math.Min(p + k, toks.Count - 1))
    End Function

    Private Sub SkipSemis()
        While Cur.Kind = TokKind.Semi
            p += 1
        End While
    End Sub

    Private Function Expect(ByVal w As String) As Token
        If Not Cur.IsWord(w) Then Throw SyntaxErr()
        p += 1
        Return toks(p - 1)
    End Function

    Private Function SyntaxErr() As TsqlError
        If Cur.Kind = TokKind.EOF Then Return New TsqlError(102, "Incorrect syntax near the end of the batch.")
        Return New TsqlError(102, "Incorrect syntax near '" & Cur.Text & "'.")
    End Function

    Private Function LineOf(ByVal t As Token) As Integer
        Dim n As Integer = 1
        For i As Integer = 0 To Math.Min(t.Pos, src.Length) - 1
            If src(i) = vbLf Then n += 1
        Next
        Return n
    End Function

    Public Shared Function IsStartWord(ByVal t As Token) As Boolean
        Return t.Kind = TokKind.Ident AndAlso StartWords.Contains(t.Upper)
    End Function

    ' tokens from p up to the next statement start at depth 0 (the first token is always taken)
    Private Function ReadStatementTokens(Optional ByVal allowSet As Boolean = False) As List(Of Token)
        Dim res As New List(Of Token)
        Dim depth As Integer = 0, caseDepth As Integer = 0
        Dim first As Boolean = True
        While Cur.Kind <> TokKind.EOF
            Dim t As Token = Cur
            If depth = 0 AndAlso Not first Then
                If t.Kind = TokKind.Semi OrElse t.Kind = TokKind.RParen Then Exit While
                If t.Kind = TokKind.LParen AndAlso Peek(1).IsWord("SELECT") Then
                    ' "(SELECT ...) UNION (...)" after a finished statement starts a new one
                    Dim pv As Token = res(res.Count - 1)
                    Dim exprEnd As Boolean = pv.Kind = TokKind.QIdent OrElse pv.Kind = TokKind.Num OrElse pv.Kind = TokKind.Str OrElse pv.Kind = TokKind.RParen OrElse
                        (pv.Kind = TokKind.Ident AndAlso (Not Translator.Keywords.Contains(pv.Upper) OrElse pv.Upper = "ASC" OrElse pv.Upper = "DESC" OrElse pv.Upper = "END" OrElse pv.Upper = "NULL"))
                    If exprEnd AndAlso caseDepth = 0 Then Exit While
                End If
                If IsStartWord(t) Then
                    Dim prev As Token = res(res.Count - 1)
                    Dim cont As Boolean = False
                    If t.Upper = "SELECT" AndAlso (prev.IsWord("UNION") OrElse prev.IsWord("ALL") OrElse prev.IsWord("EXCEPT") OrElse prev.IsWord("INTERSECT")) Then cont = True
                    If (t.Upper = "END" OrElse t.Upper = "ELSE") AndAlso caseDepth > 0 Then cont = True
                    If t.Upper = "SET" AndAlso allowSet Then cont = True : allowSet = False
                    If Not cont Then Exit While
                End If
            End If
            If t.Kind = TokKind.LParen Then depth += 1
            If t.Kind = TokKind.RParen Then depth -= 1
            If t.IsWord("CASE") Then caseDepth += 1
            If t.IsWord("END") AndAlso caseDepth > 0 Then caseDepth -= 1
            res.Add(t)
            p += 1
            first = False
        End While
        Return res
    End Function

    ' tokens up to the next statement start, without taking the first one unconditionally
    Private Function ReadExpr() As List(Of Token)
        If Cur.Kind = TokKind.EOF OrElse Cur.Kind = TokKind.Semi OrElse IsStartWord(Cur) Then Return New List(Of Token)
        Return ReadStatementTokens()
    End Function

    Private Function ReadParenGroup() As List(Of Token)
        ' p at "(", returns inner tokens, p after ")"
        Dim res As New List(Of Token)
        If Cur.Kind <> TokKind.LParen Then Throw SyntaxErr()
        Dim depth As Integer = 0
        Do
            If Cur.Kind = TokKind.EOF Then Throw SyntaxErr()
            If Cur.Kind = TokKind.LParen Then depth += 1
            If Cur.Kind = TokKind.RParen Then depth -= 1
            res.Add(Cur)
            p += 1
        Loop While depth > 0
        res.RemoveAt(0)
        res.RemoveAt(res.Count - 1)
        Return res
    End Function

    Public Function ParseStmt(Optional ByVal firstInBatch As Boolean = False) As Stmt
        SkipSemis()
        Dim t As Token = Cur
        Dim s As New Stmt With {.Line = LineOf(t)}
        If t.Kind = TokKind.LParen Then
            s.Kind = "SELECT" : s.Toks = ReadStatementTokens() : Return s
        End If
        If t.Kind <> TokKind.Ident Then Throw SyntaxErr()
        Select Case t.Upper
            Case "SELECT"
                If Peek(1).Kind = TokKind.Var AndAlso Peek(2).Kind = TokKind.Op AndAlso Peek(2).Text.EndsWith("=") AndAlso Peek(2).Text <> "<=" AndAlso Peek(2).Text <> ">=" AndAlso Peek(2).Text <> "!=" Then Return ParseSelectAssign(s)
                s.Kind = "SELECT" : s.Toks = ReadStatementTokens()
            Case "WITH"
                s.Kind = "SELECT" : s.Toks = ReadCte()
            Case "INSERT"
                s.Kind = "INSERT" : s.Toks = ReadInsert()
            Case "UPDATE"
                s.Kind = "UPDATE" : s.Toks = ReadStatementTokens(True)
            Case "DELETE"
                s.Kind = "DELETE" : s.Toks = ReadStatementTokens()
            Case "DECLARE"
                p += 1
                s.Kind = "DECLARE" : s.Decls = ParseDecls(False)
            Case "SET"
                If Peek(1).Kind = TokKind.Var Then
                    p += 1
                    Dim v As String = Cur.Text
                    p += 1
                    If Cur.Kind <> TokKind.Op OrElse Not Cur.Text.EndsWith("=") Then Throw SyntaxErr()
                    Dim op As String = Cur.Text
                    p += 1
                    s.Kind = "SETVAR" : s.Assigns = New List(Of Object()) From {New Object() {v, op, ReadExpr()}}
                Else
                    s.Kind = "SETOPT" : s.Toks = ReadStatementTokens()
                End If
            Case "IF"
                p += 1
                s.Kind = "IF"
                s.Cond = ReadExpr()
                If s.Cond.Count = 0 Then Throw SyntaxErr()
                s.Body = ParseStmt()
                SkipSemis()
                If Cur.IsWord("ELSE") Then
                    p += 1
                    s.ElseBody = ParseStmt()
                End If
            Case "WHILE"
                p += 1
                s.Kind = "WHILE"
                s.Cond = ReadExpr()
                s.Body = ParseStmt()
            Case "BEGIN"
                Dim nx As Token = Peek(1)
                If nx.IsWord("TRAN") OrElse nx.IsWord("TRANSACTION") OrElse nx.IsWord("DISTRIBUTED") Then
                    s.Kind = "BEGINTRAN" : s.Toks = ReadStatementTokens()
                ElseIf nx.IsWord("TRY") Then
                    p += 2
                    s.Kind = "TRY"
                    s.Items = ParseBlockUntilEnd()
                    Expect("TRY")
                    SkipSemis()
                    Expect("BEGIN") : Expect("CATCH")
                    s.CatchItems = ParseBlockUntilEnd()
                    Expect("CATCH")
                Else
                    p += 1
                    s.Kind = "BLOCK"
                    s.Items = ParseBlockUntilEnd()
                End If
            Case "RETURN"
                p += 1
                s.Kind = "RETURN" : s.Toks = ReadExpr()
            Case "EXEC", "EXECUTE"
                p += 1
                ParseExec(s)
            Case "PRINT", "RAISERROR", "THROW", "TRUNCATE", "USE", "BACKUP", "DBCC", "COMMIT", "ROLLBACK", "SAVE", "GRANT", "DENY", "REVOKE", "CHECKPOINT", "WAITFOR", "RESTORE"
                s.Kind = t.Upper : s.Toks = ReadStatementTokens()
            Case "BREAK", "CONTINUE"
                p += 1
                s.Kind = t.Upper
            Case "GOTO"
                ' Real SQL Server accepts GOTO and jumps to the label. Here any GOTO fails with
                ' error 156, so the labels turned into NOOP below can never be targets.
                Throw New TsqlError(156, "GOTO is not supported by this server.")
            Case "CREATE", "ALTER"
                ParseCreate(s)
            Case "DROP"
                s.Kind = "DROP" : s.Toks = ReadStatementTokens()
            Case Else
                ' A label such as "retry:" is consumed and becomes a NOOP statement, whereas real
                ' SQL Server keeps it as a GOTO target.
                If Peek(1).IsOp(":") Then
                    p += 2 : s.Kind = "NOOP" : Return s
                End If
                If firstInBatch AndAlso Not IsStartWord(t) Then
                    ParseExec(s)
                Else
                    Throw New TsqlError(102, "Incorrect syntax near '" & t.Text & "'.")
                End If
        End Select
        Return s
    End Function

    Private Function ParseBlockUntilEnd() As List(Of Stmt)
        Dim items As New List(Of Stmt)
        While True
            SkipSemis()
            If Cur.Kind = TokKind.EOF Then Throw New TsqlError(102, "Incorrect syntax near the end of the batch (missing END).")
            If Cur.IsWord("END") Then
                p += 1
                Exit While
            End If
            items.Add(ParseStmt())
        End While
        Return items
    End Function

    Private Function ReadCte() As List(Of Token)
        ' WITH name [(cols)] AS (query) [, ...] then one statement
        Dim res As New List(Of Token)
        res.Add(Cur) : p += 1
        Do
            While Cur.Kind <> TokKind.LParen OrElse Not toks(p - 1).IsWord("AS")
                If Cur.Kind = TokKind.EOF Then Throw SyntaxErr()
                If Cur.Kind = TokKind.LParen Then
                    Dim st As Integer = p
                    ReadParenGroup()
                    res.AddRange(toks.GetRange(st, p - st))
                Else
                    res.Add(Cur) : p += 1
                End If
            End While
            Dim st2 As Integer = p
            ReadParenGroup()
            res.AddRange(toks.GetRange(st2, p - st2))
            If Cur.Kind = TokKind.Comma Then
                res.Add(Cur) : p += 1
            Else
                Exit Do
            End If
        Loop
        res.AddRange(ReadStatementTokens(Cur.IsWord("UPDATE")))
        Return res
    End Function

    Private Function ReadInsert() As List(Of Token)
        Dim res As New List(Of Token)
        res.Add(Cur) : p += 1
        ' target name and optional column list, then VALUES / SELECT / EXEC / DEFAULT VALUES
        While Cur.Kind <> TokKind.EOF
            If Cur.IsWord("VALUES") Then
                res.Add(Cur) : p += 1
                Do
                    Dim st As Integer = p
                    ReadParenGroup()
                    res.AddRange(toks.GetRange(st, p - st))
                    If Cur.Kind = TokKind.Comma Then
                        res.Add(Cur) : p += 1
                    Else
                        Exit Do
                    End If
                Loop
                Return res
            ElseIf Cur.IsWord("SELECT") OrElse Cur.IsWord("EXEC") OrElse Cur.IsWord("EXECUTE") OrElse Cur.IsWord("WITH") OrElse (Cur.Kind = TokKind.LParen AndAlso Peek(1).IsWord("SELECT")) Then
                res.AddRange(ReadStatementTokens())
                Return res
            ElseIf Cur.IsWord("DEFAULT") Then
                res.Add(Cur) : p += 1
                res.Add(Expect("VALUES"))
                Return res
            ElseIf Cur.Kind = TokKind.LParen Then
                Dim st As Integer = p
                ReadParenGroup()
                res.AddRange(toks.GetRange(st, p - st))
            ElseIf Cur.Kind = TokKind.Semi OrElse (IsStartWord(Cur) AndAlso Not Cur.IsWord("INSERT")) Then
                Throw SyntaxErr()
            Else
                res.Add(Cur) : p += 1
            End If
        End While
        Return res
    End Function

    Private Function ParseSelectAssign(ByVal s As Stmt) As Stmt
        ' SELECT @a = expr, @b += expr [FROM ...]
        s.Kind = "SELASSIGN"
        s.Assigns = New List(Of Object())
        Dim all As List(Of Token) = ReadStatementTokens()
        Dim i As Integer = 1
        Dim depth As Integer = 0, caseDepth As Integer = 0
        Dim itemStart As Integer = i
        Dim restStart As Integer = all.Count
        While i <= all.Count
            Dim atEnd As Boolean = (i = all.Count)
            Dim t As Token = If(atEnd, Nothing, all(i))
            If Not atEnd Then
                If t.Kind = TokKind.LParen Then depth += 1
                If t.Kind = TokKind.RParen Then depth -= 1
                If t.IsWord("CASE") Then caseDepth += 1
                If t.IsWord("END") AndAlso caseDepth > 0 Then caseDepth -= 1
            End If
            Dim clause As Boolean = Not atEnd AndAlso depth = 0 AndAlso (t.IsWord("FROM") OrElse t.IsWord("WHERE") OrElse t.IsWord("GROUP") OrElse t.IsWord("ORDER") OrElse t.IsWord("HAVING") OrElse t.IsWord("UNION"))
            If atEnd OrElse clause OrElse (depth = 0 AndAlso t.Kind = TokKind.Comma) Then
                Dim item As List(Of Token) = all.GetRange(itemStart, i - itemStart)
                If item.Count < 3 OrElse item(0).Kind <> TokKind.Var OrElse item(1).Kind <> TokKind.Op OrElse Not item(1).Text.EndsWith("=") Then
                    Throw New TsqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.")
                End If
                s.Assigns.Add(New Object() {item(0).Text, item(1).Text, item.GetRange(2, item.Count - 2)})
                itemStart = i + 1
                If atEnd OrElse clause Then
                    restStart = i
                    Exit While
                End If
            End If
            i += 1
        End While
        s.Toks = all.GetRange(restStart, all.Count - restStart)
        Return s
    End Function

    Public Function ParseType() As SqlType
        ' at a type name; reads name[(n|max|p,s)]
        Dim ty As New SqlType
        If Cur.Kind <> TokKind.Ident AndAlso Cur.Kind <> TokKind.QIdent Then Throw SyntaxErr()
        If Cur.IsWord("DBO") AndAlso Peek(1).Kind = TokKind.Dot Then p += 2
        ty.Name = Cur.Upper : p += 1
        If ty.Name = "DOUBLE" AndAlso Cur.IsWord("PRECISION") Then ty.Name = "FLOAT" : p += 1
        If (ty.Name = "CHAR" OrElse ty.Name = "CHARACTER" OrElse ty.Name = "NATIONAL") AndAlso Cur.IsWord("VARYING") Then ty.Name = "VARCHAR" : p += 1
        If ty.Name = "INTEGER" Then ty.Name = "INT"
        If ty.Name = "DEC" Then ty.Name = "DECIMAL"
        If Cur.Kind = TokKind.LParen Then
            Dim inner As List(Of Token) = ReadParenGroup()
            If inner.Count = 1 AndAlso inner(0).IsWord("MAX") Then
                ty.Len = -2
            ElseIf ty.Name = "DECIMAL" OrElse ty.Name = "NUMERIC" Then
                ty.Prec = CInt(inner(0).Text)
                ty.Scale = If(inner.Count >= 3, CInt(inner(2).Text), 0)
            ElseIf inner.Count >= 1 AndAlso inner(0).Kind = TokKind.Num Then
                If ty.Name = "FLOAT" OrElse ty.Name = "DATETIME2" OrElse ty.Name = "TIME" OrElse ty.Name = "DATETIMEOFFSET" Then
                    ty.Prec = CInt(inner(0).Text)
                Else
                    ty.Len = CInt(inner(0).Text)
                End If
            End If
        End If
        If (ty.Name = "DECIMAL" OrElse ty.Name = "NUMERIC") AndAlso ty.Prec < 0 Then ty.Prec = 18 : ty.Scale = 0
        Return ty
    End Function

    ' @a int = 1 OUTPUT, @b varchar(10) ...  (procedure header when isParams)
    Public Function ParseDecls(ByVal isParams As Boolean) As List(Of VarDecl)
        Dim res As New List(Of VarDecl)
        Dim paren As Boolean = False
        If isParams AndAlso Cur.Kind = TokKind.LParen Then paren = True : p += 1
        While Cur.Kind = TokKind.Var
            Dim d As New VarDecl With {.Name = Cur.Text}
            p += 1
            If Cur.IsWord("AS") Then p += 1
            If Cur.IsWord("TABLE") Then
                p += 1
                d.IsTable = True
                d.TableDef = ReadParenGroup()
                d.Type = New SqlType With {.Name = "TABLE"}
            ElseIf Cur.IsWord("CURSOR") Then
                ' Real SQL Server allows a cursor variable (DECLARE @c CURSOR). This stub rejects
                ' it with error 156.
                Throw New TsqlError(156, "Cursors are not supported by this server.")
            Else
                d.Type = ParseType()
            End If
            If Cur.IsWord("VARYING") Then p += 1
            If Cur.IsOp("=") Then
                p += 1
                d.Init = New List(Of Token)
                Dim depth As Integer = 0, caseDepth As Integer = 0
                While Cur.Kind <> TokKind.EOF
                    If depth = 0 AndAlso (Cur.Kind = TokKind.Comma OrElse Cur.Kind = TokKind.Semi OrElse (Cur.Kind = TokKind.RParen AndAlso paren)) Then Exit While
                    If depth = 0 AndAlso (Cur.IsWord("OUTPUT") OrElse Cur.IsWord("OUT") OrElse Cur.IsWord("READONLY") OrElse (isParams AndAlso (Cur.IsWord("AS") OrElse Cur.IsWord("WITH")))) Then Exit While
                    If depth = 0 AndAlso caseDepth = 0 AndAlso Not isParams AndAlso d.Init.Count > 0 AndAlso IsStartWord(Cur) Then Exit While
                    If Cur.IsWord("CASE") Then caseDepth += 1
                    If Cur.IsWord("END") AndAlso caseDepth > 0 Then caseDepth -= 1
                    If Cur.Kind = TokKind.LParen Then depth += 1
                    If Cur.Kind = TokKind.RParen Then depth -= 1
                    d.Init.Add(Cur) : p += 1
                End While
            End If
            While Cur.IsWord("OUTPUT") OrElse Cur.IsWord("OUT") OrElse Cur.IsWord("READONLY")
                If Not Cur.IsWord("READONLY") Then d.IsOutput = True
                p += 1
            End While
            res.Add(d)
            If Cur.Kind = TokKind.Comma Then p += 1 Else Exit While
        End While
        If paren Then
            If Cur.Kind <> TokKind.RParen Then Throw SyntaxErr()
            p += 1
        End If
        Return res
    End Function

    ' CREATE|ALTER PROCEDURE|FUNCTION name params [RETURNS type] [WITH ...] AS body
    Public Shared Function ParseRoutine(ByVal text As String) As RoutineDef
        Dim ps As New Parser(text)
        Dim r As New RoutineDef With {.Text = text}
        ps.p += 1
        If ps.Cur.IsWord("OR") Then ps.p += 2
        r.IsFunction = ps.Cur.IsWord("FUNCTION")
        ps.p += 1
        While ps.Cur.Kind = TokKind.Ident OrElse ps.Cur.Kind = TokKind.QIdent OrElse ps.Cur.Kind = TokKind.Dot
            If ps.Cur.Kind <> TokKind.Dot Then r.Name = ps.Cur.Text
            ps.p += 1
        End While
        If r.Name Is Nothing Then Throw ps.SyntaxErr()
        ' A procedure number such as ";1" is skipped and not stored in the RoutineDef, whereas
        ' real SQL Server keeps numbered procedures of one group apart.
        If ps.Cur.Kind = TokKind.Semi AndAlso ps.Peek(1).Kind = TokKind.Num Then ps.p += 2
        r.Params = ps.ParseDecls(True)
        If r.IsFunction Then
            ps.Expect("RETURNS")
            ' Real SQL Server supports inline and multi-statement table-valued functions (RETURNS
            ' TABLE, RETURNS @t TABLE). This stub accepts only scalar return types.
            If ps.Cur.IsWord("TABLE") OrElse ps.Cur.Kind = TokKind.Var Then Throw New TsqlError(156, "Table-valued functions are not supported by this server.")
            r.ReturnType = ps.ParseType()
        End If
        ' Routine options after WITH, such as RECOMPILE or EXECUTE AS, are skipped up to AS and
        ' never recorded, whereas real SQL Server applies them.
        If ps.Cur.IsWord("WITH") Then
            While Not ps.Cur.IsWord("AS") AndAlso ps.Cur.Kind <> TokKind.EOF
                ps.p += 1
            End While
        End If
        ' FOR REPLICATION is skipped without being recorded, unlike real SQL Server, which marks
        ' the procedure for replication.
        If ps.Cur.IsWord("FOR") AndAlso ps.Peek(1).IsWord("REPLICATION") Then ps.p += 2
        ps.Expect("AS")
        r.Body = New List(Of Stmt)
        While True
            ps.SkipSemis()
            If ps.Cur.Kind = TokKind.EOF Then Exit While
            r.Body.Add(ps.ParseStmt())
        End While
        Return r
    End Function

    Private Sub ParseExec(ByVal s As Stmt)
        s.Kind = "EXEC"
        If Cur.Kind = TokKind.LParen Then
            s.Kind = "EXECSTR"
            s.Toks = ReadParenGroup()
            Return
        End If
        If Cur.Kind = TokKind.Var AndAlso Peek(1).IsOp("=") Then
            s.RetVar = Cur.Text
            p += 2
        End If
        ' procedure name: parts joined by dots
        Dim sb As New StringBuilder
        While Cur.Kind = TokKind.Ident OrElse Cur.Kind = TokKind.QIdent OrElse Cur.Kind = TokKind.Dot OrElse Cur.Kind = TokKind.Var
            If Cur.Kind = TokKind.Dot Then sb.Append(".") Else sb.Append(Cur.Text)
            Dim wasDot As Boolean = Cur.Kind = TokKind.Dot
            p += 1
            If Not wasDot AndAlso Cur.Kind <> TokKind.Dot Then Exit While
        End While
        s.Name = sb.ToString()
        If s.Name = "" Then Throw SyntaxErr()
        s.Args = New List(Of ExecArg)
        Dim rest As List(Of Token) = ReadExpr()
        Dim i As Integer = 0
        While i < rest.Count
            Dim a As New ExecArg
            If rest(i).Kind = TokKind.Var AndAlso i + 1 < rest.Count AndAlso rest(i + 1).IsOp("=") Then
                a.Name = rest(i).Text
                i += 2
            End If
            Dim v As New List(Of Token)
            Dim depth As Integer = 0
            While i < rest.Count AndAlso Not (depth = 0 AndAlso rest(i).Kind = TokKind.Comma)
                If rest(i).Kind = TokKind.LParen Then depth += 1
                If rest(i).Kind = TokKind.RParen Then depth -= 1
                v.Add(rest(i)) : i += 1
            End While
            While v.Count > 0 AndAlso (v(v.Count - 1).IsWord("OUTPUT") OrElse v(v.Count - 1).IsWord("OUT"))
                a.IsOutput = True
                v.RemoveAt(v.Count - 1)
            End While
            If v.Count = 1 AndAlso v(0).IsWord("DEFAULT") Then v = Nothing
            a.Value = v
            s.Args.Add(a)
            i += 1
        End While
    End Sub

    Private Sub ParseCreate(ByVal s As Stmt)
        Dim st As Token = Cur
        Dim i As Integer = 1
        If Peek(1).IsWord("OR") AndAlso Peek(2).IsWord("ALTER") Then i = 3
        Dim w As String = Peek(i).Upper
        Dim isAlter As Boolean = st.IsWord("ALTER") OrElse i = 3
        Select Case w
            Case "PROC", "PROCEDURE", "FUNCTION", "VIEW", "TRIGGER"
                s.Kind = If(w = "PROC", "PROCEDURE", w)
                s.Kind = If(isAlter, "ALTER", "CREATE") & s.Kind
                If i = 3 Then s.Kind = "CREATEORALTER" & If(w = "PROC", "PROCEDURE", w)
                s.Text = src.Substring(st.Pos)
                s.Toks = toks.GetRange(p, toks.Count - 1 - p)
                p = toks.Count - 1
            Case "TABLE"
                s.Kind = If(isAlter, "ALTERTABLE", "CREATETABLE")
                If isAlter Then
                    s.Toks = ReadStatementTokens()
                Else
                    Dim res As New List(Of Token)
                    While Cur.Kind <> TokKind.LParen
                        If Cur.Kind = TokKind.EOF Then Throw SyntaxErr()
                        res.Add(Cur) : p += 1
                    End While
                    Dim st2 As Integer = p
                    ReadParenGroup()
                    res.AddRange(toks.GetRange(st2, p - st2))
                    ' trailing ON [PRIMARY] / TEXTIMAGE_ON [PRIMARY] / WITH (...)
                    While Cur.IsWord("ON") OrElse Cur.IsWord("TEXTIMAGE_ON") OrElse Cur.IsWord("WITH")
                        p += 1
                        If Cur.Kind = TokKind.LParen Then ReadParenGroup() Else p += 1
                    End While
                    ' The ON, TEXTIMAGE_ON and WITH options consumed by the loop above are left
                    ' out of Toks, so filegroup placement and table options have no effect here,
                    ' unlike in real SQL Server.
                    s.Toks = res
                End If
            Case "DATABASE"
                ' ALTER DATABASE becomes a NOOP, whereas real SQL Server changes the database
                ' settings.
                s.Kind = If(isAlter, "NOOP", "CREATEDATABASE")
                s.Toks = ReadStatementTokens()
            Case Else
                ' Any other ALTER, for example ALTER INDEX, becomes a NOOP. Any other CREATE is
                ' tagged CREATEINDEX, whatever object it names. Real SQL Server runs each of these
                ' statements as written.
                s.Kind = If(isAlter, "NOOP", "CREATEINDEX")
                s.Toks = ReadStatementTokens()
                ' CREATE SCHEMA, USER, LOGIN, ROLE and STATISTICS are parsed but do nothing,
                ' whereas real SQL Server creates the object.
                If w = "SCHEMA" OrElse w = "USER" OrElse w = "LOGIN" OrElse w = "ROLE" OrElse w = "STATISTICS" Then s.Kind = "NOOP"
        End Select
    End Sub

End Class
