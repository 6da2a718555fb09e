' Stand-in for Microsoft SQL Server: DDL and server statements (CREATE/ALTER/DROP TABLE, VIEW, INDEX,
' PROCEDURE, FUNCTION, CREATE DATABASE, BACKUP DATABASE, DBCC) carried out on PostgreSQL.

Partial Public Class Session

    Private Shared ReadOnly ColWords As New HashSet(Of String)(New String() {"CONSTRAINT", "NOT", "NULL", "PRIMARY", "UNIQUE", "REFERENCES", "FOREIGN", "CHECK", "IDENTITY", "COLLATE", "DEFAULT", "ROWGUIDCOL", "SPARSE", "WITH", "ON"})

    Private Function Q(ByVal n As String) As String
        Return Translator.Q(n)
    End Function

    Private Function MkTr(ByVal toks As List(Of Token)) As Translator
        Return New Translator(toks, New Binder(Me, Nothing), Me)
    End Function

    Private Function Names(ByVal toks As List(Of Token), ByRef i As Integer) As List(Of String)
        Dim parts As New List(Of String)
        Do
            If i < toks.Count AndAlso (toks(i).Kind = TokKind.Ident OrElse toks(i).Kind = TokKind.QIdent) Then
                parts.Add(toks(i).Text) : i += 1
            Else
                parts.Add("")
            End If
            If i >= toks.Count OrElse toks(i).Kind <> TokKind.Dot Then Exit Do
            i += 1
        Loop
        Return parts
    End Function

    Private Function ParenEnd(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
        Dim depth As Integer = 0
        For j As Integer = i To toks.Count - 1
            If toks(j).Kind = TokKind.LParen Then depth += 1
            If toks(j).Kind = TokKind.RParen Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Throw New TsqlError(102, "Incorrect syntax: missing ')'.")
    End Function

    Private Function ColList(ByVal toks As List(Of Token), ByVal lp As Integer, ByVal rp As Integer) As String
        Dim cols As New List(Of String)
        For j As Integer = lp + 1 To rp - 1
            ' ASC and DESC are dropped from every column list, so each index and key here is built
            ' ascending whatever order the statement gave.
            If (toks(j).Kind = TokKind.Ident AndAlso Not toks(j).IsWord("ASC") AndAlso Not toks(j).IsWord("DESC")) OrElse toks(j).Kind = TokKind.QIdent Then cols.Add(Q(toks(j).Text))
        Next
        Return String.Join(", ", cols)
    End Function

    Private Sub RunDdl(ByVal s As Stmt, ByVal f As Frame)
        Select Case s.Kind
            Case "CREATETABLE"
                Dim lp As Integer = s.Toks.FindIndex(Function(t) t.Kind = TokKind.LParen)
                Dim i As Integer = 2
                Dim parts As List(Of String) = Names(s.Toks, i)
                Dim simple As String = parts(parts.Count - 1)
                Dim inner As List(Of Token) = s.Toks.GetRange(lp + 1, s.Toks.Count - lp - 2)
                CreateTable(simple, inner, simple.StartsWith("#"), MkTr(New List(Of Token)).ObjName(parts))
            Case "ALTERTABLE"
                AlterTable(s.Toks)
            Case "CREATEINDEX"
                Dim ix As Integer = s.Toks.FindIndex(Function(t) t.IsWord("INDEX"))
                Dim unique As Boolean = s.Toks.Take(ix).Any(Function(t) t.IsWord("UNIQUE"))
                Dim nm As String = s.Toks(ix + 1).Text
                Dim i As Integer = ix + 3
                Dim parts As List(Of String) = Names(s.Toks, i)
                Dim rp As Integer = ParenEnd(s.Toks, i)
                ' The index is named from its table and the given name, as PostgreSQL index names
                ' must be unique in a schema while SQL Server's need only be unique in their
                ' table.
                Dim sql As String = "CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & Q(parts(parts.Count - 1) & "_" & nm) & " ON " & MkTr(New List(Of Token)).ObjName(parts) & " (" & ColList(s.Toks, i, rp) & ")"
                If rp + 1 < s.Toks.Count AndAlso s.Toks(rp + 1).IsWord("INCLUDE") Then sql &= " INCLUDE (" & ColList(s.Toks, rp + 2, ParenEnd(s.Toks, rp + 2)) & ")"
                DdlExec(sql)
            Case "DROP"
                Drop(s.Toks)
            Case "TRUNCATE"
                Dim i As Integer = 2
                DdlExec("TRUNCATE TABLE " & MkTr(New List(Of Token)).ObjName(Names(s.Toks, i)) & " RESTART IDENTITY")
            Case "CREATEVIEW", "ALTERVIEW", "CREATEORALTERVIEW"
                CreateView(s)
            Case "CREATEPROCEDURE", "ALTERPROCEDURE", "CREATEORALTERPROCEDURE"
                Dim def As RoutineDef = Parser.ParseRoutine(s.Text)
                SaveRoutine(def, "P", s.Kind)
            Case "CREATEFUNCTION", "ALTERFUNCTION", "CREATEORALTERFUNCTION"
                Dim def As RoutineDef = Parser.ParseRoutine(s.Text)
                If s.Kind = "CREATEFUNCTION" AndAlso Scalar("SELECT 1 FROM tsql.procs WHERE schema_name = $1 AND lname = $2", Schema, def.Name.ToLowerInvariant()) IsNot Nothing Then
                    Throw New TsqlError(2714, "There is already an object named '" & def.Name & "' in the database.")
                End If
                DdlExec("CREATE OR REPLACE FUNCTION " & Q(Schema) & "." & Q(def.Name) & Plpgsql(def))
                SaveRoutine(def, "FN", "CREATEORALTER")
            Case "CREATEDATABASE"
                Dim nm As String = s.Toks(2).Text
                If Scalar("SELECT 1 FROM tsql.sysdatabases WHERE lower(name) = lower($1)", nm) IsNot Nothing Then
                    Throw New TsqlError(1801, "Database '" & nm & "' already exists. Choose a different database name.")
                End If
                ' CREATE DATABASE only makes a schema inside the one PostgreSQL database and a row
                ' in tsql.sysdatabases. No files are made and options after the name are not read,
                ' unlike SQL Server.
                Guarded(Function()
                            Raw("CREATE SCHEMA IF NOT EXISTS " & Q(nm))
                            Raw("INSERT INTO tsql.sysdatabases (name) VALUES ($1)", nm)
                            Return 0
                        End Function)
            Case "BACKUP"
                Backup(s.Toks, f)
            Case "DBCC"
                ' DBCC SHRINKDATABASE only checks that the named or numbered database exists and
                ' shrinks nothing. Any other DBCC command is accepted and does nothing, where SQL
                ' Server would carry it out.
                If s.Toks.Count >= 4 AndAlso s.Toks(1).IsWord("SHRINKDATABASE") Then
                    Dim nm As String = s.Toks(3).Text
                    If s.Toks(3).Kind = TokKind.Num Then nm = CStr(Scalar("SELECT name FROM tsql.sysdatabases WHERE dbid = $1", CInt(nm)))
                    If Scalar("SELECT 1 FROM tsql.sysdatabases WHERE lower(name) = lower($1)", nm) Is Nothing Then
                        Throw New TsqlError(911, "Database '" & nm & "' does not exist. Make sure that the name is entered correctly.")
                    End If
                End If
            Case Else
                Throw New TsqlError(156, "This kind of statement is not supported by this server (" & s.Kind & ").")
        End Select
        Catalog.Invalidate()
        Done(f, 0, 0, False)
    End Sub

    Private Sub DdlExec(ByVal sql As String)
        Guarded(Function()
                    Raw(sql)
                    Return 0
                End Function)
    End Sub

    ' ---- tables ----

    Public Sub CreateTable(ByVal simple As String, ByVal inner As List(Of Token), ByVal isTemp As Boolean, Optional ByVal sqlName As String = Nothing)
        If sqlName Is Nothing Then sqlName = Q(simple)
        Dim pre As New StringBuilder, post As New StringBuilder
        Dim defs As New List(Of String)
        Dim schemaPrefix As String = If(sqlName.Contains("""."""), sqlName.Substring(0, sqlName.LastIndexOf(""".""") + 2), "")
        Dim defaults As New List(Of String())
        For Each el In SplitTop(inner)
            If el.Count = 0 Then Continue For
            Dim w As String = el(0).Upper
            If el(0).Kind = TokKind.Ident AndAlso (w = "CONSTRAINT" OrElse w = "PRIMARY" OrElse w = "UNIQUE" OrElse w = "FOREIGN" OrElse w = "CHECK") Then
                defs.Add(TableConstraint(el))
            ElseIf el(0).Kind = TokKind.Ident AndAlso w = "INDEX" Then
                Dim lp As Integer = el.FindIndex(Function(t) t.Kind = TokKind.LParen)
                post.Append("; CREATE INDEX " & Q(simple & "_" & el(1).Text) & " ON " & sqlName & " (" & ColList(el, lp, ParenEnd(el, lp)) & ")")
            Else
                defs.Add(ColumnDef(simple, sqlName, schemaPrefix, el, isTemp, pre, post, defaults))
                If Not isTemp Then Catalog.RegisterName(Pg, el(0).Text, simple)
            End If
        Next
        If Not isTemp Then Catalog.RegisterName(Pg, simple)
        Dim sql As String = pre.ToString() & "CREATE " & If(isTemp, "TEMP ", "") & "TABLE " & sqlName & " (" & String.Join(", ", defs) & ")" & post.ToString()
        Guarded(Function()
                    Raw(sql)
                    For Each d In defaults
                        Raw("INSERT INTO tsql.defaults VALUES ($1, $2, $3, $4) ON CONFLICT (schema_name, lname) DO UPDATE SET tbl = EXCLUDED.tbl, col = EXCLUDED.col", Schema, d(0), sqlName, d(1))
                    Next
                    Return 0
                End Function)
    End Sub

    Private Function ColumnDef(ByVal simple As String, ByVal sqlName As String, ByVal schemaPrefix As String, ByVal el As List(Of Token), ByVal isTemp As Boolean, ByVal pre As StringBuilder, ByVal post As StringBuilder, ByVal defaults As List(Of String())) As String
        Dim name As String = el(0).Text
        If el.Count < 2 Then Throw New TsqlError(173, "The definition for column '" & name & "' must include a data type.")
        ' A computed column (name AS expression) raises an error here, while SQL Server accepts
        ' it.
        If el(1).IsWord("AS") Then Throw New TsqlError(156, "Computed columns are not supported by this server ('" & name & "').")
        Dim i As Integer = 1
        If i + 1 < el.Count AndAlso el(i + 1).Kind = TokKind.Dot Then i += 2
        Dim typeEnd As Integer = i + 1
        If typeEnd < el.Count AndAlso el(typeEnd).Kind = TokKind.LParen Then typeEnd = ParenEnd(el, typeEnd) + 1
        Dim ty As SqlType = Translator.ParseTypeTokens(el.GetRange(i, typeEnd - i))
        Dim sb As New StringBuilder(Q(name) & " " & Translator.PgType(ty))
        ' Every string column gets the tsql.ci collation and the column's own COLLATE clause is
        ' skipped below, whereas SQL Server would use the collation it names.
        If ty.IsString Then sb.Append(" COLLATE tsql.ci")
        Dim cons As New StringBuilder
        Dim cname As String = Nothing
        Dim j As Integer = typeEnd
        While j < el.Count
            Dim t As Token = el(j)
            Select Case If(t.Kind = TokKind.Ident, t.Upper, "")
                Case "IDENTITY"
                    Dim seed As String = "1", inc As String = "1"
                    j += 1
                    If j < el.Count AndAlso el(j).Kind = TokKind.LParen Then
                        Dim rp As Integer = ParenEnd(el, j)
                        Dim a As List(Of List(Of Token)) = SplitTop(el.GetRange(j + 1, rp - j - 1))
                        seed = String.Join("", a(0).Select(Function(x) x.Text))
                        If a.Count > 1 Then inc = String.Join("", a(1).Select(Function(x) x.Text))
                        j = rp + 1
                    End If
                    Dim seq As String = schemaPrefix & Q(simple & "_" & name & "_seq")
                    pre.Append("CREATE " & If(isTemp, "TEMP ", "") & "SEQUENCE " & seq & " START WITH " & seed & " INCREMENT BY " & inc & " MINVALUE -9223372036854775807; ")
                    sb.Append(" NOT NULL DEFAULT nextval('" & seq.Replace("'", "''") & "')")
                    post.Append("; ALTER SEQUENCE " & seq & " OWNED BY " & sqlName & "." & Q(name))
                    Continue While
                Case "NOT"
                    sb.Append(" NOT NULL") : j += 2
                Case "NULL"
                    j += 1
                Case "CONSTRAINT"
                    cname = el(j + 1).Text : j += 2
                Case "DEFAULT"
                    j += 1
                    Dim st As Integer = j, depth As Integer = 0
                    While j < el.Count AndAlso Not (depth = 0 AndAlso el(j).Kind = TokKind.Ident AndAlso ColWords.Contains(el(j).Upper))
                        If el(j).Kind = TokKind.LParen Then depth += 1
                        If el(j).Kind = TokKind.RParen Then depth -= 1
                        j += 1
                    End While
                    sb.Append(" DEFAULT (" & MkTr(el.GetRange(st, j - st)).Expr() & ")")
                    If cname IsNot Nothing Then defaults.Add(New String() {cname.ToLowerInvariant(), name.ToLowerInvariant()})
                    cname = Nothing
                Case "PRIMARY", "UNIQUE"
                    cons.Append(If(cname IsNot Nothing, " CONSTRAINT " & Q(cname), "") & If(t.Upper = "PRIMARY", " PRIMARY KEY", " UNIQUE"))
                    cname = Nothing
                    j += If(t.Upper = "PRIMARY", 2, 1)
                    ' CLUSTERED and NONCLUSTERED are read past and have no effect.
                    While j < el.Count AndAlso (el(j).IsWord("CLUSTERED") OrElse el(j).IsWord("NONCLUSTERED") OrElse el(j).IsWord("ASC") OrElse el(j).IsWord("DESC"))
                        j += 1
                    End While
                Case "FOREIGN"
                    j += 2
                Case "REFERENCES"
                    j += 1
                    Dim parts As List(Of String) = Names(el, j)
                    cons.Append(If(cname IsNot Nothing, " CONSTRAINT " & Q(cname), "") & " REFERENCES " & MkTr(New List(Of Token)).ObjName(parts))
                    cname = Nothing
                    If j < el.Count AndAlso el(j).Kind = TokKind.LParen Then
                        Dim rp As Integer = ParenEnd(el, j)
                        cons.Append(" (" & ColList(el, j, rp) & ")")
                        j = rp + 1
                    End If
                    j = RefActions(el, j, cons)
                Case "CHECK"
                    j += 1
                    If el(j).IsWord("NOT") Then j += 3
                    Dim rp As Integer = ParenEnd(el, j)
                    cons.Append(If(cname IsNot Nothing, " CONSTRAINT " & Q(cname), "") & " CHECK (" & MkTr(el.GetRange(j + 1, rp - j - 1)).Expr() & ")")
                    cname = Nothing
                    j = rp + 1
                Case "COLLATE"
                    j += 2
                Case "WITH", "ON"
                    j += 1
                    If j < el.Count AndAlso el(j).Kind = TokKind.LParen Then j = ParenEnd(el, j) + 1 Else j += 1
                Case Else
                    j += 1
            End Select
        End While
        Return sb.ToString() & cons.ToString()
    End Function

    Private Function RefActions(ByVal el As List(Of Token), ByVal j As Integer, ByVal cons As StringBuilder) As Integer
        While j < el.Count
            If el(j).IsWord("ON") AndAlso j + 1 < el.Count AndAlso (el(j + 1).IsWord("DELETE") OrElse el(j + 1).IsWord("UPDATE")) Then
                cons.Append(" ON " & el(j + 1).Upper)
                j += 2
                If el(j).IsWord("NO") Then
                    cons.Append(" NO ACTION") : j += 2
                ElseIf el(j).IsWord("SET") Then
                    cons.Append(" SET " & el(j + 1).Upper) : j += 2
                Else
                    cons.Append(" " & el(j).Upper) : j += 1
                End If
            ElseIf el(j).IsWord("NOT") AndAlso j + 2 < el.Count AndAlso el(j + 1).IsWord("FOR") Then
                j += 3
            Else
                Exit While
            End If
        End While
        Return j
    End Function

    Private Function TableConstraint(ByVal el As List(Of Token)) As String
        Dim j As Integer = 0
        Dim head As String = ""
        If el(0).IsWord("CONSTRAINT") Then
            head = "CONSTRAINT " & Q(el(1).Text) & " "
            j = 2
        End If
        Select Case el(j).Upper
            Case "PRIMARY", "UNIQUE"
                Dim lp As Integer = el.FindIndex(j, Function(t) t.Kind = TokKind.LParen)
                Return head & If(el(j).Upper = "PRIMARY", "PRIMARY KEY", "UNIQUE") & " (" & ColList(el, lp, ParenEnd(el, lp)) & ")"
            Case "FOREIGN"
                Dim lp As Integer = el.FindIndex(j, Function(t) t.Kind = TokKind.LParen)
                Dim rp As Integer = ParenEnd(el, lp)
                Dim sb As New StringBuilder(head & "FOREIGN KEY (" & ColList(el, lp, rp) & ") REFERENCES ")
                Dim k As Integer = rp + 2
                Dim parts As List(Of String) = Names(el, k)
                sb.Append(MkTr(New List(Of Token)).ObjName(parts))
                If k < el.Count AndAlso el(k).Kind = TokKind.LParen Then
                    Dim rp2 As Integer = ParenEnd(el, k)
                    sb.Append(" (" & ColList(el, k, rp2) & ")")
                    k = rp2 + 1
                End If
                RefActions(el, k, sb)
                Return sb.ToString()
            Case "CHECK"
                Dim lp As Integer = el.FindIndex(j, Function(t) t.Kind = TokKind.LParen)
                Dim rp As Integer = ParenEnd(el, lp)
                Return head & "CHECK (" & MkTr(el.GetRange(lp + 1, rp - lp - 1)).Expr() & ")"
        End Select
        Throw New TsqlError(102, "Incorrect syntax near '" & el(j).Text & "'.")
    End Function

    Private Sub AlterTable(ByVal toks As List(Of Token))
        Dim i As Integer = 2
        Dim parts As List(Of String) = Names(toks, i)
        Dim simple As String = parts(parts.Count - 1)
        Dim sqlName As String = MkTr(New List(Of Token)).ObjName(parts)
        Dim schemaPrefix As String = If(sqlName.Contains("""."""), sqlName.Substring(0, sqlName.LastIndexOf(""".""") + 2), "")
        If toks(i).IsWord("WITH") Then i += 2
        Dim action As String = toks(i).Upper
        Dim rest As List(Of Token) = toks.GetRange(i + 1, toks.Count - i - 1)
        Dim pre As New StringBuilder, post As New StringBuilder
        Dim acts As New List(Of String)
        Dim defaults As New List(Of String())
        Select Case action
            Case "ADD"
                For Each el In SplitTop(rest)
                    Dim w As String = el(0).Upper
                    Dim forAt As Integer = el.FindIndex(Function(t) t.IsWord("FOR"))
                    If el(0).IsWord("CONSTRAINT") AndAlso el.Count > 2 AndAlso el(2).IsWord("DEFAULT") AndAlso forAt > 0 Then
                        Dim col As String = el(forAt + 1).Text
                        acts.Add("ALTER COLUMN " & Q(col) & " SET DEFAULT (" & MkTr(el.GetRange(3, forAt - 3)).Expr() & ")")
                        defaults.Add(New String() {el(1).Text.ToLowerInvariant(), col.ToLowerInvariant()})
                    ElseIf el(0).Kind = TokKind.Ident AndAlso (w = "CONSTRAINT" OrElse w = "PRIMARY" OrElse w = "UNIQUE" OrElse w = "FOREIGN" OrElse w = "CHECK") Then
                        acts.Add("ADD " & TableConstraint(el))
                    Else
                        acts.Add("ADD COLUMN " & ColumnDef(simple, sqlName, schemaPrefix, el, False, pre, post, defaults))
                        Catalog.RegisterName(Pg, el(0).Text, simple)
                    End If
                Next
            Case "ALTER"
                ' ALTER COLUMN c type [NULL | NOT NULL]
                Dim col As String = rest(1).Text
                Dim te As Integer = 3
                If te < rest.Count AndAlso rest(te).Kind = TokKind.LParen Then te = ParenEnd(rest, te) + 1
                Dim ty As SqlType = Translator.ParseTypeTokens(rest.GetRange(2, te - 2))
                Dim pgt As String = Translator.PgType(ty)
                acts.Add("ALTER COLUMN " & Q(col) & " TYPE " & pgt & If(ty.IsString, " COLLATE tsql.ci", "") & " USING " & Q(col) & "::" & pgt)
                If rest.Skip(te).Any(Function(t) t.IsWord("NOT")) Then
                    acts.Add("ALTER COLUMN " & Q(col) & " SET NOT NULL")
                ElseIf rest.Skip(te).Any(Function(t) t.IsWord("NULL")) Then
                    acts.Add("ALTER COLUMN " & Q(col) & " DROP NOT NULL")
                End If
            Case "DROP"
                Dim k As Integer = 0
                Dim isCol As Boolean = False
                Dim ifEx As Boolean = False
                For Each el In SplitTop(rest)
                    k = 0
                    If el(k).IsWord("COLUMN") Then isCol = True : k += 1
                    If el(k).IsWord("CONSTRAINT") Then isCol = False : k += 1
                    If el(k).IsWord("IF") Then ifEx = True : k += 2
                    Dim nm As String = el(k).Text
                    If isCol Then
                        acts.Add("DROP COLUMN " & If(ifEx, "IF EXISTS ", "") & Q(nm))
                    ElseIf Scalar("SELECT 1 FROM tsql.defaults WHERE schema_name = $1 AND lname = $2", Schema, nm.ToLowerInvariant()) IsNot Nothing Then
                        acts.Add("ALTER COLUMN " & Q(CStr(Scalar("SELECT col FROM tsql.defaults WHERE schema_name = $1 AND lname = $2", Schema, nm.ToLowerInvariant()))) & " DROP DEFAULT")
                        Raw("DELETE FROM tsql.defaults WHERE schema_name = $1 AND lname = $2", Schema, nm.ToLowerInvariant())
                    Else
                        acts.Add("DROP CONSTRAINT " & If(ifEx, "IF EXISTS ", "") & Q(nm))
                    End If
                Next
            Case "NOCHECK", "CHECK", "ENABLE", "DISABLE", "SET"
                ' These actions return without doing anything: a constraint stays enforced after
                ' NOCHECK CONSTRAINT, whereas SQL Server stops checking it until CHECK CONSTRAINT
                ' turns it back on.
                Return
            Case Else
                Throw New TsqlError(102, "Incorrect syntax near '" & toks(i).Text & "'.")
        End Select
        If acts.Count = 0 Then Return
        Dim sql As String = pre.ToString() & "ALTER TABLE " & sqlName & " " & String.Join(", ", acts) & post.ToString()
        Guarded(Function()
                    Raw(sql)
                    For Each d In defaults
                        Raw("INSERT INTO tsql.defaults VALUES ($1, $2, $3, $4) ON CONFLICT (schema_name, lname) DO UPDATE SET tbl = EXCLUDED.tbl, col = EXCLUDED.col", Schema, d(0), sqlName, d(1))
                    Next
                    Return 0
                End Function)
    End Sub

    Private Sub Drop(ByVal toks As List(Of Token))
        Dim kind As String = toks(1).Upper
        Dim i As Integer = 2
        Dim ifEx As Boolean = False
        If i + 1 < toks.Count AndAlso toks(i).IsWord("IF") AndAlso toks(i + 1).IsWord("EXISTS") Then ifEx = True : i += 2
        Dim items As List(Of List(Of Token)) = SplitTop(toks.GetRange(i, toks.Count - i))
        For Each el In items
            Dim k As Integer = 0
            Dim parts As List(Of String) = Names(el, k)
            Dim simple As String = parts(parts.Count - 1)
            Dim sqlName As String = MkTr(New List(Of Token)).ObjName(parts)
            Select Case kind
                Case "TABLE", "VIEW"
                    DdlExec("DROP " & kind & If(ifEx, " IF EXISTS ", " ") & sqlName)
                Case "PROC", "PROCEDURE", "FUNCTION"
                    ' The row is deleted whatever its kind, so DROP PROCEDURE also removes a
                    ' function's entry, where SQL Server refuses to drop a function with DROP
                    ' PROCEDURE.
                    Dim n As Object = Scalar("DELETE FROM tsql.procs WHERE schema_name = $1 AND lname = $2 RETURNING kind", Schema, simple.ToLowerInvariant())
                    If n Is Nothing AndAlso Not ifEx Then
                        Throw New TsqlError(3701, "Cannot drop the " & If(kind = "FUNCTION", "function", "procedure") & " '" & simple & "', because it does not exist or you do not have permission.", 11)
                    End If
                    If kind = "FUNCTION" AndAlso n IsNot Nothing Then DdlExec("DROP FUNCTION IF EXISTS " & Q(Schema) & "." & Q(simple))
                Case "INDEX"
                    Dim tbl As String = Nothing
                    If k < el.Count AndAlso el(k).IsWord("ON") Then
                        k += 1
                        Dim tp As List(Of String) = Names(el, k)
                        tbl = tp(tp.Count - 1)
                    ElseIf parts.Count >= 2 Then
                        tbl = parts(parts.Count - 2)
                    End If
                    ' IF EXISTS is always added, so dropping an index that does not exist succeeds
                    ' silently here, while SQL Server raises an error unless the statement gave IF
                    ' EXISTS.
                    DdlExec("DROP INDEX IF EXISTS " & Q(If(tbl Is Nothing, simple, tbl & "_" & simple)))
                Case "DATABASE"
                    If String.Equals(simple, Db, StringComparison.OrdinalIgnoreCase) Then Throw New TsqlError(3702, "Cannot drop database """ & simple & """ because it is currently in use.")
                    If Scalar("DELETE FROM tsql.sysdatabases WHERE lower(name) = lower($1) RETURNING dbid", simple) Is Nothing Then
                        If Not ifEx Then Throw New TsqlError(3701, "Cannot drop the database '" & simple & "', because it does not exist or you do not have permission.", 11)
                    Else
                        DdlExec("DROP SCHEMA IF EXISTS " & Q(simple) & " CASCADE")
                        Raw("DELETE FROM tsql.procs WHERE schema_name = $1", simple.ToLowerInvariant())
                    End If
                ' Dropping a trigger, type, schema, user, login, role, statistics or synonym is
                ' accepted and does nothing, while SQL Server would remove the object or report
                ' that it does not exist.
                Case "TRIGGER", "TYPE", "SCHEMA", "USER", "LOGIN", "ROLE", "STATISTICS", "SYNONYM"
                Case Else
                    Throw New TsqlError(102, "Incorrect syntax near '" & toks(1).Text & "'.")
            End Select
        Next
    End Sub

    ' ---- views, procedures, functions ----

    Private Sub CreateView(ByVal s As Stmt)
        Dim toks As List(Of Token) = s.Toks
        Dim i As Integer = toks.FindIndex(Function(t) t.IsWord("VIEW")) + 1
        Dim parts As List(Of String) = Names(toks, i)
        Dim cols As String = ""
        If toks(i).Kind = TokKind.LParen Then
            Dim rp As Integer = ParenEnd(toks, i)
            cols = " (" & ColList(toks, i, rp) & ")"
            For j As Integer = i + 1 To rp - 1
                If toks(j).Kind <> TokKind.Comma Then Catalog.RegisterName(Pg, toks(j).Text)
            Next
            i = rp + 1
        End If
        While Not toks(i).IsWord("AS")
            i += 1
        End While
        Dim tr As Translator = MkTr(toks.GetRange(i + 1, toks.Count - i - 1))
        Dim sel As String = tr.Statement("SELECT")
        Dim sqlName As String = MkTr(New List(Of Token)).ObjName(parts)
        Dim sql As String = If(s.Kind = "CREATEVIEW", "", "DROP VIEW IF EXISTS " & sqlName & "; ") & "CREATE VIEW " & sqlName & cols & " AS " & sel
        DdlExec(sql)
        Catalog.RegisterName(Pg, parts(parts.Count - 1))
        For Each kv In tr.OutNames
            If kv.Value <> "" Then Catalog.RegisterName(Pg, kv.Value)
        Next
    End Sub

    Private Sub SaveRoutine(ByVal def As RoutineDef, ByVal kind As String, ByVal how As String)
        Dim l As String = def.Name.ToLowerInvariant()
        Guarded(Function()
                    If how.StartsWith("CREATEORALTER") Then
                        Raw("INSERT INTO tsql.procs (schema_name, lname, name, kind, definition) VALUES ($1, $2, $3, $4, $5) " &
                            "ON CONFLICT (schema_name, lname) DO UPDATE SET name = EXCLUDED.name, kind = EXCLUDED.kind, definition = EXCLUDED.definition", Schema, l, def.Name, kind, def.Text)
                    ElseIf how.StartsWith("ALTER") Then
                        If Scalar("UPDATE tsql.procs SET definition = $3, name = $4 WHERE schema_name = $1 AND lname = $2 RETURNING id", Schema, l, def.Text, def.Name) Is Nothing Then
                            Throw New TsqlError(208, "Invalid object name '" & def.Name & "'.")
                        End If
                    Else
                        ' Only procedures and functions are checked for a name clash, so a
                        ' procedure may take the name of a table or view here. SQL Server keeps
                        ' these in one namespace per schema and refuses.
                        If Scalar("SELECT 1 FROM tsql.procs WHERE schema_name = $1 AND lname = $2", Schema, l) IsNot Nothing Then
                            Throw New TsqlError(2714, "There is already an object named '" & def.Name & "' in the database.")
                        End If
                        Raw("INSERT INTO tsql.procs (schema_name, lname, name, kind, definition) VALUES ($1, $2, $3, $4, $5)", Schema, l, def.Name, kind, def.Text)
                    End If
                    Return 0
                End Function)
    End Sub

    ' a scalar T-SQL function becomes a PL/pgSQL function, so queries can call it
    Private Class PlBinder
        Implements IBinder
        Public Function BindVar(ByVal name As String) As String Implements IBinder.BindVar
            Return PlName(name)
        End Function
        Public Function BindVarTyped(ByVal name As String) As String Implements IBinder.BindVarTyped
            Return PlName(name)
        End Function
        Public Function BindSys(ByVal name As String) As String Implements IBinder.BindSys
            Throw New TsqlError(137, name & " cannot be used in a function on this server.")
        End Function
    End Class

    Private Shared Function PlName(ByVal v As String) As String
        Return "v_" & v.TrimStart("@"c).ToLowerInvariant()
    End Function

    Private Function PlType(ByVal ty As SqlType) As String
        ' String parameters and variables become unbounded text, so a value longer than the
        ' declared length is kept whole instead of being cut to that length as SQL Server does on
        ' assignment.
        If ty.IsString Then Return "text"
        ' TINYINT becomes int2, which holds negative numbers and values above 255 that SQL Server
        ' rejects for tinyint with an overflow error.
        If ty.Name = "TINYINT" Then Return "int2"
        Return Translator.PgType(ty)
    End Function

    Private Function Plpgsql(ByVal def As RoutineDef) As String
        Dim ps As New List(Of String)
        For Each p In def.Params
            ps.Add(PlName(p.Name) & " " & PlType(p.Type))
        Next
        Dim decls As New StringBuilder("DECLARE _r record; ")
        Dim body As New StringBuilder
        For Each st In def.Body
            PlStmt(st, decls, body)
        Next
        ' A body that runs off its end returns NULL through the trailing RETURN NULL, whereas SQL
        ' Server refuses to create a function whose last statement is not RETURN.
        Return "(" & String.Join(", ", ps) & ") RETURNS " & PlType(def.ReturnType) & " LANGUAGE plpgsql AS $tds_fn$ " & decls.ToString() & " BEGIN " & body.ToString() & " RETURN NULL; END $tds_fn$"
    End Function

    Private Function PlExpr(ByVal toks As List(Of Token)) As String
        Return New Translator(toks, New PlBinder, Me).Expr()
    End Function

    Private Sub PlStmt(ByVal s As Stmt, ByVal decls As StringBuilder, ByVal body As StringBuilder)
        Select Case s.Kind
            Case "DECLARE"
                For Each d In s.Decls
                    decls.Append(PlName(d.Name) & " " & PlType(d.Type) & "; ")
                    If d.Init IsNot Nothing Then body.Append(PlName(d.Name) & " := (" & PlExpr(d.Init) & "); ")
                Next
            Case "SETVAR"
                Dim a() As Object = s.Assigns(0)
                Dim v As String = PlName(CStr(a(0)))
                Dim e As String = PlExpr(CType(a(2), List(Of Token)))
                If CStr(a(1)) <> "=" Then e = v & " " & CStr(a(1)).Substring(0, 1) & " (" & e & ")"
                body.Append(v & " := (" & e & "); ")
            Case "SELASSIGN"
                If s.Toks.Count = 0 Then
                    For Each a In s.Assigns
                        body.Append(PlName(CStr(a(0))) & " := (" & PlExpr(CType(a(2), List(Of Token))) & "); ")
                    Next
                Else
                    Dim toks As New List(Of Token) From {Tok(TokKind.Ident, "SELECT")}
                    For k As Integer = 0 To s.Assigns.Count - 1
                        If k > 0 Then toks.Add(Tok(TokKind.Comma, ","))
                        toks.AddRange(CType(s.Assigns(k)(2), List(Of Token)))
                        toks.Add(Tok(TokKind.Ident, "AS")) : toks.Add(Tok(TokKind.Ident, "c" & k))
                    Next
                    toks.AddRange(s.Toks)
                    body.Append("FOR _r IN " & New Translator(toks, New PlBinder, Me).Statement("SELECT") & " LOOP ")
                    For k As Integer = 0 To s.Assigns.Count - 1
                        body.Append(PlName(CStr(s.Assigns(k)(0))) & " := _r.c" & k & "; ")
                    Next
                    body.Append("END LOOP; ")
                End If
            Case "IF"
                body.Append("IF (" & PlExpr(s.Cond) & ") THEN ")
                PlStmt(s.Body, decls, body)
                If s.ElseBody IsNot Nothing Then
                    body.Append("ELSE ")
                    PlStmt(s.ElseBody, decls, body)
                End If
                body.Append("END IF; ")
            Case "WHILE"
                body.Append("WHILE (" & PlExpr(s.Cond) & ") LOOP ")
                PlStmt(s.Body, decls, body)
                body.Append("END LOOP; ")
            Case "BLOCK"
                For Each c In s.Items
                    PlStmt(c, decls, body)
                Next
            Case "RETURN"
                body.Append("RETURN " & If(s.Toks.Count > 0, "(" & PlExpr(s.Toks) & ")", "NULL") & "; ")
            Case "BREAK"
                body.Append("EXIT; ")
            Case "CONTINUE"
                body.Append("CONTINUE; ")
            Case "SETOPT", "NOOP"
            Case Else
                Throw New TsqlError(443, "Invalid use of a side-effecting operator '" & s.Kind & "' within a function.")
        End Select
    End Sub

    ' ---- BACKUP DATABASE name TO DISK = 'file' [WITH ...] ----

    Private Sub Backup(ByVal toks As List(Of Token), ByVal f As Frame)
        ' BACKUP LOG is accepted and makes the same full dump as BACKUP DATABASE rather than a log
        ' backup.
        If toks.Count < 6 OrElse Not (toks(1).IsWord("DATABASE") OrElse toks(1).IsWord("LOG")) Then Throw New TsqlError(102, "Incorrect syntax near 'BACKUP'.")
        Dim nm As String
        If toks(2).Kind = TokKind.Var Then
            nm = TdsWriter.ToText(EvalExpr(New List(Of Token) From {toks(2)}, f))
        Else
            nm = toks(2).Text
        End If
        Dim diskAt As Integer = toks.FindIndex(Function(t) t.IsWord("DISK"))
        If diskAt < 0 OrElse Not toks(diskAt + 1).IsOp("=") Then Throw New TsqlError(102, "Incorrect syntax near 'BACKUP'.")
        Dim e As Integer = diskAt + 2
        ' The file expression ends at WITH or a comma, and options after it, such as INIT, FORMAT
        ' or COMPRESSION, are never read.
        While e < toks.Count AndAlso Not toks(e).IsWord("WITH") AndAlso toks(e).Kind <> TokKind.Comma
            e += 1
        End While
        Dim file As String = TdsWriter.ToText(EvalExpr(toks.GetRange(diskAt + 2, e - diskAt - 2), f))
        Dim disp As Object = Scalar("SELECT name FROM tsql.sysdatabases WHERE lower(name) = lower($1)", nm)
        If disp Is Nothing Then Throw New TsqlError(911, "Database '" & nm & "' does not exist. Make sure that the name is entered correctly.")
        ' A Windows path is mapped to a local one: backslashes become slashes and a leading drive
        ' letter is dropped, so 'D:\Bak\x.bak' is written to /Bak/x.bak.
        Dim local As String = file.Replace("\"c, "/"c)
        If local.Length >= 2 AndAlso local(1) = ":"c AndAlso Char.IsLetter(local(0)) Then local = local.Substring(2)
        Dim dir As String = Path.GetDirectoryName(local)
        If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then
            W.Message(True, 3201, 1, 16, "Cannot open backup device '" & file & "'. Operating system error 3(The system cannot find the path specified.).", f.ProcName, 1)
            Throw New TsqlError(3013, "BACKUP DATABASE is terminating abnormally.")
        End If
        ' The file written is a pg_dump plain SQL script of the schema that holds the database,
        ' not a SQL Server backup set.
        Dim psi As New ProcessStartInfo(PgDumpPath)
        For Each a In New String() {"-h", PgHost, "-p", PgPort, "-U", "postgres", "-n", CStr(disp).ToLowerInvariant(), "-f", local, "tds"}
            psi.ArgumentList.Add(a)
        Next
        psi.RedirectStandardError = True
        psi.UseShellExecute = False
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Using pr As Process = Process.Start(psi)
            Dim err As String = pr.StandardError.ReadToEnd()
            pr.WaitForExit()
            If pr.ExitCode <> 0 Then Throw New TsqlError(3013, "BACKUP DATABASE is terminating abnormally. " & err.Trim())
        End Using
        ' Pages are the dump's size in 8192-byte units, at least 1, not pages read. For example, a
        ' 100000-byte file reports 12 pages, and MB/sec is 12 × 8192 / 1048576 over the elapsed
        ' seconds.
        Dim pages As Long = Math.Max(1, New FileInfo(local).Length \ 8192)
        Dim secs As Double = Math.Max(0.001, sw.Elapsed.TotalSeconds)
        W.Message(False, 4035, 1, 0, "Processed " & pages & " pages for database '" & CStr(disp) & "', file '" & CStr(disp) & "' on file 1.", f.ProcName, 1)
        W.Message(False, 3014, 1, 0, "BACKUP DATABASE successfully processed " & pages & " pages in " & secs.ToString("0.000", CultureInfo.InvariantCulture) & " seconds (" & (pages * 8192 / 1048576.0 / secs).ToString("0.000", CultureInfo.InvariantCulture) & " MB/sec).", f.ProcName, 1)
    End Sub

End Class
