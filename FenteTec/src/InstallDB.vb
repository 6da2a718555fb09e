' Creates a SQL Server database when it is missing, then runs the script files in a "DB Scripts"
' folder under the given application path against it. InstallDB stores the server, login and path
' in fields that GetConnString and the script runners read, so it must be called before any other
' member. Each script file is split into batches on "GO" plus a line break, and the batches run in
' order on one connection to the target database. Errors are shown in a message box instead of
' being thrown, so a failed step lets the later steps still run.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Public Class InstallDB
    Private CnnStr As String = ""

#Region "Custom Variables For the class"
    Private DBServer As String
    Private DBName As String
    Private DBUser As String
    Private DBPwd As String
    Private DBPath As String


#End Region


    ''' <summary>
    ''' Despite sharing the class name, this is an ordinary method, not a constructor. It runs
    ''' table, view, procedure and function scripts first, then updates, then default data.
    ''' </summary>
    Public Sub InstallDB(ByVal Server As String, ByVal Database As String, ByVal UserId As String, ByVal Password As String, ByVal AppPath As String)

        DBServer = Server
        DBName = Database
        DBUser = UserId
        DBPwd = Password

        ' Forward slashes become backslashes and one trailing backslash is dropped. For example,
        ' "C:/App/" becomes "C:\App", so joining "\DB Scripts\" gives no double backslash.
        DBPath = Replace(AppPath, "/", "\")

        If DBPath.Length > 0 Then
            If DBPath.Substring(DBPath.Length - 1, 1) = "\" Then
                DBPath = DBPath.Substring(0, DBPath.Length - 1)
            End If
        End If

        ' Check if the DB already exists
        If DatabaseExists(DBName) = False Then
            ' If the DB Doesnot exist, create it by executing installation script

            CreateDB(DBName)
        End If

        ' The existence check is repeated after CreateDB, so if creation failed no script is run
        ' against a database that is not there.
        If DatabaseExists(DBName) = True Then
            ' Run Schema Change Scripts, if the DB existed
            ' Create and run scripts
            RunScripts(DBName)
            RunDBUpdates(DBName)
            RunSampleDataScripts(DBName)
        End If
    End Sub

    Private Sub CreateDB(ByVal DBName As String)

        Try

            Dim Conn As New SqlConnection
            Dim Sqlcmd As SqlCommand
            Dim strsql As String

            Conn.ConnectionString = GetConnString("Master")

            ' Doubling "]" keeps the name one bracketed identifier. For example, a]b becomes
            ' [a]]b].
            strsql = "CREATE DATABASE [" & DBName.Replace("]", "]]") & "]"

            Sqlcmd = New SqlCommand(strsql, Conn)

            Try
                Conn.Open()
                Sqlcmd.ExecuteNonQuery()

            Finally
                If Conn.State = ConnectionState.Open Then
                    Conn.Close()
                End If

            End Try
        Catch ex As Exception
            MsgBox("Error In DB Installation:" & ex.Message, , "DBInstaller")
        End Try
    End Sub

    Private Sub RunScripts(ByVal dbName As String)

        ' A missing file is skipped without a message. Tables are created before views, procedures
        ' and functions.
        If IO.File.Exists(DBPath & "\DB Scripts\" & "SQL_TABLES.sql") Then
            Dim tables() As String = GetScriptStatements(File.OpenText(DBPath & "\DB Scripts\" & "SQL_TABLES.sql").ReadToEnd)
            ExecuteStatements(tables, dbName)
        End If
        If IO.File.Exists(DBPath & "\DB Scripts\" & "SQL_VIEWS.sql") Then
            Dim views() As String = GetScriptStatements(System.IO.File.OpenText(DBPath & "\DB Scripts\" & "SQL_VIEWS.sql").ReadToEnd)
            ExecuteStatements(views, dbName)
        End If
        If IO.File.Exists(DBPath & "\DB Scripts\" & "SQL_PROCEDURES.sql") Then
            Dim procs() As String = GetScriptStatements(File.OpenText(DBPath & "\DB Scripts\" & "SQL_PROCEDURES.sql").ReadToEnd)
            ExecuteStatements(procs, dbName)
        End If
        If IO.File.Exists(DBPath & "\DB Scripts\" & "SQL_FUNCTIONS.sql") Then
            Dim funcs() As String = GetScriptStatements(File.OpenText(DBPath & "\DB Scripts\" & "SQL_FUNCTIONS.sql").ReadToEnd)
            ExecuteStatements(funcs, dbName)
        End If

        
    End Sub

    Private Sub RunSampleDataScripts(ByVal dbName As String)

        If IO.File.Exists(DBPath & "\DB Scripts\" & "SQL_DefaultData.sql") Then
            Dim data() As String = GetScriptStatements(File.OpenText(DBPath & "\DB Scripts\" & "SQL_DefaultData.sql").ReadToEnd)
            ExecuteStatements(data, dbName)
        End If
    End Sub

    Private Sub RunDBUpdates(ByVal dbName As String)

        If IO.File.Exists(DBPath & "\DB Scripts\" & "SQL_UPDATES.sql") Then
            Dim update() As String = GetScriptStatements(File.OpenText(DBPath & "\DB Scripts\" & "SQL_UPDATES.sql").ReadToEnd)
            ExecuteStatements(update, dbName)
        End If
    End Sub

    Private Sub ExecuteStatements(ByVal tableStatements() As String, ByVal dbName As String)
        Try
            ' The first batch that fails stops the rest of that file's batches and shows its
            ' message. Blank batches, such as the text after a final GO, are skipped. A Nothing
            ' array from GetScriptStatements fails on Length and is reported the same way.
            If tableStatements.Length > 0 Then
                Dim Conn As New SqlConnection
                Conn.ConnectionString = GetConnString(dbName)
                Conn.Open()

                Dim SqlCmd As New SqlCommand(String.Empty, Conn)

                For Each tableStatement As String In tableStatements
                    If Not Trim(tableStatement) = "" Then
                        SqlCmd.CommandText = tableStatement
                        SqlCmd.ExecuteNonQuery()
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox("Error In DB Installation:" & ex.Message, , "DBInstaller")
        End Try
    End Sub

    Private Function GetScriptStatements(ByVal p As String) As String()
        Try
            ' vbTextCompare matches "go" in any case. The text "A" CR LF "GO" CR LF "B" splits
            ' into "A" CR LF and "B". A GO at the very end of the file with no line break after it
            ' stays inside the last batch.
            Return Split(p, "GO" & vbNewLine, , vbTextCompare)
        Catch ex As Exception
            MsgBox("Error In DB Installation:" & ex.Message, , "DBInstaller")
        End Try
        Return Nothing
    End Function

    Private Function GetConnString(ByVal databaseName As String) As String
        ' The login is SQL authentication. Passing "Master" connects at server level for the
        ' create and existence checks.
        Return "Server=" & DBServer & ";Initial Catalog=" & databaseName & "; User ID=" & DBUser & "; Password=" & DBPwd & ";"
    End Function

    Private Function DatabaseExists(ByVal dbName As String) As Boolean
        Dim Cmd As SqlCommand = New SqlCommand
        ' The result stays False when connecting or querying fails. InstallDB then treats an
        ' unreachable server as a missing database and tries CreateDB, which reports its own
        ' error.
        DatabaseExists = False

        Dim Conn As SqlConnection
        Try
            Conn = New SqlConnection()
            Conn.ConnectionString = GetConnString("Master")

            With Conn
                If .State = ConnectionState.Open Then
                    .Close()
                End If
                .Open()
            End With
        Catch ex As Exception
            MsgBox("Error In DB Installation:" & ex.Message, , "DBInstaller")
            Exit Function
        End Try

        Try
            Cmd.Connection = Conn
            Cmd.CommandText = "Select count(dbid) from sysdatabases where name = @name"
            Cmd.Parameters.AddWithValue("@name", If(dbName, String.Empty))
            ' The name is passed as a parameter. A Nothing name is sent as an empty string, which
            ' matches no row, so the count is 0 and the result is False.
            DatabaseExists = CInt(Cmd.ExecuteScalar().ToString) > 0
        Catch ex As Exception
            MsgBox("Error In DB Installation:" & ex.Message, , "DBInstaller")
            Exit Function
        End Try

        If Conn.State = ConnectionState.Open Then
            Conn.Close()
        End If
        Cmd = Nothing
        Conn = Nothing
    End Function

End Class
