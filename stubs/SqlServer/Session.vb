' Stand-in for Microsoft SQL Server: one client connection. Runs T-SQL batches, RPCs and stored procedures by
' interpreting the control flow itself (variables, IF/WHILE, EXEC, RETURN, OUTPUT parameters) and sending each
' data statement, translated, to PostgreSQL with the variables bound as parameters.

Public Class VarSlot
    Public Type As SqlType
    Public Value As Object = DBNull.Value
    Public TableName As String
End Class

Public Class Frame
    Public Vars As New Dictionary(Of String, VarSlot)(StringComparer.OrdinalIgnoreCase)
    Public InProc As Boolean
    Public ProcName As String = ""
    Public ReturnValue As Integer
    Public InTry As Integer
    Public ErrInfo As TsqlError
End Class

Friend Class Signal
    Inherits Exception
    Public Kind As String
    Public Sub New(ByVal k As String)
        Kind = k
    End Sub
End Class

Friend Class BatchAbort
    Inherits Exception
End Class

Public Class ResultSet
    Public Cols As New List(Of ColInfo)
    Public Rows As New List(Of Object())
    Public Tables As New List(Of String)
End Class

Public Class Binder
    Implements IBinder
    Public Params As New List(Of NpgsqlParameter)
    Private S As Session
    Private F As Frame

    Public Sub New(ByVal sess As Session, ByVal fr As Frame)
        S = sess : F = fr
    End Sub

    Private Function Add(ByVal v As Object, ByVal ty As SqlType) As String
        Params.Add(Session.MakeParam(v, ty))
        Return "$" & Params.Count
    End Function

    Public Function BindVar(ByVal name As String) As String Implements IBinder.BindVar
        Dim slot As VarSlot = Nothing
        If F Is Nothing OrElse Not F.Vars.TryGetValue(name, slot) Then Throw New TsqlError(137, "Must declare the scalar variable """ & name & """.")
        If slot.TableName IsNot Nothing Then Return Translator.Q(slot.TableName)
        Return Add(slot.Value, slot.Type)
    End Function

    Public Function BindVarTyped(ByVal name As String) As String Implements IBinder.BindVarTyped
        Dim r As String = BindVar(name)
        If r.StartsWith("$") AndAlso Params(Params.Count - 1).NpgsqlDbType = NpgsqlDbType.Unknown Then r = "CAST(" & r & " AS text)"
        Return r
    End Function

    Public Function BindSys(ByVal name As String) As String Implements IBinder.BindSys
        Dim ei As TsqlError = If(F Is Nothing, Nothing, F.ErrInfo)
        Select Case name
            Case "@@IDENTITY" : Return Add(S.LastIdentity, New SqlType With {.Name = "NUMERIC", .Prec = 38, .Scale = 0})
            Case "@@ROWCOUNT" : Return Add(CInt(S.RowCount), T("INT"))
            ' @@ERROR here keeps the number of the last error until another error or a reset
            ' replaces it, unlike SQL Server, which sets @@ERROR back to 0 after every statement
            ' that succeeds.
            Case "@@ERROR" : Return Add(S.LastError, T("INT"))
            Case "@@TRANCOUNT" : Return Add(S.TranCount, T("INT"))
            Case "@@SPID" : Return Add(S.Spid, T("INT"))
            ' @@FETCH_STATUS is always -1 here, unlike SQL Server, where it gives 0 after a FETCH
            ' that returned a row.
            Case "@@FETCH_STATUS" : Return Add(-1, T("INT"))
            ' @@NESTLEVEL is only 0 in a batch and 1 in any procedure frame, however deep the
            ' nesting, unlike SQL Server, which adds 1 for each nested procedure call.
            Case "@@NESTLEVEL" : Return Add(If(F IsNot Nothing AndAlso F.InProc, 1, 0), T("INT"))
            ' @@DATEFIRST is fixed at 7 because SetOption does not handle SET DATEFIRST, whereas
            ' in SQL Server it follows the last SET DATEFIRST.
            Case "@@DATEFIRST" : Return Add(7, T("INT"))
            Case "@@MAX_PRECISION" : Return Add(38, T("INT"))
            Case "@@VERSION" : Return Add("SQL Server stand-in 11.0 on PostgreSQL", T("NVARCHAR"))
            Case "@@SERVERNAME", "@@SERVICENAME" : Return Add(TdsWriter.ServerName, T("NVARCHAR"))
            Case "@@LANGUAGE" : Return Add("us_english", T("NVARCHAR"))
            Case "ERROR_NUMBER" : Return Add(If(ei Is Nothing, CObj(DBNull.Value), ei.Number), T("INT"))
            Case "ERROR_SEVERITY" : Return Add(If(ei Is Nothing, CObj(DBNull.Value), ei.Severity), T("INT"))
            Case "ERROR_STATE" : Return Add(If(ei Is Nothing, CObj(DBNull.Value), ei.State), T("INT"))
            ' ERROR_LINE is always 1 in a CATCH block here, unlike SQL Server, which gives the
            ' line where the error occurred.
            Case "ERROR_LINE" : Return Add(If(ei Is Nothing, CObj(DBNull.Value), 1), T("INT"))
            Case "ERROR_MESSAGE" : Return Add(If(ei Is Nothing, CObj(DBNull.Value), ei.Message), T("NVARCHAR"))
            ' This gives the name of the procedure running the CATCH block, or an empty string in
            ' a plain batch; SQL Server gives the procedure where the error was raised, and NULL
            ' when it was raised outside any procedure.
            Case "ERROR_PROCEDURE" : Return Add(If(ei Is Nothing, CObj(DBNull.Value), F.ProcName), T("NVARCHAR"))
        End Select
        Throw New TsqlError(137, "Must declare the scalar variable """ & name & """.")
    End Function

    Private Shared Function T(ByVal n As String) As SqlType
        Return New SqlType With {.Name = n}
    End Function
End Class

Partial Public Class Session
    Implements ICatalog

    Public Pg As NpgsqlConnection
    Public Db As String = "master"
    Public Schema As String = "master"
    Public LoginDb As String = "master"
    Public W As TdsWriter
    Public TranCount As Integer
    Public TranId As Long
    Public LastIdentity As Object = DBNull.Value
    Public RowCount As Long
    Public LastError As Integer
    Public NoCount As Boolean
    Public FmtOnly As Boolean
    Public Browse As Boolean
    Public Spid As Integer
    Private datestyleChanged As Boolean

    Public Sub New(ByVal id As Integer, ByVal user As String, ByVal host As String, ByVal app As String)
        Spid = id
        Pg = New NpgsqlConnection(PgConnString)
        Pg.Open()
        Raw("SELECT set_config('tds.login', $1, false), set_config('tds.host', $2, false), set_config('tds.app', $3, false)", user, host, app)
    End Sub

    Public Sub Close()
        Try
            If TranCount > 0 Then Raw("ROLLBACK")
            Pg.Close()
        Catch
        End Try
    End Sub

    Public Function CurrentSchema() As String Implements ICatalog.CurrentSchema
        Return Schema
    End Function

    Public Function GetTableInfo(ByVal pgName As String) As TableInfo Implements ICatalog.GetTableInfo
        Return Catalog.TableInfoFor(Pg, Schema, pgName)
    End Function

    ' ---- PostgreSQL helpers ----

    Public Sub Raw(ByVal sql As String, ByVal ParamArray vals() As Object)
        Using cmd As New NpgsqlCommand(sql, Pg)
            For Each v In vals
                cmd.Parameters.Add(New NpgsqlParameter With {.Value = If(v, DBNull.Value)})
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray vals() As Object) As Object
        Using cmd As New NpgsqlCommand(sql, Pg)
            For Each v In vals
                cmd.Parameters.Add(New NpgsqlParameter With {.Value = If(v, DBNull.Value)})
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function MakeCmd(ByVal sql As String, ByVal b As Binder) As NpgsqlCommand
        Dim cmd As New NpgsqlCommand(sql, Pg)
        If b IsNot Nothing Then
            For Each p In b.Params
                cmd.Parameters.Add(p)
            Next
        End If
        Return cmd
    End Function

    ' inside a transaction every statement gets a savepoint, so that a failed statement leaves the
    ' transaction usable as in SQL Server
    Public Function Guarded(Of TR)(ByVal f As Func(Of TR)) As TR
        If TranCount = 0 Then Return f()
        Raw("SAVEPOINT tds_stmt")
        Try
            Dim r As TR = f()
            Raw("RELEASE SAVEPOINT tds_stmt")
            Return r
        Catch ex As PostgresException
            Raw("ROLLBACK TO SAVEPOINT tds_stmt")
            Raw("RELEASE SAVEPOINT tds_stmt")
            Throw
        End Try
    End Function

    Public Shared Function MakeParam(ByVal v As Object, ByVal ty As SqlType) As NpgsqlParameter
        Dim p As New NpgsqlParameter
        If v Is Nothing Then v = DBNull.Value
        Select Case ty.Name
            Case "INT", "SMALLINT", "TINYINT" : p.NpgsqlDbType = NpgsqlDbType.Integer
            Case "BIGINT" : p.NpgsqlDbType = NpgsqlDbType.Bigint
            Case "BIT" : p.NpgsqlDbType = NpgsqlDbType.Boolean
            Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY" : p.NpgsqlDbType = NpgsqlDbType.Numeric
            Case "FLOAT" : p.NpgsqlDbType = NpgsqlDbType.Double
            Case "REAL" : p.NpgsqlDbType = NpgsqlDbType.Real
            Case "DATETIME", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET"
                p.NpgsqlDbType = NpgsqlDbType.Timestamp
                If TypeOf v Is DateTime Then v = DateTime.SpecifyKind(CDate(v), DateTimeKind.Unspecified)
            Case "DATE" : p.NpgsqlDbType = NpgsqlDbType.Date
            Case "TIME" : p.NpgsqlDbType = NpgsqlDbType.Time
            Case "BINARY", "VARBINARY", "IMAGE" : p.NpgsqlDbType = NpgsqlDbType.Bytea
            Case "UNIQUEIDENTIFIER" : p.NpgsqlDbType = NpgsqlDbType.Uuid
            Case Else
                p.NpgsqlDbType = NpgsqlDbType.Unknown
                If Not TypeOf v Is DBNull Then
                    ' PostgreSQL text holds no NUL characters (a modem reply padded with them): they are dropped
                    v = Translator.FixDateText(TdsWriter.ToText(v).Replace(ChrW(0), ""))
                    If Translator.NeedsText(CStr(v)) Then p.NpgsqlDbType = NpgsqlDbType.Text
                End If
        End Select
        p.Value = v
        Return p
    End Function

    ' ---- session state ----

    Public Function UseDb(ByVal name As String, ByVal isLogin As Boolean) As Boolean
        Dim disp As Object = Scalar("SELECT name FROM tsql.sysdatabases WHERE lower(name) = lower($1)", name)
        If disp Is Nothing Then Return False
        Dim old As String = Db
        Db = CStr(disp)
        Schema = Db.ToLowerInvariant()
        Raw("SET search_path TO " & Translator.Q(Schema) & ", tsql, pg_catalog")
        If isLogin Then LoginDb = Db
        W.EnvChange(1, Db, old)
        W.Message(False, 5701, 2, 0, "Changed database context to '" & Db & "'.", "", 1)
        Return True
    End Function

    Public Sub Reset()
        If TranCount > 0 Then
            TranCount = 0
            Raw("ROLLBACK")
        End If
        Raw("DISCARD TEMP")
        If datestyleChanged Then Raw("SET datestyle TO 'ISO, MDY'") : datestyleChanged = False
        NoCount = False : FmtOnly = False : Browse = False
        LastIdentity = DBNull.Value : RowCount = 0 : LastError = 0
        If Db <> LoginDb Then UseDb(LoginDb, False)
    End Sub

    Public Sub BeginTran()
        If TranCount = 0 Then
            Raw("BEGIN")
            TranId += 1
            W.EnvChangeBytes(8, BitConverter.GetBytes(TranId), New Byte() {})
        End If
        TranCount += 1
    End Sub

    Public Sub CommitTran(ByVal all As Boolean)
        If TranCount = 0 Then Throw New TsqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.", 16, False)
        TranCount = If(all, 0, TranCount - 1)
        If TranCount = 0 Then
            Raw("COMMIT")
            W.EnvChangeBytes(9, New Byte() {}, BitConverter.GetBytes(TranId))
        End If
    End Sub

    Public Sub RollbackTran()
        If TranCount = 0 Then Throw New TsqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.", 16, False)
        TranCount = 0
        Raw("ROLLBACK")
        W.EnvChangeBytes(10, New Byte() {}, BitConverter.GetBytes(TranId))
    End Sub

    ' ---- running batches ----

    Public Shared Trace As Boolean = Environment.GetEnvironmentVariable("TDS_TRACE") = "1"

    Public Sub RunBatch(ByVal text As String)
        If Trace Then Console.Error.WriteLine("[" & Spid & "] batch: " & text)
        Dim f As New Frame
        Try
            ExecList(Parser.ParseBatch(text), f)
        Catch ex As BatchAbort
        Catch ex As Signal
        Catch ex As Exception
            SendError(ToTsql(ex), f, 1)
        End Try
    End Sub

    Public Sub RunRpc(ByVal name As String, ByVal args As List(Of RpcArg))
        If Trace Then Console.Error.WriteLine("[" & Spid & "] rpc: " & name & " " & String.Join(", ", args.Select(Function(a) a.Name & If(a.IsByRef, " OUT", "") & If(a.IsDefault, " DEFAULT", "") & "=" & If(a.Value Is Nothing, "", TdsWriter.ToText(a.Value)))))
        Dim ok As Boolean = True
        Dim status As Integer = 0
        Try
            status = CallProc(name, args, Nothing)
        Catch ex As BatchAbort
            ok = False
        Catch ex As Signal
        Catch ex As Exception
            SendError(ToTsql(ex), New Frame With {.InProc = True}, 1)
            ok = False
        End Try
        If ok Then
            W.ReturnStatus(status)
            For k As Integer = 0 To args.Count - 1
                Dim a As RpcArg = args(k)
                If a.IsByRef AndAlso a.OutType IsNot Nothing Then W.ReturnValue(k, a.Name, ColInfo.FromType(a.OutType), a.OutValue)
            Next
        End If
        W.Done(&HFE, If(ok, 0, 2), 0, 0)
    End Sub

    Private Sub SendError(ByVal te As TsqlError, ByVal f As Frame, ByVal line As Integer)
        Console.Error.WriteLine("[" & Spid & "] error " & te.Number & If(f.ProcName <> "", " in " & f.ProcName, "") & ": " & te.Message)
        W.Message(True, te.Number, te.State, te.Severity, te.Message, f.ProcName, line)
        W.Done(If(f.InProc, &HFF, &HFD), 3, 0, 0)
        LastError = te.Number
    End Sub

    Public Sub ExecList(ByVal list As List(Of Stmt), ByVal f As Frame)
        For Each s In list
            ExecOne(s, f)
        Next
    End Sub

    Private Sub ExecOne(ByVal s As Stmt, ByVal f As Frame)
        Try
            ExecStmt(s, f)
        Catch ex As Signal
            Throw
        Catch ex As BatchAbort
            Throw
        Catch ex As Exception
            Dim te As TsqlError = ToTsql(ex)
            If f.InTry > 0 Then Throw te
            SendError(te, f, s.Line)
            If te.Fatal Then Throw New BatchAbort
        End Try
    End Sub

    Public Function ToTsql(ByVal ex As Exception) As TsqlError
        If TypeOf ex Is TsqlError Then Return CType(ex, TsqlError)
        If TypeOf ex Is PostgresException Then Return MapPg(CType(ex, PostgresException))
        If TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException Then
            Return New TsqlError(245, "Conversion failed: " & ex.Message)
        End If
        Console.Error.WriteLine("session " & Spid & ": " & ex.ToString())
        Return New TsqlError(50000, ex.Message)
    End Function

    Private Function MapPg(ByVal pe As PostgresException) As TsqlError
        Dim m As String = pe.MessageText
        Dim cn As String = If(pe.ConstraintName, "")
        Select Case pe.SqlState
            Case "23503"
                Dim isRef As Boolean = m.Contains("update or delete")
                Return New TsqlError(547, "The " & If(isRef, "DELETE", "INSERT") & " statement conflicted with the " & If(isRef, "REFERENCE", "FOREIGN KEY") & " constraint """ & DisplayName(cn) & """. The conflict occurred in database """ & Db & """, table ""dbo." & DisplayName(If(pe.TableName, "")) & """. " & pe.Detail, 16, False)
            Case "23514"
                Return New TsqlError(547, "The statement conflicted with the CHECK constraint """ & DisplayName(cn) & """. The conflict occurred in database """ & Db & """, table ""dbo." & DisplayName(If(pe.TableName, "")) & """.", 16, False)
            Case "23505"
                Return New TsqlError(2627, "Violation of PRIMARY KEY or UNIQUE KEY constraint '" & DisplayName(cn) & "'. Cannot insert duplicate key in object 'dbo." & DisplayName(If(pe.TableName, "")) & "'. " & pe.Detail, 14, False)
            Case "23502"
                Return New TsqlError(515, "Cannot insert the value NULL into column '" & DisplayName(If(pe.ColumnName, "")) & "', table '" & Db & ".dbo." & DisplayName(If(pe.TableName, "")) & "'; column does not allow nulls. INSERT fails.", 16, False)
            Case "22001"
                Return New TsqlError(8152, "String or binary data would be truncated.", 16, False)
            Case "22012"
                Return New TsqlError(8134, "Divide by zero error encountered.", 16, False)
            Case "22P02", "22018"
                Return New TsqlError(245, "Conversion failed: " & m)
            Case "22007", "22008"
                Return New TsqlError(241, "Conversion failed when converting date and/or time from character string. (" & m & ")")
            Case "22003"
                Return New TsqlError(8115, "Arithmetic overflow error: " & m)
            Case "42P01"
                Dim mm = RegularExpressions.Regex.Match(m, """([^""]+)""")
                Return New TsqlError(208, If(mm.Success AndAlso m.StartsWith("relation"), "Invalid object name '" & DisplayName(mm.Groups(1).Value) & "'.", "Invalid object name: " & m))
            Case "42703"
                Dim mm = RegularExpressions.Regex.Match(m, """([^""]+)""")
                Return New TsqlError(207, If(mm.Success, "Invalid column name '" & DisplayName(mm.Groups(1).Value.Split("."c).Last()) & "'.", "Invalid column name: " & m))
            Case "42702"
                Return New TsqlError(209, "Ambiguous column name: " & m)
            Case "42883"
                Return New TsqlError(195, m)
            Case "42601"
                Return New TsqlError(102, "Incorrect syntax: " & m)
            Case "42P07", "42710", "42723"
                Return New TsqlError(2714, "There is already an object named in the database: " & m)
            Case "40P01"
                Return New TsqlError(1205, "Transaction was deadlocked: " & m, 13)
            Case "25P02"
                Return New TsqlError(3930, "The current transaction cannot be committed and cannot support operations that write to the log file. Roll back the transaction.")
        End Select
        Return New TsqlError(50000, m & " (" & pe.SqlState & ")")
    End Function

    ' ---- statements ----

    Private Sub Done(ByVal f As Frame, ByVal curCmd As Integer, ByVal count As Long, ByVal hasCount As Boolean)
        W.Done(If(f.InProc, &HFF, &HFD), 1 Or If(hasCount AndAlso Not NoCount, &H10, 0), curCmd, count)
    End Sub

    Private Sub ExecStmt(ByVal s As Stmt, ByVal f As Frame)
        Select Case s.Kind
            Case "SELECT"
                RunSelect(s.Toks, f)
            Case "INSERT", "UPDATE", "DELETE"
                RunDml(s.Kind, s.Toks, f)
            Case "SELASSIGN"
                RunSelectAssign(s, f)
            Case "SETVAR"
                Dim a() As Object = s.Assigns(0)
                Dim v As Object = EvalAssignExpr(CStr(a(0)), CStr(a(1)), CType(a(2), List(Of Token)), f)
                Assign(f, CStr(a(0)), v)
                RowCount = 1
            Case "DECLARE"
                For Each d In s.Decls
                    If f.Vars.ContainsKey(d.Name) Then Throw New TsqlError(134, "The variable name '" & d.Name & "' has already been declared. Variable names must be unique within a query batch or stored procedure.")
                    Dim slot As New VarSlot With {.Type = d.Type}
                    If d.IsTable Then
                        tableVars += 1
                        slot.TableName = "#tv" & tableVars & "_" & d.Name.Substring(1).ToLowerInvariant()
                        CreateTable(slot.TableName, d.TableDef, True)
                    End If
                    f.Vars(d.Name) = slot
                    If d.Init IsNot Nothing Then Assign(f, d.Name, EvalExpr(d.Init, f))
                Next
            Case "IF"
                If EvalCond(s.Cond, f) Then
                    ExecOne(s.Body, f)
                ElseIf s.ElseBody IsNot Nothing Then
                    ExecOne(s.ElseBody, f)
                End If
            Case "WHILE"
                While EvalCond(s.Cond, f)
                    Try
                        ExecOne(s.Body, f)
                    Catch sig As Signal When sig.Kind = "BREAK"
                        Exit While
                    Catch sig As Signal When sig.Kind = "CONTINUE"
                    End Try
                End While
            Case "BLOCK"
                ExecList(s.Items, f)
            Case "TRY"
                f.InTry += 1
                Dim caught As TsqlError = Nothing
                Try
                    ExecList(s.Items, f)
                Catch ex As TsqlError
                    caught = ex
                Finally
                    f.InTry -= 1
                End Try
                If caught IsNot Nothing Then
                    Dim prev As TsqlError = f.ErrInfo
                    f.ErrInfo = caught
                    LastError = caught.Number
                    Try
                        ExecList(s.CatchItems, f)
                    Finally
                        f.ErrInfo = prev
                    End Try
                End If
            Case "RETURN"
                If s.Toks.Count > 0 Then f.ReturnValue = CInt(TdsWriter.ToLong(EvalExpr(s.Toks, f)))
                Throw New Signal("RETURN")
            Case "BREAK", "CONTINUE"
                Throw New Signal(s.Kind)
            Case "EXEC"
                ExecProc(s, f)
            Case "EXECSTR"
                Dim sql As String = TdsWriter.ToText(EvalExpr(s.Toks, f))
                Dim inner As New Frame With {.InProc = f.InProc, .InTry = f.InTry, .ProcName = f.ProcName}
                Try
                    ExecList(Parser.ParseBatch(sql), inner)
                Catch sig As Signal When sig.Kind = "RETURN"
                End Try
            Case "BEGINTRAN"
                BeginTran()
            Case "COMMIT"
                CommitTran(False)
            Case "ROLLBACK"
                Dim nm As Token = s.Toks(s.Toks.Count - 1)
                ' A ROLLBACK whose last word is not a name saved by SAVE falls through to
                ' RollbackTran and undoes the whole transaction, unlike SQL Server, which raises
                ' error 6401 for an unknown name and leaves the transaction open.
                If TranCount > 0 AndAlso s.Toks.Count >= 2 AndAlso savepoints.Contains(nm.Text.ToLowerInvariant()) Then
                    Raw("ROLLBACK TO SAVEPOINT " & Translator.Q("sp_" & nm.Text))
                    Return
                End If
                RollbackTran()
            Case "SAVE"
                Dim nm As String = s.Toks(s.Toks.Count - 1).Text
                If TranCount = 0 Then Throw New TsqlError(628, "Cannot issue SAVE TRANSACTION when there is no active transaction.", 16, False)
                Raw("SAVEPOINT " & Translator.Q("sp_" & nm))
                savepoints.Add(nm.ToLowerInvariant())
            Case "PRINT"
                Dim v As Object = EvalExpr(s.Toks.GetRange(1, s.Toks.Count - 1), f)
                W.Message(False, 0, 1, 0, If(TypeOf v Is DBNull, "", TdsWriter.ToText(v)), f.ProcName, s.Line)
            Case "RAISERROR"
                RaiseError(s, f)
            Case "THROW"
                If s.Toks.Count = 1 Then
                    If f.ErrInfo IsNot Nothing Then Throw f.ErrInfo
                    Throw New TsqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.")
                End If
                Dim args As List(Of List(Of Token)) = SplitTop(s.Toks.GetRange(1, s.Toks.Count - 1))
                Throw New TsqlError(CInt(TdsWriter.ToLong(EvalExpr(args(0), f))), TdsWriter.ToText(EvalExpr(args(1), f)), 16, True, CInt(TdsWriter.ToLong(EvalExpr(args(2), f))))
            Case "SETOPT"
                SetOption(s.Toks)
            Case "USE"
                Dim nm As String = s.Toks(s.Toks.Count - 1).Text
                If Not UseDb(nm, False) Then Throw New TsqlError(911, "Database '" & nm & "' does not exist. Make sure that the name is entered correctly.")
            ' WAITFOR returns at once, and GRANT, DENY, REVOKE and CHECKPOINT change nothing,
            ' unlike SQL Server, where WAITFOR pauses the batch and the permission statements
            ' change permissions.
            Case "NOOP", "GRANT", "DENY", "REVOKE", "CHECKPOINT", "WAITFOR"
            Case Else
                RunDdl(s, f)
        End Select
    End Sub

    Private savepoints As New HashSet(Of String)
    Private tableVars As Integer

    Private Sub SetOption(ByVal toks As List(Of Token))
        Dim onOff As Boolean = toks(toks.Count - 1).IsWord("ON")
        Select Case toks(1).Upper
            Case "NOCOUNT" : NoCount = onOff
            Case "FMTONLY" : FmtOnly = onOff
            Case "NO_BROWSETABLE" : Browse = onOff
            Case "DATEFORMAT"
                Dim fmt As String = toks(toks.Count - 1).Text.ToUpperInvariant()
                ' YDM, MYD and DYM are silently ignored, although SQL Server accepts all six
                ' orders. The setting only reaches PostgreSQL's datestyle, so date strings
                ' converted through ConvertTo and ParseDate do not follow it.
                If fmt = "DMY" OrElse fmt = "MDY" OrElse fmt = "YMD" Then
                    Raw("SET datestyle TO 'ISO, " & fmt & "'")
                    datestyleChanged = True
                End If
        End Select
    End Sub

    Private Shared Function SplitTop(ByVal toks As List(Of Token)) As List(Of List(Of Token))
        Dim res As New List(Of List(Of Token))
        Dim cur As New List(Of Token)
        Dim depth As Integer = 0
        For Each t In toks
            If t.Kind = TokKind.LParen Then depth += 1
            If t.Kind = TokKind.RParen Then depth -= 1
            If depth = 0 AndAlso t.Kind = TokKind.Comma Then
                res.Add(cur) : cur = New List(Of Token)
            Else
                cur.Add(t)
            End If
        Next
        res.Add(cur)
        Return res
    End Function

    Private Sub RaiseError(ByVal s As Stmt, ByVal f As Frame)
        ' RAISERROR (msg, severity, state [, args...]) [WITH ...]
        Dim toks As List(Of Token) = s.Toks
        Dim lp As Integer = toks.FindIndex(Function(t) t.Kind = TokKind.LParen)
        Dim depth As Integer = 0, rp As Integer = -1
        For k As Integer = lp To toks.Count - 1
            If toks(k).Kind = TokKind.LParen Then depth += 1
            If toks(k).Kind = TokKind.RParen Then depth -= 1 : If depth = 0 Then rp = k : Exit For
        Next
        If lp < 0 OrElse rp < 0 Then Throw New TsqlError(102, "Incorrect syntax near 'RAISERROR'.")
        Dim args As List(Of List(Of Token)) = SplitTop(toks.GetRange(lp + 1, rp - lp - 1))
        Dim first As Object = EvalExpr(args(0), f)
        Dim msg As String
        If TypeOf first Is String Then
            msg = CStr(first)
        Else
            ' A numeric first argument gives the text "Error N was raised." under number 50000,
            ' unlike SQL Server, which looks the number up in sys.messages and raises that message
            ' with that number.
            msg = "Error " & TdsWriter.ToText(first) & " was raised."
        End If
        Dim sev As Integer = If(args.Count > 1, CInt(TdsWriter.ToLong(EvalExpr(args(1), f))), 16)
        Dim st As Integer = If(args.Count > 2, CInt(TdsWriter.ToLong(EvalExpr(args(2), f))), 1)
        ' printf-style arguments
        Dim ai As Integer = 3
        ' Flags, width and precision, as in %5d, are matched but not applied, so the value is
        ' inserted as plain text, unlike SQL Server, which pads or cuts it as printf does.
        msg = RegularExpressions.Regex.Replace(msg, "%[-+ 0#]*\d*(\.\d+)?[hl]?[disuoxX]", Function(m)
                                                                                        If ai >= args.Count Then Return "(null)"
                                                                                        Dim v As Object = EvalExpr(args(ai), f)
                                                                                        ai += 1
                                                                                        Return If(TypeOf v Is DBNull, "(null)", TdsWriter.ToText(v))
                                                                                    End Function)
        If sev <= 10 Then
            W.Message(False, 50000, st, sev, msg, f.ProcName, s.Line)
            Return
        End If
        Dim te As New TsqlError(50000, msg, Math.Min(sev, 18), False, st)
        If f.InTry > 0 Then Throw te
        SendError(te, f, s.Line)
    End Sub

    ' ---- expressions and variables ----

    Private Function TrySimple(ByVal toks As List(Of Token), ByVal f As Frame, ByRef v As Object) As Boolean
        If toks.Count = 1 Then
            Dim t As Token = toks(0)
            Select Case t.Kind
                Case TokKind.Num
                    v = ParseNum(t.Text) : Return True
                Case TokKind.Str
                    v = t.Text : Return True
                Case TokKind.Var
                    Dim slot As VarSlot = Nothing
                    If f.Vars.TryGetValue(t.Text, slot) AndAlso slot.TableName Is Nothing Then v = slot.Value : Return True
                Case TokKind.Ident
                    If t.Upper = "NULL" Then v = DBNull.Value : Return True
            End Select
        ElseIf toks.Count = 2 AndAlso toks(0).IsOp("-") AndAlso toks(1).Kind = TokKind.Num Then
            Dim n As Object = ParseNum(toks(1).Text)
            If TypeOf n Is Integer Then v = -CInt(n) Else v = -CDec(n)
            Return True
        End If
        Return False
    End Function

    Private Shared Function ParseNum(ByVal s As String) As Object
        If s.Contains("e") OrElse s.Contains("E") Then Return Double.Parse(s, CultureInfo.InvariantCulture)
        If s.Contains(".") Then Return Decimal.Parse(s, CultureInfo.InvariantCulture)
        Dim l As Long
        If Long.TryParse(s, l) Then
            If l <= Integer.MaxValue Then Return CInt(l)
            Return CDec(l)
        End If
        Return Decimal.Parse(s, CultureInfo.InvariantCulture)
    End Function

    Public Function EvalExpr(ByVal toks As List(Of Token), ByVal f As Frame) As Object
        Dim v As Object = Nothing
        If TrySimple(toks, f, v) Then Return v
        Dim b As New Binder(Me, f)
        Dim sql As String = "SELECT " & New Translator(toks, b, Me).Expr()
        Dim r As Object = Guarded(Function()
                                      Using cmd = MakeCmd(sql, b)
                                          Return cmd.ExecuteScalar()
                                      End Using
                                  End Function)
        Return If(r, DBNull.Value)
    End Function

    Private Function EvalCond(ByVal toks As List(Of Token), ByVal f As Frame) As Boolean
        Dim b As New Binder(Me, f)
        Dim sql As String = "SELECT CASE WHEN (" & New Translator(toks, b, Me).Expr() & ") THEN 1 ELSE 0 END"
        Dim r As Object = Guarded(Function()
                                      Using cmd = MakeCmd(sql, b)
                                          Return cmd.ExecuteScalar()
                                      End Using
                                  End Function)
        Return CInt(r) = 1
    End Function

    Private Function EvalAssignExpr(ByVal var As String, ByVal op As String, ByVal expr As List(Of Token), ByVal f As Frame) As Object
        If op = "=" Then Return EvalExpr(expr, f)
        Dim toks As New List(Of Token) From {New Token With {.Kind = TokKind.Var, .Text = var, .Upper = var.ToUpperInvariant()},
                                             New Token With {.Kind = TokKind.Op, .Text = op.Substring(0, 1), .Upper = op.Substring(0, 1)},
                                             New Token With {.Kind = TokKind.LParen, .Text = "(", .Upper = "("}}
        toks.AddRange(expr)
        toks.Add(New Token With {.Kind = TokKind.RParen, .Text = ")", .Upper = ")"})
        Return EvalExpr(toks, f)
    End Function

    Public Sub Assign(ByVal f As Frame, ByVal name As String, ByVal v As Object)
        Dim slot As VarSlot = Nothing
        If Not f.Vars.TryGetValue(name, slot) Then Throw New TsqlError(137, "Must declare the scalar variable """ & name & """.")
        slot.Value = ConvertTo(v, slot.Type)
    End Sub

    ' value converted to a T-SQL type, as an assignment to a variable or parameter does it
    Public Shared Function ConvertTo(ByVal v As Object, ByVal ty As SqlType) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Dim ci As CultureInfo = CultureInfo.InvariantCulture
        Select Case ty.Name
            Case "INT", "SMALLINT", "TINYINT", "BIGINT"
                If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return 0
                ' Any decimal text passes this check, so '1.5' gets through, unlike SQL Server,
                ' which fails with error 245 when converting such a varchar to int.
                If TypeOf v Is String AndAlso Not Decimal.TryParse(CStr(v).Trim(), NumberStyles.Float, ci, Nothing) Then
                    Throw New TsqlError(245, "Conversion failed when converting the varchar value '" & CStr(v) & "' to data type int.")
                End If
                Dim l As Long = TdsWriter.ToLong(v)
                If ty.Name = "BIGINT" Then Return l
                ' SMALLINT and TINYINT get no range check here, and an out-of-range INT throws an
                ' OverflowException that ToTsql turns into error 245, unlike SQL Server, which
                ' raises arithmetic overflow error 8115.
                Return CInt(l)
            Case "BIT"
                If TypeOf v Is String Then
                    Dim s As String = CStr(v).Trim().ToLowerInvariant()
                    If s = "true" Then Return True
                    If s = "false" Then Return False
                    If Not Decimal.TryParse(s, NumberStyles.Float, ci, Nothing) Then Throw New TsqlError(245, "Conversion failed when converting the varchar value '" & CStr(v) & "' to data type bit.")
                End If
                Return TdsWriter.ToBool(v)
            Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY"
                Dim d As Decimal
                If TypeOf v Is String Then
                    If Not Decimal.TryParse(CStr(v).Trim(), NumberStyles.Float, ci, d) Then Throw New TsqlError(8114, "Error converting data type varchar to numeric.")
                ElseIf TypeOf v Is Boolean Then
                    d = If(CBool(v), 1D, 0D)
                Else
                    d = Convert.ToDecimal(v, ci)
                End If
                Dim sc As Integer = If(ty.Name = "MONEY" OrElse ty.Name = "SMALLMONEY", 4, Math.Max(ty.Scale, 0))
                ' Only the scale is applied, so 12345.678 into DECIMAL(5,2) becomes 12345.68 here,
                ' whereas SQL Server raises arithmetic overflow error 8115 when the integer digits
                ' exceed the precision.
                Return Math.Round(d, Math.Min(sc, 28), MidpointRounding.AwayFromZero)
            Case "FLOAT", "REAL"
                If TypeOf v Is String Then Return Double.Parse(CStr(v).Trim(), ci)
                Return Convert.ToDouble(v, ci)
            Case "DATETIME", "SMALLDATETIME", "DATETIME2", "DATE", "DATETIMEOFFSET"
                Dim d As DateTime
                If TypeOf v Is DateTime Then
                    d = CDate(v)
                ElseIf TypeOf v Is String Then
                    d = ParseDate(CStr(v))
                ElseIf TypeOf v Is DateTimeOffset Then
                    ' The offset is dropped here, and MakeParam sends DATETIMEOFFSET as a
                    ' timestamp without zone, unlike SQL Server, whose datetimeoffset keeps the
                    ' offset.
                    d = CType(v, DateTimeOffset).DateTime
                Else
                    ' Numbers count days from 1900-01-01 for every date type, so 1.5 gives
                    ' 1900-01-02 12:00; SQL Server allows this for datetime and smalldatetime but
                    ' rejects it for date, datetime2 and datetimeoffset.
                    d = New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v, ci))
                End If
                If ty.Name = "DATE" Then d = d.Date
                Return d
            Case "TIME"
                If TypeOf v Is TimeSpan Then Return v
                If TypeOf v Is DateTime Then Return CDate(v).TimeOfDay
                Return ParseDate(CStr(v)).TimeOfDay
            Case "BINARY", "VARBINARY", "IMAGE"
                If TypeOf v Is Byte() Then Return v
                ' Text becomes its UTF-8 bytes here, unlike SQL Server, which converts nvarchar to
                ' binary as UTF-16 bytes.
                Return Encoding.UTF8.GetBytes(TdsWriter.ToText(v))
            Case "UNIQUEIDENTIFIER"
                If TypeOf v Is Guid Then Return v
                Return Guid.Parse(TdsWriter.ToText(v))
            Case "TABLE"
                Return v
            Case Else
                Dim s As String = TdsWriter.ToText(v)
                Dim len As Integer = ty.Len
                If len = -1 Then len = If(ty.Name = "SYSNAME", 128, If(ty.Name = "TEXT" OrElse ty.Name = "NTEXT" OrElse ty.Name = "XML" OrElse ty.Name = "SQL_VARIANT", -2, 1))
                If len > 0 AndAlso s.Length > len Then s = s.Substring(0, len)
                If len > 0 AndAlso (ty.Name = "CHAR" OrElse ty.Name = "NCHAR") Then s = s.PadRight(len)
                Return s
        End Select
    End Function

    Public Shared Function ParseDate(ByVal s As String) As DateTime
        Dim t As String = Translator.FixDateText(s).Trim()
        If t = "" Then Return New DateTime(1900, 1, 1)
        Dim d As DateTime
        Dim us As CultureInfo = CultureInfo.GetCultureInfo("en-US")
        ' Strings are read with US English rules whatever SET DATEFORMAT chose, so '01/02/2020' is
        ' always January 2, whereas SQL Server reads it by the current DATEFORMAT.
        If DateTime.TryParse(t, us, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, d) Then
            Return d
        End If
        If t.Length = 8 AndAlso DateTime.TryParseExact(t, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Throw New TsqlError(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    ' ---- queries ----

    Private Function Query(ByVal sql As String, ByVal b As Binder, ByVal outNames As Dictionary(Of String, String)) As ResultSet
        Dim rs As New ResultSet
        Dim info As New List(Of Npgsql.Schema.NpgsqlDbColumn)
        Using cmd = MakeCmd(sql, b)
            Using rd = cmd.ExecuteReader(If(Browse, CommandBehavior.KeyInfo, CommandBehavior.Default))
                If rd.FieldCount = 0 Then Return Nothing
                info.AddRange(rd.GetColumnSchema())
                Dim n As Integer = rd.FieldCount
                While rd.Read()
                    Dim vals(n - 1) As Object
                    For k As Integer = 0 To n - 1
                        Try
                            vals(k) = rd.GetValue(k)
                        Catch ex As InvalidCastException
                            vals(k) = rd.GetFieldValue(Of String)(k)
                        Catch ex As OverflowException
                            vals(k) = DBNull.Value
                        End Try
                    Next
                    rs.Rows.Add(vals)
                End While
            End Using
        End Using
        For k As Integer = 0 To info.Count - 1
            Dim col As Npgsql.Schema.NpgsqlDbColumn = info(k)
            Dim c As New ColInfo
            Dim pgName As String = col.ColumnName
            Dim disp As String = Nothing
            If outNames IsNot Nothing AndAlso outNames.TryGetValue(pgName, disp) Then
                c.Name = disp
            ElseIf pgName.StartsWith("__nc") OrElse pgName = "?column?" Then
                c.Name = ""
            ElseIf col.TableOID <> 0 Then
                c.Name = Catalog.ColumnDisplay(Pg, col.TableOID, pgName)
            Else
                c.Name = Catalog.DisplayName(pgName)
            End If
            Select Case CInt(col.TypeOID)
                Case 16 : c.Kind = "BIT"
                Case 20, 26 : c.Kind = "BIGINT"
                Case 21
                    c.Kind = "SMALLINT"
                    If col.TableOID <> 0 AndAlso col.ColumnAttributeNumber.HasValue AndAlso Catalog.IsTinyint(Pg, col.TableOID, col.ColumnAttributeNumber.Value) Then c.Kind = "TINYINT"
                Case 23 : c.Kind = "INT"
                Case 700 : c.Kind = "REAL"
                Case 701 : c.Kind = "FLOAT"
                Case 1700
                    c.Kind = "DECIMAL"
                    If col.NumericPrecision.HasValue AndAlso col.NumericPrecision.Value > 0 Then
                        c.Prec = Math.Min(col.NumericPrecision.Value, 38)
                        c.Scale = If(col.NumericScale, 0)
                    Else
                        Dim sc As Integer = 0
                        For Each r In rs.Rows
                            If TypeOf r(k) Is Decimal Then sc = Math.Max(sc, TdsWriter.DecScale(CDec(r(k))))
                        Next
                        c.Prec = 38 : c.Scale = Math.Min(sc, 20)
                    End If
                Case 1082 : c.Kind = "DATE"
                Case 1114, 1184 : c.Kind = "DATETIME"
                Case 17 : c.Kind = "VARBINARY" : c.Len = -2
                Case 2950 : c.Kind = "GUID"
                Case Else
                    c.Kind = "NVARCHAR"
                    c.Len = If(col.ColumnSize.HasValue AndAlso col.ColumnSize.Value > 0 AndAlso col.ColumnSize.Value <= 4000, col.ColumnSize.Value, -2)
            End Select
            If Browse AndAlso col.BaseTableName IsNot Nothing AndAlso col.TableOID <> 0 Then
                Dim tn As String = Catalog.DisplayName(col.BaseTableName)
                Dim ti As Integer = rs.Tables.IndexOf(tn)
                If ti < 0 Then rs.Tables.Add(tn) : ti = rs.Tables.Count - 1
                c.TableNum = ti + 1
                c.BaseName = Catalog.DisplayName(col.BaseColumnName)
                c.IsKey = col.IsKey.GetValueOrDefault()
                c.IsIdentity = col.IsAutoIncrement.GetValueOrDefault()
                c.Nullable = col.AllowDBNull.GetValueOrDefault(True)
            End If
            rs.Cols.Add(c)
        Next
        Return rs
    End Function

    Private Sub SendResult(ByVal rs As ResultSet, ByVal f As Frame)
        W.ColMetadata(rs.Cols)
        If Browse Then
            W.TabName(rs.Tables)
            W.ColInfoToken(rs.Cols)
        End If
        If Not FmtOnly Then
            For Each r In rs.Rows
                W.Row(rs.Cols, r)
            Next
        End If
        Done(f, &HC1, If(FmtOnly, 0, rs.Rows.Count), True)
    End Sub

    Private Sub RunSelect(ByVal toks As List(Of Token), ByVal f As Frame)
        Dim b As New Binder(Me, f)
        Dim tr As New Translator(toks, b, Me)
        Dim sql As String = tr.Statement("SELECT")
        If tr.HasInto Then
            If FmtOnly Then Return
            Dim n As Integer = Guarded(Function()
                                           Using cmd = MakeCmd(sql, b)
                                               Return cmd.ExecuteNonQuery()
                                           End Using
                                       End Function)
            RowCount = n
            Done(f, &HC1, n, True)
            Return
        End If
        Dim rs As ResultSet = Guarded(Function() Query(sql, b, tr.OutNames))
        If rs Is Nothing Then Return
        RowCount = rs.Rows.Count
        SendResult(rs, f)
    End Sub

    Private Sub RunDml(ByVal kind As String, ByVal toks As List(Of Token), ByVal f As Frame)
        Dim b As New Binder(Me, f)
        Dim tr As New Translator(toks, b, Me)
        Dim sql As String = tr.Statement(kind)
        If FmtOnly Then Return
        Dim n As Long = Guarded(Function()
                                    Dim cnt As Long = 0
                                    Using cmd = MakeCmd(sql, b)
                                        If tr.IdentityCol IsNot Nothing Then
                                            Dim last As Object = Nothing
                                            Using rd = cmd.ExecuteReader()
                                                While rd.Read()
                                                    cnt += 1
                                                    last = rd.GetValue(0)
                                                End While
                                            End Using
                                            If cnt > 0 Then LastIdentity = Convert.ToDecimal(last)
                                        Else
                                            cnt = cmd.ExecuteNonQuery()
                                        End If
                                    End Using
                                    If tr.ExplicitIdentity AndAlso cnt > 0 Then Raw("SELECT tsql.bump_identity($1, $2)", tr.InsertTable, tr.IdentityCol)
                                    Return cnt
                                End Function)
        RowCount = n
        Done(f, If(kind = "INSERT", &HC3, If(kind = "DELETE", &HC4, &HC5)), n, True)
    End Sub

    Private Shared Function Tok(ByVal k As TokKind, ByVal text As String) As Token
        Return New Token With {.Kind = k, .Text = text, .Upper = text.ToUpperInvariant()}
    End Function

    Private Sub RunSelectAssign(ByVal s As Stmt, ByVal f As Frame)
        If s.Toks.Count = 0 Then
            ' SELECT @a = 1, @b = @c : no table, one row
            For Each a In s.Assigns
                Assign(f, CStr(a(0)), EvalAssignExpr(CStr(a(0)), CStr(a(1)), CType(a(2), List(Of Token)), f))
            Next
            RowCount = 1
            Return
        End If
        Dim toks As New List(Of Token) From {Tok(TokKind.Ident, "SELECT")}
        For k As Integer = 0 To s.Assigns.Count - 1
            If k > 0 Then toks.Add(Tok(TokKind.Comma, ","))
            Dim a() As Object = s.Assigns(k)
            Dim expr As List(Of Token) = CType(a(2), List(Of Token))
            If CStr(a(1)) <> "=" Then
                toks.Add(Tok(TokKind.Var, CStr(a(0)))) : toks.Add(Tok(TokKind.Op, CStr(a(1)).Substring(0, 1))) : toks.Add(Tok(TokKind.LParen, "("))
                toks.AddRange(expr)
                toks.Add(Tok(TokKind.RParen, ")"))
            Else
                toks.AddRange(expr)
            End If
        Next
        toks.AddRange(s.Toks)
        Dim b As New Binder(Me, f)
        Dim sql As String = New Translator(toks, b, Me).Statement("SELECT")
        Dim rs As ResultSet = Guarded(Function() Query(sql, b, Nothing))
        If rs IsNot Nothing AndAlso rs.Rows.Count > 0 Then
            Dim last() As Object = rs.Rows(rs.Rows.Count - 1)
            For k As Integer = 0 To s.Assigns.Count - 1
                Assign(f, CStr(s.Assigns(k)(0)), last(k))
            Next
        End If
        RowCount = If(rs Is Nothing, 0, rs.Rows.Count)
    End Sub

    ' ---- procedures ----

    Private Sub ExecProc(ByVal s As Stmt, ByVal f As Frame)
        Dim args As New List(Of RpcArg)
        For Each a In s.Args
            Dim ra As New RpcArg With {.Name = a.Name, .IsByRef = a.IsOutput, .IsDefault = a.Value Is Nothing}
            If a.Value IsNot Nothing Then
                If a.Value.Count = 1 AndAlso a.Value(0).Kind = TokKind.Ident AndAlso a.Value(0).Upper <> "NULL" Then
                    ra.Value = a.Value(0).Text
                Else
                    ra.Value = EvalExpr(a.Value, f)
                End If
                If a.IsOutput AndAlso a.Value.Count = 1 AndAlso a.Value(0).Kind = TokKind.Var Then ra.VarName = a.Value(0).Text
            End If
            args.Add(ra)
        Next
        Dim status As Integer = CallProc(s.Name, args, f)
        For Each ra In args
            If ra.VarName IsNot Nothing AndAlso ra.OutType IsNot Nothing Then Assign(f, ra.VarName, ra.OutValue)
        Next
        If s.RetVar IsNot Nothing Then Assign(f, s.RetVar, status)
    End Sub

    Public Function CallProc(ByVal name As String, ByVal args As List(Of RpcArg), ByVal caller As Frame) As Integer
        Dim parts() As String = name.Split("."c)
        Dim simple As String = parts(parts.Length - 1).Trim("["c, "]"c)
        If simple.ToLowerInvariant() = "sp_executesql" Then Return ExecuteSql(args, caller)
        Dim sch As String = Schema
        If parts.Length >= 3 AndAlso parts(0) <> "" Then sch = parts(0).Trim("["c, "]"c).ToLowerInvariant()
        Dim def As RoutineDef = Catalog.GetRoutine(Pg, sch, simple.ToLowerInvariant())
        If def Is Nothing OrElse def.IsFunction Then Throw New TsqlError(2812, "Could not find stored procedure '" & name & "'.")
        Dim f As New Frame With {.InProc = True, .ProcName = def.Name, .InTry = If(caller Is Nothing, 0, caller.InTry)}
        BindParams(def.Name, def.Params, args, f)
        Dim saved As Boolean = NoCount
        Try
            ExecList(def.Body, f)
        Catch sig As Signal When sig.Kind = "RETURN"
        Finally
            NoCount = saved
        End Try
        CollectOutputs(def.Params, args, f)
        Return f.ReturnValue
    End Function

    Private Sub BindParams(ByVal procName As String, ByVal params As List(Of VarDecl), ByVal args As List(Of RpcArg), ByVal f As Frame)
        Dim used(args.Count - 1) As Boolean
        For pi As Integer = 0 To params.Count - 1
            Dim d As VarDecl = params(pi)
            Dim a As RpcArg = Nothing
            For k As Integer = 0 To args.Count - 1
                Dim an As String = If(args(k).Name, "")
                If an <> "" AndAlso Not an.StartsWith("@") Then an = "@" & an
                If an <> "" AndAlso String.Equals(an, d.Name, StringComparison.OrdinalIgnoreCase) Then a = args(k) : used(k) = True : Exit For
            Next
            If a Is Nothing AndAlso pi < args.Count AndAlso String.IsNullOrEmpty(args(pi).Name) Then a = args(pi) : used(pi) = True
            Dim slot As New VarSlot With {.Type = d.Type}
            If a Is Nothing OrElse a.IsDefault Then
                If d.Init Is Nothing Then Throw New TsqlError(201, "Procedure or function '" & procName & "' expects parameter '" & d.Name & "', which was not supplied.", 16, True, 4)
                slot.Value = ConvertTo(EvalExpr(d.Init, New Frame), d.Type)
            Else
                If a.IsByRef AndAlso Not d.IsOutput Then Throw New TsqlError(8162, "The formal parameter """ & d.Name & """ was not declared as an OUTPUT parameter, but the actual parameter passed in requested output.")
                slot.Value = ConvertTo(a.Value, d.Type)
            End If
            f.Vars(d.Name) = slot
        Next
        For k As Integer = 0 To args.Count - 1
            If Not used(k) Then
                If String.IsNullOrEmpty(args(k).Name) Then Throw New TsqlError(8144, "Procedure or function " & procName & " has too many arguments specified.")
                Throw New TsqlError(8145, args(k).Name & " is not a parameter for procedure " & procName & ".")
            End If
        Next
    End Sub

    Private Sub CollectOutputs(ByVal params As List(Of VarDecl), ByVal args As List(Of RpcArg), ByVal f As Frame)
        For Each a In args
            If Not a.IsByRef Then Continue For
            Dim an As String = If(a.Name, "")
            If an <> "" AndAlso Not an.StartsWith("@") Then an = "@" & an
            For pi As Integer = 0 To params.Count - 1
                Dim d As VarDecl = params(pi)
                If (an <> "" AndAlso String.Equals(an, d.Name, StringComparison.OrdinalIgnoreCase)) OrElse (an = "" AndAlso args.IndexOf(a) = pi) Then
                    If d.IsOutput Then
                        a.OutValue = f.Vars(d.Name).Value
                        a.OutType = d.Type
                    End If
                    Exit For
                End If
            Next
        Next
    End Sub

    ' sp_executesql @stmt, @params, @p1 = ..., ...
    Private Function ExecuteSql(ByVal args As List(Of RpcArg), ByVal caller As Frame) As Integer
        If args.Count = 0 Then Throw New TsqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.", 16, True, 4)
        Dim stmt As String = TdsWriter.ToText(args(0).Value)
        Dim decl As String = If(args.Count > 1 AndAlso Not TypeOf args(1).Value Is DBNull, TdsWriter.ToText(args(1).Value), "")
        Dim rest As List(Of RpcArg) = args.Skip(2).ToList()
        Dim decls As New List(Of VarDecl)
        If decl.Trim() <> "" Then decls = New Parser(decl).ParseDecls(True)
        Dim f As New Frame With {.InProc = True, .InTry = If(caller Is Nothing, 0, caller.InTry)}
        BindParams("sp_executesql", decls, rest, f)
        Try
            ExecList(Parser.ParseBatch(stmt), f)
        Catch sig As Signal When sig.Kind = "RETURN"
        End Try
        CollectOutputs(decls, rest, f)
        Return 0
    End Function

End Class
