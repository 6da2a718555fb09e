Imports System.Data.SqlClient
Imports System.IO
Imports FenteTec

''' <summary>
''' Gives a test a new FenteTec database the way the program's first run makes it: the server
''' settings go to GatePass.ini through WriteToINIFile, and InstallDB runs the DB Scripts.
''' </summary>
Public Class TestDatabase
    ''' <summary>The SQL Server stand-in on this machine and its configured login.</summary>
    Public Const strServer As String = "127.0.0.1"
    Public Const strUser As String = "sa"
    Public Const strPassword As String = "FenteTec"

    ''' <summary>Drops FenteTecDB and GatePass.ini, so the next start is a first run.</summary>
    Public Shared Sub Drop()
        SqlConnection.ClearAllPools()
        Using cnnMaster As New SqlConnection("Server=" & strServer & ";Initial Catalog=Master;User ID=" & strUser & ";Password=" & strPassword)
            cnnMaster.Open()
            Dim cmdDrop As New SqlCommand("IF EXISTS (SELECT * FROM sysdatabases WHERE name = 'FenteTecDB') DROP DATABASE FenteTecDB", cnnMaster)
            cmdDrop.ExecuteNonQuery()
        End Using
        File.Delete(Path.Combine(Application.StartupPath, "GatePass.ini"))
    End Sub

    ''' <summary>Creates a new FenteTecDB with its default data, and the GatePass.ini that points at it.</summary>
    Public Shared Sub Create()
        Drop()
        Dim objInstall As New InstallDB
        objInstall.InstallDB(strServer, CALVAVEXLib.strDataBaseName, strUser, strPassword, Application.StartupPath)
        CALVAVEXLib.WriteToINIFile(strUser, strPassword, strServer, False)
        CALVAVEXLib.EstablishConnection(strUser, strPassword, CALVAVEXLib.strDataBaseName, strServer)
    End Sub

    ''' <summary>Runs a statement of the test's own on FenteTecDB.</summary>
    Public Shared Sub Execute(ByVal strSql As String)
        Using cnnTest As New SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
            cnnTest.Open()
            Dim cmdTest As New SqlCommand(strSql, cnnTest)
            cmdTest.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The first column of the first row a query returns.</summary>
    Public Shared Function Scalar(ByVal strSql As String) As Object
        Using cnnTest As New SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
            cnnTest.Open()
            Dim cmdTest As New SqlCommand(strSql, cnnTest)
            Return cmdTest.ExecuteScalar()
        End Using
    End Function
End Class
