Imports System.Data.SqlClient
Imports System.IO

Public Class InstallDB

#Region "Declarations"

    Dim CnnStr As String = ""
    ''' <summary>
    ''' Set once by Main and read by GetConnString, so Main must run before any other routine here
    ''' can connect.
    ''' </summary>
    Dim DBServer As String
    Dim DBName As String
    Dim DBUser As String
    Dim DBPwd As String
    ''' <summary>
    ''' Holds the install folder with forward slashes turned into backslashes and one trailing
    ''' backslash removed, because every script path appends "\DB Scripts\...".
    ''' </summary>
    Dim DBPath As String
    ''' <summary>
    ''' Accumulates failures from splitting, running and existence checks, one message per entry,
    ''' each ending in vbLf, so the caller can read every error after Main returns instead of
    ''' stopping at the first.
    ''' </summary>
    Public DbErrors As String = "" 'this member is used to trace the errors and is accessible outside (used by Msi)

#End Region

    ''' <param name="Server">Get Server Name</param>
    ''' <param name="Database">Get Name of database</param>
    ''' <param name="UserId">Get User name</param>
    ''' <param name="Password">Get Password</param>
    ''' <param name="AppPath">Get Application Path</param>
    ''' <remarks>Contains flow logic and error Trapiing</remarks>

    Sub Main(ByVal Server As String, ByVal Database As String, ByVal UserId As String, ByVal Password As String, ByVal AppPath As String)
        DBServer = Server
        DBName = Database
        DBUser = UserId
        DBPwd = Password
        ' Example: "C:/App/" becomes "C:\App\" here and "C:\App" after the next check, so
        ' "C:\App\DB Scripts\SQL_TABLES.sql" has no doubled separator.
        DBPath = Replace(AppPath, "/", "\")
        If DBPath.Length > 0 Then
            If DBPath.Substring(DBPath.Length - 1, 1) = "\" Then DBPath = DBPath.Substring(0, DBPath.Length - 1)
        End If
        Try
            ' Nothing is created or run when the database is missing or the check fails, since
            ' DatabaseExists returns False in both cases.
            If DatabaseExists(DBName) Then
                ' Order matters: views, procedures and functions are run after the tables they may
                ' refer to, default data after the schema, and updates last. Each file catches its
                ' own errors, so a failed file does not stop the later ones.
                RunScripts(DBName)
                RunSampleDataScripts(DBName)

                RunDBUpdates(DBName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


#Region "DB Scripts"

    Private Sub CreateDB(ByVal DBName As String)
        'This routine will create a new database
        Try
            Dim sqlConn As New SqlConnection()
            sqlConn.ConnectionString = GetConnString("Master")
            ' Doubling any closing bracket keeps the name inside one bracketed identifier, for
            ' example a]b becomes [a]]b].
            Dim sqlStmt As String = "CREATE DATABASE [" & Replace(DBName, "]", "]]") & "]"
            Dim sqlCmd As New SqlCommand(sqlStmt, sqlConn)
            Try
                sqlConn.Open() 'open
                sqlCmd.ExecuteNonQuery()
            Finally
                If sqlConn.State = ConnectionState.Open Then sqlConn.Close() 'close
            End Try
        Catch er As Exception
            MsgBox("Error In DB Installation:" & er.Message, MsgBoxStyle.OkOnly, "FenteTec")
        End Try
    End Sub

    ''' <summary>
    ''' A script file that is absent is skipped without any message; only the files present are
    ''' split and run.
    ''' </summary>
    Private Sub RunScripts(ByVal dbName As String)
        'This routine will run the following scripts

        If File.Exists(DBPath & "\DB Scripts\SQL_TABLES.sql") Then
            Dim tableStatements() As String = GetScriptStatements(IO.File.OpenText(DBPath & "\DB Scripts\SQL_TABLES.sql").ReadToEnd)
            ExecuteStatements(tableStatements, dbName)
        End If
        If File.Exists(DBPath & "\DB Scripts\SQL_VIEWS.sql") Then
            Dim viewStatements() As String = GetScriptStatements(IO.File.OpenText(DBPath & "\DB Scripts\SQL_VIEWS.sql").ReadToEnd)
            ExecuteStatements(viewStatements, dbName)
        End If

        If File.Exists(DBPath & "\DB Scripts\SQL_PROCEDURES.sql") Then
            Dim procStatements() As String = GetScriptStatements(IO.File.OpenText(DBPath & "\DB Scripts\SQL_PROCEDURES.sql").ReadToEnd)
            ExecuteStatements(procStatements, dbName)
        End If

        If File.Exists(DBPath & "\DB Scripts\SQL_FUNCTIONS.sql") Then
            Dim funcStatements() As String = GetScriptStatements(IO.File.OpenText(DBPath & "\DB Scripts\SQL_FUNCTIONS.sql").ReadToEnd)
            ExecuteStatements(funcStatements, dbName)
        End If

    End Sub

    Private Sub RunSampleDataScripts(ByVal dbName As String)
            If File.Exists(DBPath & "\DB Scripts\SQL_DefaultData.sql") Then
                Dim NewDataStatements() As String = GetScriptStatements(IO.File.OpenText(DBPath & "\DB Scripts\SQL_DefaultData.sql").ReadToEnd)
                ExecuteStatements(NewDataStatements, dbName)
            End If
    End Sub
    ''' <summary>
    ''' This Function is used to populate the database with values need for migration
    ''' </summary>
    Private Sub RunDBUpdates(ByVal dbName As String)
        If File.Exists(DBPath & "\DB Scripts\SQL_UPDATES.sql") Then
            Dim updateStatements() As String = GetScriptStatements(IO.File.OpenText(DBPath & "\DB Scripts\SQL_UPDATES.sql").ReadToEnd)
            ExecuteStatements(updateStatements, dbName)
        End If
    End Sub

