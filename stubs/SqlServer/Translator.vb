' Stand-in for Microsoft SQL Server: rewrites T-SQL queries and expressions as PostgreSQL SQL.
' Names are lower-cased and quoted, dbo. is dropped, each database is a schema, variables become
' parameters ($n), T-SQL built-ins map to the helpers in pg_setup.sql.

Public Interface IBinder
    Function BindVar(ByVal name As String) As String
    Function BindVarTyped(ByVal name As String) As String   ' where nothing around gives the type (x IS NULL, SELECT @x)
    Function BindSys(ByVal name As String) As String
End Interface

Public Class TableInfo
    Public Cols As New List(Of String)      ' lower-case names in order
    Public IdentityCol As String
End Class

Public Interface ICatalog
    Function GetTableInfo(ByVal pgName As String) As TableInfo
    Function CurrentSchema() As String
End Interface

Public Class Translator
    Private Tk As List(Of Token)
    Private Bnd As IBinder
    Private Cat As ICatalog
    Public OutNames As New Dictionary(Of String, String)
    Public HasInto As Boolean
    Public InsertTable As String
    Public IdentityCol As String
    Public ExplicitIdentity As Boolean
    Private nc As Integer

    Public Shared ReadOnly Keywords As New HashSet(Of String)(New String() {"SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "NULL", "IS", "IN", "LIKE", "BETWEEN", "EXISTS", "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "OUTER", "CROSS", "ON", "AS", "ORDER", "BY", "GROUP", "HAVING", "UNION", "ALL", "DISTINCT", "TOP", "CASE", "WHEN", "THEN", "ELSE", "END", "INSERT", "INTO", "VALUES", "UPDATE", "SET", "DELETE", "ASC", "DESC", "DEFAULT", "ESCAPE", "OVER", "PARTITION", "EXCEPT", "INTERSECT", "ANY", "SOME", "WITH", "COLLATE", "CURRENT_TIMESTAMP", "USER", "SYSTEM_USER", "SESSION_USER", "CURRENT_USER", "PERCENT", "TIES", "OPTION", "FOR", "APPLY"})

    Private Shared ReadOnly HintWords As New HashSet(Of String)(New String() {"NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "NOWAIT", "READUNCOMMITTED", "READCOMMITTED", "REPEATABLEREAD", "SERIALIZABLE", "PAGLOCK", "XLOCK", "INDEX", "FORCESEEK", "NOEXPAND"})

    Public Sub New(ByVal toks As List(Of Token), ByVal binder As IBinder, ByVal catalogSrc As ICatalog)
        Tk = New List(Of Token)(toks)
        Tk.Add(New Token With {.Kind = TokKind.EOF, .Text = "", .Upper = ""})
        Bnd = binder
        Cat = catalogSrc
    End Sub

    Private ReadOnly Property N As Integer
        Get
            Return Tk.Count - 1
        End Get
    End Property

    Public Shared Function Q(ByVal name As String) As String
        Return """" & name.ToLowerInvariant().Replace("""", """""") & """"
    End Function

    Public Shared Function Lit(ByVal s As String) As String
        Dim r As String = "'" & FixDateText(s).Replace("'", "''") & "'"
        If NeedsText(s) Then r &= "::text"
        Return r
    End Function

    Private Shared ReadOnly TimeRx As New RegularExpressions.Regex("^\s*\d{1,2}:\d{1,2}(:\d{1,2}([.:]\d{1,3})?)?\s*([AaPp][Mm])?\s*$")

    ' '' and '10:05 AM' are typed as text, so that the assignment casts of pg_setup.sql read them as SQL Server
    ' does (0, 1900-01-01 10:05) where PostgreSQL's own input functions would refuse them
    Public Shared Function NeedsText(ByVal s As String) As Boolean
        Return s = "" OrElse TimeRx.IsMatch(s)
    End Function

    Private Shared ReadOnly DateRx As New RegularExpressions.Regex("^\s*(\d{1,4}[/.-]\d{1,2}[/.-]\d{1,4}|\d{1,2}[ -][A-Za-z]{3,9}[ -]\d{2,4}|[A-Za-z]{3,9} +\d{1,2},? +\d{2,4})?\s*(\d{1,2}):(\d{1,2})(:\d{1,2})?([.:]\d{1,3})?\s*([AaPp][Mm])?\s*$")

    ' SQL Server reads '15:20:11 PM' (24-hour clock with AM/PM) and '10:05:20:123'; PostgreSQL does not
    Public Shared Function FixDateText(ByVal s As String) As String
        If s.IndexOf(":"c) < 0 Then Return s
        Dim m = DateRx.Match(s)
        If Not m.Success Then Return s
        Dim r As String = s
        If m.Groups(5).Success AndAlso m.Groups(5).Value.StartsWith(":") Then
            r = r.Substring(0, m.Groups(5).Index) & "." & r.Substring(m.Groups(5).Index + 1)
        End If
        If m.Groups(6).Success AndAlso CInt(m.Groups(2).Value) > 12 Then
            r = r.Substring(0, m.Groups(6).Index) & r.Substring(m.Groups(6).Index + 2)
        End If
        Return r
    End Function

    Private Function Match(ByVal i As Integer) As Integer
        Dim depth As Integer = 0
        For j As Integer = i To N - 1
            If Tk(j).Kind = TokKind.LParen Then depth += 1
            If Tk(j).Kind = TokKind.RParen Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Throw New TsqlError(102, "Incorrect syntax: missing ')'.")
    End Function

    Private Function SplitArgs(ByVal a As Integer, ByVal b As Integer) As List(Of Integer())
        Dim res As New List(Of Integer())
        If a >= b Then Return res
        Dim depth As Integer = 0, st As Integer = a
        For j As Integer = a To b - 1
            If Tk(j).Kind = TokKind.LParen Then depth += 1
            If Tk(j).Kind = TokKind.RParen Then depth -= 1
            If depth = 0 AndAlso Tk(j).Kind = TokKind.Comma Then
                res.Add(New Integer() {st, j})
                st = j + 1
            End If
        Next
        res.Add(New Integer() {st, b})
        Return res
    End Function

    Private Function IsKw(ByVal t As Token) As Boolean
        Return t.Kind = TokKind.Ident AndAlso Keywords.Contains(t.Upper)
    End Function

    ' ---- entry points ----

    Public Function Expr() As String
        Return Range(0, N, False).Trim()
    End Function

    Public Function Statement(ByVal kind As String) As String
        Select Case kind
            Case "INSERT" : Return Insert()
            Case "UPDATE" : Return Update()
            Case "DELETE" : Return Delete()
            Case Else : Return Range(0, N, True).Trim()
        End Select
    End Function

    ' a select whose item names become the result's column names (views, top-level SELECT)
    Public Function Range(ByVal a As Integer, ByVal b As Integer, ByVal top As Boolean) As String
        Dim sb As New StringBuilder
        Dim limit As String = Nothing
        Dim firstSel As Boolean = True
        Dim heads As List(Of String) = Nothing
        Dim sawUnion As Boolean = False
        Dim inOrder As Boolean = False, desc As Boolean = False
        Dim i As Integer = a
        While i < b
            Dim t As Token = Tk(i)
            Select Case t.Kind
                Case TokKind.LParen
                    Dim j As Integer = Match(i)
                    ' A parenthesized table hint such as (NOLOCK), with or without a leading WITH
                    ' (handled at the WITH case), is dropped and has no effect here, where SQL
                    ' Server would apply the locking or index behaviour the hint asks for.
                    If j = i + 2 AndAlso Tk(i + 1).Kind = TokKind.Ident AndAlso HintWords.Contains(Tk(i + 1).Upper) Then
                        i = j + 1
                        Continue While
                    End If
                    ' a derived table's item names are the names SELECT * shows ("... AS 'Driver Name') AS DET")
                    Dim derived As Boolean = top AndAlso Tk(i + 1).IsWord("SELECT") AndAlso (Tk(j + 1).IsWord("AS") OrElse Tk(j + 1).Kind = TokKind.QIdent OrElse (Tk(j + 1).Kind = TokKind.Ident AndAlso Not IsKw(Tk(j + 1))))
                    sb.Append(" (").Append(Range(i + 1, j, derived)).Append(")")
                    i = j + 1
                Case TokKind.Ident
                    Dim u As String = t.Upper
                    If u = "SELECT" Then
                        Dim lim As String = Nothing
                        If firstSel Then heads = New List(Of String)
                        i = SelectHead(i, b, sb, top AndAlso firstSel, lim, If(firstSel, heads, Nothing))
                        firstSel = False
                        If limit Is Nothing Then limit = lim
                    ElseIf Keywords.Contains(u) Then
                        i += 1
                        Select Case u
                            Case "WITH"
                                If Tk(i).Kind = TokKind.LParen AndAlso Tk(i + 1).Kind = TokKind.Ident AndAlso HintWords.Contains(Tk(i + 1).Upper) Then
                                    i = Match(i) + 1
                                Else
                                    sb.Append(" WITH")
                                End If
                            Case "COLLATE"
                                ' The COLLATE keyword and the collation name after it are both
                                ' skipped, so comparisons and sorts keep the PostgreSQL default,
                                ' unlike SQL Server, which applies the named collation to that
                                ' expression.
                                i += 1
                            Case "CURRENT_TIMESTAMP"
                                sb.Append(" getdate()")
                            Case "USER", "SESSION_USER", "CURRENT_USER"
                                ' USER, SESSION_USER and CURRENT_USER always give the fixed text
                                ' 'dbo' in this stub, whereas SQL Server returns the name of the
                                ' current database user.
                                sb.Append(" 'dbo'")
                            Case "SYSTEM_USER"
                                sb.Append(" suser_sname()")
                            Case "INTO"
                                HasInto = True
                                sb.Append(" INTO")
                                If Tk(i).Text.StartsWith("#") Then sb.Append(" TEMP")
                            Case "TOP"
                                ' TOP outside a SELECT head (UPDATE TOP ...) is ignored
                                If Tk(i).Kind = TokKind.LParen Then i = Match(i) + 1 Else i += 1
                            Case "UNION", "EXCEPT", "INTERSECT"
                                sawUnion = True
                                sb.Append(" ").Append(u)
                            Case "ORDER"
                                ' ORDER BY after UNION names the output columns: "US.EmpFullName" is "EmpFullName", or
                                ' the first SELECT's item of that expression (by position)
                                If sawUnion Then unqualify = True : orderKeys = heads
                                inOrder = True : desc = False
                                sb.Append(" ").Append(u)
                            Case "DESC", "ASC"
                                desc = (u = "DESC")
                                sb.Append(" ").Append(u)
                            Case Else
                                sb.Append(" ").Append(u)
                        End Select
                    Else
                        i = Name(i, b, sb)
                    End If
                Case TokKind.QIdent
                    i = Name(i, b, sb)
                Case TokKind.Var
                    sb.Append(" ").Append(If(Tk(i + 1).IsWord("IS"), Bnd.BindVarTyped(t.Text), Bnd.BindVar(t.Text)))
                    i += 1
                Case TokKind.SysVar
                    sb.Append(" ").Append(Bnd.BindSys(t.Upper))
                    i += 1
                Case TokKind.Str
                    sb.Append(" ").Append(Lit(t.Text))
                    i += 1
                Case TokKind.Num
                    sb.Append(" ").Append(t.Text)
                    i += 1
                Case TokKind.Bin
                    sb.Append(" '\x").Append(t.Text).Append("'::bytea")
                    i += 1
                Case TokKind.Op
                    Dim o As String = t.Text
                    If o = "!<" Then o = ">="
                    If o = "!>" Then o = "<="
                    If o = "^" Then o = "#"
                    sb.Append(" ").Append(o)
                    i += 1
                Case TokKind.Comma
                    ' SQL Server sorts NULL first going up, last going down
                    If inOrder Then sb.Append(If(desc, " NULLS LAST", " NULLS FIRST")) : desc = False
                    sb.Append(",")
                    i += 1
                Case TokKind.Dot
                    sb.Append(".")
                    i += 1
                Case Else
                    i += 1
            End Select
        End While
        If inOrder Then sb.Append(If(desc, " NULLS LAST", " NULLS FIRST"))
        If limit IsNot Nothing Then sb.Append(" LIMIT ").Append(limit)
        If sawUnion Then unqualify = False : orderKeys = Nothing
        Return sb.ToString()
    End Function

    Private unqualify As Boolean
    Private orderKeys As List(Of String)

    Private Shared ReadOnly ClauseWords As New HashSet(Of String)(New String() {"FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "FOR", "OPTION"})

    Private Function SelectHead(ByVal i As Integer, ByVal b As Integer, ByVal sb As StringBuilder, ByVal top As Boolean, ByRef limit As String, ByVal keys As List(Of String)) As Integer
        sb.Append(" SELECT")
        i += 1
        If Tk(i).IsWord("ALL") OrElse Tk(i).IsWord("DISTINCT") Then
            sb.Append(" ").Append(Tk(i).Upper)
            i += 1
        End If
        If Tk(i).IsWord("TOP") Then
            i += 1
            If Tk(i).Kind = TokKind.LParen Then
                Dim k As Integer = Match(i)
                limit = Range(i + 1, k, False)
                i = k + 1
            Else
                limit = If(Tk(i).Kind = TokKind.Var, Bnd.BindVar(Tk(i).Text), Tk(i).Text)
                i += 1
            End If
            ' With TOP n PERCENT the limit is discarded, so every row is returned, unlike SQL
            ' Server, which returns only that percentage of the rows.
            If Tk(i).IsWord("PERCENT") Then i += 1 : limit = Nothing
            ' WITH TIES is skipped, so the result is cut at exactly n rows, whereas SQL Server
            ' also returns the rows that tie with the last one on the ORDER BY keys.
            If Tk(i).IsWord("WITH") AndAlso Tk(i + 1).IsWord("TIES") Then i += 2
        End If
        Dim e As Integer = i, depth As Integer = 0
        While e < b
            Dim t As Token = Tk(e)
            If depth = 0 AndAlso t.Kind = TokKind.Ident AndAlso ClauseWords.Contains(t.Upper) Then Exit While
            If t.Kind = TokKind.LParen Then depth += 1
            If t.Kind = TokKind.RParen Then depth -= 1
            e += 1
        End While
        Dim first As Boolean = True
        For Each r In SplitArgs(i, e)
            sb.Append(If(first, " ", ", ")).Append(Item(r(0), r(1), top, keys))
            first = False
        Next
        Return e
    End Function

    Private Function IsExprEnd(ByVal t As Token) As Boolean
        Select Case t.Kind
            Case TokKind.QIdent, TokKind.Num, TokKind.Str, TokKind.RParen, TokKind.Var, TokKind.SysVar
                Return True
            Case TokKind.Ident
                Return Not IsKw(t) OrElse t.Upper = "END" OrElse t.Upper = "NULL"
        End Select
        Return False
    End Function

    Private Function Item(ByVal s As Integer, ByVal f As Integer, ByVal top As Boolean, ByVal keys As List(Of String)) As String
        Dim aliasName As String = Nothing
        Dim es As Integer = s, ef As Integer = f
        If f - s >= 3 AndAlso (Tk(s).Kind = TokKind.Str OrElse Tk(s).Kind = TokKind.QIdent OrElse (Tk(s).Kind = TokKind.Ident AndAlso Not IsKw(Tk(s)))) AndAlso Tk(s + 1).IsOp("=") Then
            aliasName = Tk(s).Text : es = s + 2
        ElseIf f - s >= 2 Then
            Dim last As Token = Tk(f - 1), prev As Token = Tk(f - 2)
            Dim lastOk As Boolean = last.Kind = TokKind.Str OrElse last.Kind = TokKind.QIdent OrElse (last.Kind = TokKind.Ident AndAlso Not IsKw(last))
            If lastOk AndAlso prev.IsWord("AS") Then
                aliasName = last.Text : ef = f - 2
            ElseIf lastOk AndAlso IsExprEnd(prev) Then
                aliasName = last.Text : ef = f - 1
            End If
        End If
        If keys IsNot Nothing Then
            Dim key As New StringBuilder
            For k As Integer = es To ef - 1
                key.Append(Tk(k).Text.ToUpperInvariant())
            Next
            keys.Add(key.ToString())
        End If
        Dim sql As String = If(ef - es = 1 AndAlso Tk(es).Kind = TokKind.Var, Bnd.BindVarTyped(Tk(es).Text), Range(es, ef, False).Trim())
        If aliasName IsNot Nothing Then
            If top AndAlso Not OutNames.ContainsKey(aliasName.ToLowerInvariant()) Then OutNames(aliasName.ToLowerInvariant()) = aliasName
            Return sql & " AS " & Q(aliasName)
        End If
        ' plain column: a, t.a, [t].[a]
        Dim simple As Boolean = (ef - es) Mod 2 = 1
        For k As Integer = es To ef - 1
            Dim isName As Boolean = Tk(k).Kind = TokKind.QIdent OrElse (Tk(k).Kind = TokKind.Ident AndAlso Not IsKw(Tk(k)))
            If (k - es) Mod 2 = 0 AndAlso Not isName Then simple = False
            If (k - es) Mod 2 = 1 AndAlso Tk(k).Kind <> TokKind.Dot Then simple = False
        Next
        If simple Then
            If top Then
                Dim nm As String = Tk(ef - 1).Text
                If Not OutNames.ContainsKey(nm.ToLowerInvariant()) Then OutNames(nm.ToLowerInvariant()) = nm
            End If
            Return sql
        End If
        If Tk(ef - 1).IsOp("*") Then Return sql
        If Not top Then Return sql
        nc += 1
        OutNames("__nc" & nc) = ""
        Return sql & " AS ""__nc" & nc & """"
    End Function

    ' ---- names ----

    Private Function Name(ByVal i As Integer, ByVal b As Integer, ByVal sb As StringBuilder) As Integer
        Dim parts As New List(Of String)
        Dim quoted As Boolean = Tk(i).Kind = TokKind.QIdent
        Do
            If Tk(i).Kind = TokKind.Ident OrElse Tk(i).Kind = TokKind.QIdent Then
                parts.Add(Tk(i).Text) : i += 1
            ElseIf Tk(i).IsOp("*") Then
                parts.Add("*") : i += 1 : Exit Do
            Else
                parts.Add("")
            End If
            If Tk(i).Kind <> TokKind.Dot Then Exit Do
            i += 1
        Loop
        If Tk(i).Kind = TokKind.LParen Then
            Return Func(parts, quoted, i, sb)
        End If
        If unqualify AndAlso orderKeys IsNot Nothing AndAlso orderKeys.Contains(String.Join(".", parts).ToUpperInvariant()) Then
            sb.Append(" ").Append(orderKeys.IndexOf(String.Join(".", parts).ToUpperInvariant()) + 1)
            Return i
        End If
        If unqualify AndAlso parts.Count > 1 Then parts = New List(Of String) From {parts(parts.Count - 1)}
        sb.Append(" ").Append(ObjName(parts))
        Return i
    End Function

    Public Function ObjName(ByVal parts As List(Of String)) As String
        Dim p As New List(Of String)(parts)
        Dim schema As String = Nothing
        Dim low As String = p(0).ToLowerInvariant()
        If p.Count >= 3 AndAlso (p(1) = "" OrElse p(1).ToLowerInvariant() = "dbo") AndAlso low <> "dbo" Then
            ' database.dbo.object[.column]
            p.RemoveAt(1)
            Dim db As String = p(0).ToLowerInvariant()
            p.RemoveAt(0)
            If p(0).ToLowerInvariant().StartsWith("sys") AndAlso (db = "master" OrElse IsSysView(p(0))) Then
                schema = "tsql"
            ElseIf db <> "tempdb" AndAlso (Cat Is Nothing OrElse db <> Cat.CurrentSchema()) Then
                schema = db
            End If
        ElseIf p.Count >= 2 AndAlso (low = "dbo" OrElse low = "") Then
            p.RemoveAt(0)
        ElseIf p.Count >= 2 AndAlso (low = "sys" OrElse low = "information_schema") Then
            p.RemoveAt(0)
            p(0) = If(low = "sys", "sys_", "is_") & p(0)
            schema = "tsql"
        End If
        Dim sb As New StringBuilder
        If schema IsNot Nothing Then sb.Append(Q(schema)).Append(".")
        For k As Integer = 0 To p.Count - 1
            If k > 0 Then sb.Append(".")
            sb.Append(If(p(k) = "*", "*", Q(p(k))))
        Next
        Return sb.ToString()
    End Function

    Private Shared Function IsSysView(ByVal n As String) As Boolean
        Dim l As String = n.ToLowerInvariant()
        Return l = "sysobjects" OrElse l = "syscolumns" OrElse l = "sysdatabases"
    End Function

    ' ---- functions ----

    Private Function Args(ByVal a As Integer, ByVal b As Integer) As List(Of String)
        Dim res As New List(Of String)
        For Each r In SplitArgs(a, b)
            res.Add(Range(r(0), r(1), False).Trim())
        Next
        Return res
    End Function

    Private Function Func(ByVal parts As List(Of String), ByVal quoted As Boolean, ByVal lp As Integer, ByVal sb As StringBuilder) As Integer
        Dim rp As Integer = Match(lp)
        Dim nm As String = parts(parts.Count - 1)
        If parts.Count > 1 OrElse quoted Then
            ' user-defined function
            sb.Append(" ").Append(ObjName(parts)).Append("(").Append(String.Join(", ", Args(lp + 1, rp))).Append(")")
            Return rp + 1
        End If
        Dim u As String = nm.ToUpperInvariant()
        Dim a As List(Of String)
        Select Case u
            Case "CAST", "TRY_CAST"
                Dim asAt As Integer = -1, depth As Integer = 0
                For j As Integer = lp + 1 To rp - 1
                    If Tk(j).Kind = TokKind.LParen Then depth += 1
                    If Tk(j).Kind = TokKind.RParen Then depth -= 1
                    If depth = 0 AndAlso Tk(j).IsWord("AS") Then asAt = j
                Next
                If asAt < 0 Then Throw New TsqlError(102, "Incorrect syntax near 'CAST'.")
                sb.Append(" ").Append(CastTo(Range(lp + 1, asAt, False).Trim(), TypeAt(asAt + 1, rp), Nothing))
            Case "CONVERT", "TRY_CONVERT"
                Dim r = SplitArgs(lp + 1, rp)
                Dim ty As SqlType = TypeAt(r(0)(0), r(0)(1))
                Dim style As String = If(r.Count > 2, Range(r(2)(0), r(2)(1), False).Trim(), Nothing)
                sb.Append(" ").Append(CastTo(Range(r(1)(0), r(1)(1), False).Trim(), ty, style))
            Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME", "DATEDIFF_BIG"
                Dim r = SplitArgs(lp + 1, rp)
                Dim part As String = Tk(r(0)(0)).Text.ToLowerInvariant()
                a = New List(Of String) From {"'" & part & "'"}
                For k As Integer = 1 To r.Count - 1
                    a.Add(Range(r(k)(0), r(k)(1), False).Trim())
                Next
                sb.Append(" tsql.").Append(If(u = "DATEDIFF_BIG", "datediff", u.ToLowerInvariant())).Append("(").Append(String.Join(", ", a)).Append(")")
            Case "COUNT", "COUNT_BIG"
                Dim inner As String = Range(lp + 1, rp, False).Trim()
                If Tk(rp + 1).IsWord("OVER") Then
                    sb.Append(" count(").Append(inner).Append(")")
                Else
                    sb.Append(" CAST(count(").Append(inner).Append(If(u = "COUNT", ") AS int4)", ") AS int8)"))
                End If
            Case "IIF"
                a = Args(lp + 1, rp)
                sb.Append(" (CASE WHEN ").Append(a(0)).Append(" THEN ").Append(a(1)).Append(" ELSE ").Append(a(2)).Append(" END)")
            Case "CHAR", "NCHAR"
                sb.Append(" chr(").Append(Range(lp + 1, rp, False)).Append(")")
            Case "NEWID"
                sb.Append(" gen_random_uuid()")
            Case "SCOPE_IDENTITY"
                ' SCOPE_IDENTITY() is bound exactly as @@IDENTITY, while SQL Server's
                ' SCOPE_IDENTITY ignores identity values generated by triggers or other scopes.
                sb.Append(" ").Append(Bnd.BindSys("@@IDENTITY"))
            Case "ERROR_MESSAGE", "ERROR_NUMBER", "ERROR_SEVERITY", "ERROR_STATE", "ERROR_LINE", "ERROR_PROCEDURE"
                sb.Append(" ").Append(Bnd.BindSys(u))
            Case "LOG"
                sb.Append(" ln(").Append(Range(lp + 1, rp, False)).Append(")")
            Case "LOG10"
                sb.Append(" log(").Append(Range(lp + 1, rp, False)).Append(")")
            Case "RAND"
                ' Any argument to RAND is ignored and the call becomes random(), so RAND(seed)
                ' does not give the repeatable sequence that SQL Server produces for a given seed.
                sb.Append(" random()")
            Case "ATN2"
                sb.Append(" atan2(").Append(String.Join(", ", Args(lp + 1, rp))).Append(")")
            Case "SYSDATETIME", "CURRENT_TIMESTAMP", "GETDATE"
                sb.Append(" tsql.getdate()")
            Case "UNICODE"
                sb.Append(" ascii(").Append(Range(lp + 1, rp, False)).Append(")")
            Case Else
                sb.Append(" ").Append(nm.ToLowerInvariant()).Append("(").Append(String.Join(", ", Args(lp + 1, rp))).Append(")")
        End Select
        Return rp + 1
    End Function

    Private Function TypeAt(ByVal a As Integer, ByVal b As Integer) As SqlType
        Return ParseTypeTokens(Tk.GetRange(a, b - a))
    End Function

    Public Shared Function ParseTypeTokens(ByVal toks As List(Of Token)) As SqlType
        Dim ty As New SqlType
        Dim i As Integer = 0
        If toks.Count > 1 AndAlso toks(1).Kind = TokKind.Dot Then i = 2
        ty.Name = toks(i).Upper
        If ty.Name = "INTEGER" Then ty.Name = "INT"
        If ty.Name = "DEC" Then ty.Name = "DECIMAL"
        Dim nums As New List(Of Integer)
        Dim isMax As Boolean = False
        For k As Integer = i + 1 To toks.Count - 1
            If toks(k).Kind = TokKind.Num Then nums.Add(CInt(toks(k).Text))
            If toks(k).IsWord("MAX") Then isMax = True
        Next
        If isMax Then
            ty.Len = -2
        ElseIf ty.Name = "DECIMAL" OrElse ty.Name = "NUMERIC" Then
            ty.Prec = If(nums.Count > 0, nums(0), 18)
            ty.Scale = If(nums.Count > 1, nums(1), 0)
        ElseIf nums.Count > 0 Then
            ty.Len = nums(0)
        End If
        Return ty
    End Function

    Public Shared Function CastTo(ByVal x As String, ByVal ty As SqlType, ByVal style As String) As String
        Select Case ty.Name
            Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT", "SYSNAME", "XML"
                Dim inner As String = "tsql.tostr(" & x & If(style IsNot Nothing, ", " & style, "") & ")"
                Dim l As Integer = ty.Len
                If ty.Name = "SYSNAME" Then l = 128
                If ty.Name = "TEXT" OrElse ty.Name = "NTEXT" OrElse ty.Name = "XML" OrElse l = -2 Then Return inner
                If l < 0 Then l = 30
                If ty.Name = "CHAR" OrElse ty.Name = "NCHAR" Then Return "rpad(" & inner & ", " & l & ")"
                Return "left(" & inner & ", " & l & ")"
            Case "DATETIME", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET"
                Return "tsql.todatetime(" & x & If(style IsNot Nothing, ", " & style, "") & ")"
            Case "DATE"
                Return "tsql.todatetime(" & x & If(style IsNot Nothing, ", " & style, "") & ")::date"
            Case "TIME"
                Return "tsql.todatetime(" & x & If(style IsNot Nothing, ", " & style, "") & ")::time"
            Case "BIT"
                Return "CAST(" & x & " AS boolean)"
            Case Else
                Return "CAST(" & x & " AS " & PgType(ty) & ")"
        End Select
    End Function

    ' PostgreSQL type for a T-SQL type (columns and casts)
    Public Shared Function PgType(ByVal ty As SqlType) As String
        Select Case ty.Name
            Case "INT" : Return "int4"
            Case "SMALLINT" : Return "int2"
            Case "TINYINT" : Return "tsql.tinyint"
            Case "BIGINT" : Return "int8"
            Case "BIT" : Return "boolean"
            Case "DECIMAL", "NUMERIC" : Return "numeric(" & ty.Prec & "," & Math.Max(ty.Scale, 0) & ")"
            Case "MONEY" : Return "numeric(19,4)"
            Case "SMALLMONEY" : Return "numeric(10,4)"
            Case "FLOAT" : Return If(ty.Prec > 0 AndAlso ty.Prec <= 24, "float4", "float8")
            Case "REAL" : Return "float4"
            Case "DATETIME" : Return "timestamp(3)"
            Case "SMALLDATETIME" : Return "timestamp(0)"
            Case "DATETIME2" : Return "timestamp(" & If(ty.Prec >= 0, Math.Min(ty.Prec, 6), 6) & ")"
            Case "DATETIMEOFFSET" : Return "timestamptz"
            Case "DATE" : Return "date"
            Case "TIME" : Return "time"
            Case "CHAR", "NCHAR", "VARCHAR", "NVARCHAR"
                If ty.Len = -2 Then Return "text"
                Return "varchar(" & If(ty.Len > 0, ty.Len, 1) & ")"
            Case "SYSNAME" : Return "varchar(128)"
            Case "TEXT", "NTEXT", "XML", "SQL_VARIANT" : Return "text"
            Case "BINARY", "VARBINARY", "IMAGE", "TIMESTAMP", "ROWVERSION" : Return "bytea"
            Case "UNIQUEIDENTIFIER" : Return "uuid"
        End Select
        Throw New TsqlError(2715, "Column, parameter, or variable: Cannot find data type " & ty.Name & ".")
    End Function

    ' ---- INSERT / UPDATE / DELETE ----

    Private Function ReadNameParts(ByRef i As Integer) As List(Of String)
        Dim parts As New List(Of String)
        Do
            If Tk(i).Kind = TokKind.Ident OrElse Tk(i).Kind = TokKind.QIdent Then
                parts.Add(Tk(i).Text) : i += 1
            ElseIf Tk(i).Kind = TokKind.Var Then
                parts.Add(Tk(i).Text) : i += 1
            Else
                parts.Add("")
            End If
            If Tk(i).Kind <> TokKind.Dot Then Exit Do
            i += 1
        Loop
        Return parts
    End Function

    Private Function TableRef(ByVal parts As List(Of String)) As String
        If parts.Count = 1 AndAlso parts(0).StartsWith("@") Then Return Bnd.BindVar(parts(0))
        Return ObjName(parts)
    End Function

    Private Function Insert() As String
        Dim i As Integer = 1
        If Tk(i).IsWord("INTO") Then i += 1
        Dim tbl As String = TableRef(ReadNameParts(i))
        If Tk(i).IsWord("WITH") AndAlso Tk(i + 1).Kind = TokKind.LParen Then i = Match(i + 1) + 1
        Dim cols As List(Of String) = Nothing
        If Tk(i).Kind = TokKind.LParen AndAlso Not Tk(i + 1).IsWord("SELECT") Then
            Dim k As Integer = Match(i)
            cols = New List(Of String)
            For j As Integer = i + 1 To k - 1
                If Tk(j).Kind = TokKind.Ident OrElse Tk(j).Kind = TokKind.QIdent Then
                    If Tk(j + 1).Kind <> TokKind.Dot Then cols.Add(Tk(j).Text.ToLowerInvariant())
                End If
            Next
            i = k + 1
        End If
        ' INSERT ... EXEC raises error 156 here, although SQL Server accepts it and inserts the
        ' result set of the procedure.
        If Tk(i).IsWord("EXEC") OrElse Tk(i).IsWord("EXECUTE") Then Throw New TsqlError(156, "INSERT ... EXEC is not supported by this server.")
        Dim info As TableInfo = Cat.GetTableInfo(tbl)
        If info IsNot Nothing Then
            IdentityCol = info.IdentityCol
            If cols Is Nothing AndAlso Not Tk(i).IsWord("DEFAULT") Then
                cols = New List(Of String)
                For Each c In info.Cols
                    If c <> info.IdentityCol Then cols.Add(c)
                Next
            End If
            If cols IsNot Nothing AndAlso IdentityCol IsNot Nothing AndAlso cols.Contains(IdentityCol) Then ExplicitIdentity = True
        End If
        InsertTable = tbl
        Dim sb As New StringBuilder("INSERT INTO " & tbl)
        If cols IsNot Nothing Then
            sb.Append(" (")
            For k As Integer = 0 To cols.Count - 1
                sb.Append(If(k > 0, ", ", "")).Append(Q(cols(k)))
            Next
            sb.Append(")")
        End If
        sb.Append(Range(i, N, False))
        If IdentityCol IsNot Nothing Then sb.Append(" RETURNING ").Append(Q(IdentityCol))
        Return sb.ToString()
    End Function

    Private Function Update() As String
        Dim i As Integer = 1
        ' The TOP (n) of UPDATE is stepped over, so every matching row is updated, whereas SQL
        ' Server updates at most n rows.
        If Tk(i).IsWord("TOP") Then i = Match(i + 1) + 1
        Dim targetParts As List(Of String) = ReadNameParts(i)
        Dim tbl As String = TableRef(targetParts)
        If Tk(i).IsWord("WITH") AndAlso Tk(i + 1).Kind = TokKind.LParen Then i = Match(i + 1) + 1
        If Not Tk(i).IsWord("SET") Then Throw New TsqlError(102, "Incorrect syntax near '" & Tk(i).Text & "'.")
        i += 1
        Dim e As Integer = i, depth As Integer = 0
        While e < N
            If depth = 0 AndAlso (Tk(e).IsWord("FROM") OrElse Tk(e).IsWord("WHERE") OrElse Tk(e).IsWord("OPTION")) Then Exit While
            If Tk(e).Kind = TokKind.LParen Then depth += 1
            If Tk(e).Kind = TokKind.RParen Then depth -= 1
            e += 1
        End While
        Dim sets As New List(Of String)
        For Each r In SplitArgs(i, e)
            Dim eq As Integer = r(0)
            While eq < r(1) AndAlso Not (Tk(eq).Kind = TokKind.Op AndAlso Tk(eq).Text.EndsWith("=") AndAlso Tk(eq).Text <> ">=" AndAlso Tk(eq).Text <> "<=" AndAlso Tk(eq).Text <> "!=")
                eq += 1
            End While
            If eq >= r(1) OrElse Tk(r(0)).Kind = TokKind.Var Then Throw New TsqlError(102, "Incorrect syntax in UPDATE ... SET.")
            Dim col As String = Q(Tk(eq - 1).Text)
            Dim rhs As String = Range(eq + 1, r(1), False).Trim()
            If Tk(eq).Text.Length = 2 Then
                rhs = col & " " & Tk(eq).Text.Substring(0, 1) & " (" & rhs & ")"
            End If
            sets.Add(col & " = " & rhs)
        Next
        Dim rest As String = Range(e, N, False)
        If Tk(e).IsWord("FROM") Then Return UpdateFrom(targetParts, String.Join(", ", sets), e)
        Return "UPDATE " & tbl & " SET " & String.Join(", ", sets) & rest
    End Function

    ' UPDATE a SET ... FROM t a JOIN u b ON c WHERE w  =>  UPDATE t AS a SET ... FROM u b WHERE c AND (w)
    Private Function UpdateFrom(ByVal target As List(Of String), ByVal sets As String, ByVal fromAt As Integer) As String
        Dim tgt As String = target(target.Count - 1).ToLowerInvariant()
        Dim i As Integer = fromAt + 1
        ' first table reference of FROM
        Dim parts As List(Of String) = ReadNameParts(i)
        Dim firstName As String = ObjName(parts)
        Dim firstAlias As String = Nothing
        If Tk(i).IsWord("AS") Then i += 1
        If (Tk(i).Kind = TokKind.Ident AndAlso Not IsKw(Tk(i))) OrElse Tk(i).Kind = TokKind.QIdent Then
            firstAlias = Tk(i).Text : i += 1
        End If
        Dim matchesFirst As Boolean = (firstAlias IsNot Nothing AndAlso firstAlias.ToLowerInvariant() = tgt) OrElse parts(parts.Count - 1).ToLowerInvariant() = tgt
        If Not matchesFirst Then
            Return "UPDATE " & ObjName(target) & " SET " & sets & Range(fromAt, N, False)
        End If
        Dim head As String = "UPDATE " & firstName & If(firstAlias IsNot Nothing, " AS " & Q(firstAlias), "") & " SET " & sets
        ' find WHERE at depth 0
        Dim w As Integer = i, depth As Integer = 0
        While w < N
            If depth = 0 AndAlso Tk(w).IsWord("WHERE") Then Exit While
            If Tk(w).Kind = TokKind.LParen Then depth += 1
            If Tk(w).Kind = TokKind.RParen Then depth -= 1
            w += 1
        End While
        Dim whereSql As String = If(w < N, Range(w + 1, N, False).Trim(), Nothing)
        If Tk(i).Kind = TokKind.Comma Then
            Return head & " FROM" & Range(i + 1, w, False) & If(whereSql IsNot Nothing, " WHERE " & whereSql, "")
        End If
        ' [INNER] JOIN x ON cond [JOIN y ON cond2 ...]  -> FROM x [JOIN y ON cond2] WHERE cond
        Dim j As Integer = i
        If Tk(j).IsWord("INNER") Then j += 1
        If j >= w Then Return head & If(whereSql IsNot Nothing, " WHERE " & whereSql, "")
        ' Only an INNER or plain JOIN directly after the target table is rewritten; LEFT, RIGHT,
        ' CROSS or FULL joins here raise error 102, although SQL Server accepts any join in UPDATE
        ' ... FROM.
        If Not Tk(j).IsWord("JOIN") Then Throw New TsqlError(102, "UPDATE ... FROM with this kind of join is not supported by this server.")
        j += 1
        Dim onAt As Integer = j
        depth = 0
        While onAt < w AndAlso Not (depth = 0 AndAlso Tk(onAt).IsWord("ON"))
            If Tk(onAt).Kind = TokKind.LParen Then depth += 1
            If Tk(onAt).Kind = TokKind.RParen Then depth -= 1
            onAt += 1
        End While
        Dim condEnd As Integer = onAt + 1
        depth = 0
        While condEnd < w AndAlso Not (depth = 0 AndAlso (Tk(condEnd).IsWord("JOIN") OrElse Tk(condEnd).IsWord("INNER") OrElse Tk(condEnd).IsWord("LEFT") OrElse Tk(condEnd).IsWord("RIGHT") OrElse Tk(condEnd).IsWord("CROSS")))
            If Tk(condEnd).Kind = TokKind.LParen Then depth += 1
            If Tk(condEnd).Kind = TokKind.RParen Then depth -= 1
            condEnd += 1
        End While
        Dim cond As String = Range(onAt + 1, condEnd, False).Trim()
        Return head & " FROM" & Range(j, onAt, False) & Range(condEnd, w, False) & " WHERE (" & cond & ")" & If(whereSql IsNot Nothing, " AND (" & whereSql & ")", "")
    End Function

    Private Function Delete() As String
        Dim i As Integer = 1
        ' The TOP (n) of DELETE is stepped over, so every matching row is deleted, unlike SQL
        ' Server, which deletes at most n rows.
        If Tk(i).IsWord("TOP") Then i = Match(i + 1) + 1
        If Tk(i).IsWord("FROM") Then i += 1
        Dim target As List(Of String) = ReadNameParts(i)
        If Tk(i).IsWord("FROM") Then
            ' DELETE a FROM t a JOIN ... : keep the rows of the target that the join finds
            Dim al As String = Q(target(target.Count - 1))
            Dim j As Integer = i + 1
            Dim parts As List(Of String) = ReadNameParts(j)
            Dim tblName As String = ObjName(parts)
            Return "DELETE FROM " & tblName & " WHERE ctid IN (SELECT " & al & ".ctid" & Range(i, N, False) & ")"
        End If
        Return "DELETE FROM " & TableRef(target) & Range(i, N, False)
    End Function

End Class
