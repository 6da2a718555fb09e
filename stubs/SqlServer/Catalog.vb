' Stand-in for Microsoft SQL Server: PostgreSQL setup and the shared caches (declared-case names, table
' columns and identity, parsed procedures) that all sessions use.

Public Class RoutineDef
    Public Name As String
    Public IsFunction As Boolean
    Public Params As List(Of VarDecl)
    Public Body As List(Of Stmt)
    Public ReturnType As SqlType
    Public Text As String
End Class

Public Module Catalog
    Private ReadOnly lk As New Object
    Private names As New Dictionary(Of String, String)
    Private tables As New Dictionary(Of String, TableInfo)
    Private routines As New Dictionary(Of String, RoutineDef)
    Private tinyints As New Dictionary(Of String, Boolean)

    Public Sub Setup(ByVal baseConn As String)
        Using c As New NpgsqlConnection(baseConn & ";Database=postgres")
            c.Open()
            Dim exists As Object = New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = 'tds'", c).ExecuteScalar()
            If exists Is Nothing Then
                Exec(c, "CREATE DATABASE tds TEMPLATE template0 ENCODING 'UTF8' LOCALE_PROVIDER icu ICU_LOCALE 'und' LOCALE 'C.UTF-8'")
                Exec(c, "ALTER DATABASE tds SET datestyle TO 'ISO, MDY'")
            End If
        End Using
        Using c As New NpgsqlConnection(baseConn & ";Database=tds")
            c.Open()
            Dim sql As String = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "pg_setup.sql"))
            Exec(c, sql)
            Using rd = New NpgsqlCommand("SELECT lname, name FROM tsql.names", c).ExecuteReader()
                While rd.Read()
                    names(rd.GetString(0)) = rd.GetString(1)
                End While
            End Using
        End Using
        NpgsqlConnection.ClearAllPools()
    End Sub

    Public Sub Exec(ByVal c As NpgsqlConnection, ByVal sql As String)
        Using cmd As New NpgsqlCommand(sql, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' the name as declared in CREATE TABLE/VIEW for a lower-case PostgreSQL name
    Public Function DisplayName(ByVal lname As String) As String
        SyncLock lk
            Dim d As String = Nothing
            If names.TryGetValue(lname, d) Then Return d
        End SyncLock
        ' A name that was never registered comes back in PostgreSQL's lower case, whereas SQL
        ' Server reports an object by the spelling it was declared with.
        Return lname
    End Function

    ' remembers a declared name: the first spelling of a bare name, and each table's own column spelling
    Public Sub RegisterName(ByVal pg As NpgsqlConnection, ByVal display As String, Optional ByVal table As String = Nothing)
        If table IsNot Nothing Then RegisterName(pg, display)
        Dim l As String = If(table Is Nothing, "", table.ToLowerInvariant() & ".") & display.ToLowerInvariant()
        SyncLock lk
            Dim cur As String = Nothing
            If names.TryGetValue(l, cur) AndAlso (table Is Nothing OrElse cur = display) Then Return
            names(l) = display
        End SyncLock
        Using cmd As New NpgsqlCommand("INSERT INTO tsql.names (lname, name) VALUES ($1, $2) ON CONFLICT (lname) DO UPDATE SET name = EXCLUDED.name", pg)
            cmd.Parameters.AddWithValue(l)
            cmd.Parameters.AddWithValue(display)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private relnames As New Dictionary(Of UInteger, String)

    ' the declared name of a column as its own table declared it (SELECT * keeps each table's spelling)
    Public Function ColumnDisplay(ByVal pg As NpgsqlConnection, ByVal tableOid As UInteger, ByVal col As String) As String
        Dim rel As String = Nothing
        SyncLock lk
            relnames.TryGetValue(tableOid, rel)
        End SyncLock
        If rel Is Nothing Then
            Using cmd As New NpgsqlCommand("SELECT relname::text FROM pg_class WHERE oid = $1", pg)
                cmd.Parameters.Add(New NpgsqlParameter With {.Value = tableOid, .NpgsqlDbType = NpgsqlDbType.Oid})
                rel = If(TryCast(cmd.ExecuteScalar(), String), "")
            End Using
            SyncLock lk
                relnames(tableOid) = rel
            End SyncLock
        End If
        Dim d As String = Nothing
        SyncLock lk
            If names.TryGetValue(rel & "." & col, d) Then Return d
        End SyncLock
        Return DisplayName(col)
    End Function

    Public Sub Invalidate()
        SyncLock lk
            tables.Clear()
            routines.Clear()
            tinyints.Clear()
            relnames.Clear()
        End SyncLock
    End Sub

    Public Function TableInfoFor(ByVal pg As NpgsqlConnection, ByVal schema As String, ByVal pgName As String) As TableInfo
        Dim key As String = schema & "|" & pgName
        SyncLock lk
            Dim ti As TableInfo = Nothing
            ' Column lists stay cached by schema and name until Invalidate clears them. A column
            ' added or dropped without a call to Invalidate is therefore not seen here, while SQL
            ' Server's catalog shows such a change at once.
            If tables.TryGetValue(key, ti) Then Return ti
        End SyncLock
        Dim info As TableInfo = Nothing
        Using cmd As New NpgsqlCommand("SELECT a.attname, coalesce(pg_get_expr(d.adbin, d.adrelid) LIKE 'nextval(%', false) FROM pg_attribute a " &
                                       "LEFT JOIN pg_attrdef d ON d.adrelid = a.attrelid AND d.adnum = a.attnum " &
                                       "WHERE a.attrelid = to_regclass($1) AND a.attnum > 0 AND NOT a.attisdropped ORDER BY a.attnum", pg)
            cmd.Parameters.AddWithValue(pgName)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    If info Is Nothing Then info = New TableInfo
                    info.Cols.Add(rd.GetString(0))
                    If rd.GetBoolean(1) AndAlso info.IdentityCol Is Nothing Then info.IdentityCol = rd.GetString(0)
                End While
            End Using
        End Using
        If info IsNot Nothing AndAlso Not pgName.StartsWith("""#") Then
            SyncLock lk
                tables(key) = info
            End SyncLock
        End If
        Return info
    End Function

    Public Function IsTinyint(ByVal pg As NpgsqlConnection, ByVal tableOid As UInteger, ByVal attnum As Short) As Boolean
        Dim key As String = tableOid & "." & attnum
        SyncLock lk
            Dim b As Boolean
            If tinyints.TryGetValue(key, b) Then Return b
        End SyncLock
        Dim r As Boolean
        Using cmd As New NpgsqlCommand("SELECT atttypid = 'tsql.tinyint'::regtype FROM pg_attribute WHERE attrelid = $1 AND attnum = $2", pg)
            cmd.Parameters.Add(New NpgsqlParameter With {.Value = tableOid, .NpgsqlDbType = NpgsqlDbType.Oid})
            cmd.Parameters.AddWithValue(attnum)
            r = Object.Equals(cmd.ExecuteScalar(), True)
        End Using
        SyncLock lk
            tinyints(key) = r
        End SyncLock
        Return r
    End Function

    Public Function GetRoutine(ByVal pg As NpgsqlConnection, ByVal schema As String, ByVal lname As String) As RoutineDef
        Dim key As String = schema & "." & lname
        SyncLock lk
            Dim r As RoutineDef = Nothing
            If routines.TryGetValue(key, r) Then Return r
        End SyncLock
        Dim text As String
        Using cmd As New NpgsqlCommand("SELECT definition FROM tsql.procs WHERE schema_name = $1 AND lname = $2", pg)
            cmd.Parameters.AddWithValue(schema)
            cmd.Parameters.AddWithValue(lname)
            text = TryCast(cmd.ExecuteScalar(), String)
        End Using
        If text Is Nothing Then Return Nothing
        Dim def As RoutineDef = Parser.ParseRoutine(text)
        SyncLock lk
            routines(key) = def
        End SyncLock
        Return def
    End Function

End Module