#End Region

#Region "Execution"

        ''' <summary>
        ''' Uses one connection per script file. On the first failing statement the catch ends the
        ''' loop, so the rest of that file is not run and only one message is added to DbErrors.
        ''' </summary>
        Private Sub ExecuteStatements(ByVal tableStatements() As String, ByVal dbName As String)
        'This routine will execute the queries
        Try
            If tableStatements.Length > 0 Then
                Dim sqlConn As New SqlConnection
                sqlConn.ConnectionString = GetConnString(dbName)
                sqlConn.Open()
                Dim sqlComm As New SqlCommand(String.Empty, sqlConn)
                ' Zero removes the command time limit, so long table or data scripts are not cut
                ' off.
                sqlComm.CommandTimeout = 0
                For Each tableStatement As String In tableStatements
                    ' Skips empty or whitespace-only pieces, such as the text left after the final
                    ' separator.
                    If Trim(tableStatement) <> "" Then
                        sqlComm.CommandText = tableStatement
                        sqlComm.ExecuteNonQuery()
                    End If
                Next
            End If
        Catch ex As Exception
            DbErrors &= "Error Excuting Query:" & ex.Message & vbLf
        End Try
    End Sub

    Private Function GetScriptStatements(ByVal p As String) As String()
        'Description: This routine reads the sql files to build a query
        Try
            ' Splits on "GO" followed by CRLF with no limit on the number of pieces, and the text
            ' comparison also matches "go" or "Go". Example: "A" CRLF "GO" CRLF "B" gives "A" CRLF
            ' and "B".
            Return Split(p, "GO" & vbCrLf, -1, CompareMethod.Text)
        Catch ex As Exception
            DbErrors &= "Error in Building Query:" & ex.Message & vbLf
            Return Nothing
        End Try
    End Function

#End Region

#Region "Support Functions"

        ''' <summary>
        ''' Uses SQL Server login credentials. Callers pass "Master" for server-level work and the
        ''' target name when running scripts.
        ''' </summary>
        Private Function GetConnString(ByVal databaseName As String) As String
        'This FUNCTION compose the connection string for the required DB
        Return "Server=" & DBServer & ";Initial Catalog=" & databaseName & "; User ID=" & DBUser & "; Password=" & DBPwd & ";"
    End Function

    ''' <summary>
    ''' Returns True only when the query on master finds at least one database with this name. A
    ''' failed connection shows a message box and a failed query adds to DbErrors. In both cases
    ''' Exit Function returns the default False.
    ''' </summary>
    Private Function DatabaseExists(ByVal dbName As String) As Boolean
        'Check if a database exists

        Dim sqlComm As New SqlCommand
        Dim sqlConn As SqlConnection
        Dim dbExists As Boolean = False
        Try
            sqlConn = New SqlConnection()
            sqlConn.ConnectionString = GetConnString("Master")
            With sqlConn
                If .State = ConnectionState.Open Then .Close()
                .Open()
            End With
        Catch er As Exception
            MsgBox("Error In DB Installation:" & er.Message, MsgBoxStyle.OkOnly, "FenteTec")
            Exit Function
        End Try
        Try
            sqlComm.Connection = sqlConn
            sqlComm.CommandText = "Select count(dbid) from sysdatabases where name = @name"
            ' Passing the name as a parameter keeps it out of the SQL text, and a Nothing name is
            ' sent as an empty string.
            sqlComm.Parameters.AddWithValue("@name", If(dbName, String.Empty))
            ' ExecuteScalar returns the count, which is turned into text and then into an Integer
            ' before the comparison with zero.
            dbExists = CType(sqlComm.ExecuteScalar.ToString, Integer) > 0
        Catch ex As Exception
            DbErrors &= "Error In DB Installation:" & ex.Message & vbLf
            Exit Function
        End Try
        If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        sqlComm = Nothing
        sqlConn = Nothing
        Return dbExists
    End Function

#End Region


End Class
