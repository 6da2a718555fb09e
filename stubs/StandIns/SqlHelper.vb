' Stand-in for SqlHelper of Microsoft's Data Access Application Block
' (Microsoft.ApplicationBlocks.Data), which no package registry serves. Only the Shared Execute*
' overloads FenteTec calls; each runs its command for real over System.Data.SqlClient.
Imports System.Data
Imports System.Data.SqlClient

Namespace Microsoft.ApplicationBlocks.Data

    ''' <summary>
    ''' A connection string opens its own connection and closes it afterwards. A closed
    ''' SqlConnection is opened for the call and closed again; an open one is left open. A
    ''' SqlTransaction runs on its own connection. The SqlParameter objects passed are the caller's,
    ''' so output values can be read from them after the call.
    ''' </summary>
    Public NotInheritable Class SqlHelper

        Private Sub New()
        End Sub

        Public Shared Function ExecuteNonQuery(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
            Using cn As New SqlConnection(connectionString)
                Return ExecuteNonQuery(cn, commandType, commandText, commandParameters)
            End Using
        End Function

        Public Shared Function ExecuteNonQuery(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
            Return RunCommand(connection, Nothing, commandType, commandText, commandParameters, Function(cmd) cmd.ExecuteNonQuery())
        End Function

        Public Shared Function ExecuteNonQuery(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Integer
            Return RunCommand(transaction.Connection, transaction, commandType, commandText, commandParameters, Function(cmd) cmd.ExecuteNonQuery())
        End Function

        Public Shared Function ExecuteScalar(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Object
            Using cn As New SqlConnection(connectionString)
                Return ExecuteScalar(cn, commandType, commandText, commandParameters)
            End Using
        End Function

        Public Shared Function ExecuteScalar(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Object
            Return RunCommand(connection, Nothing, commandType, commandText, commandParameters, Function(cmd) cmd.ExecuteScalar())
        End Function

        Public Shared Function ExecuteScalar(ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As Object
            Return RunCommand(transaction.Connection, transaction, commandType, commandText, commandParameters, Function(cmd) cmd.ExecuteScalar())
        End Function

        Public Shared Function ExecuteDataset(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As DataSet
            Using cn As New SqlConnection(connectionString)
                Return ExecuteDataset(cn, commandType, commandText, commandParameters)
            End Using
        End Function

        Public Shared Function ExecuteDataset(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As DataSet
            Return RunCommand(connection, Nothing, commandType, commandText, commandParameters, _
                Function(cmd)
                    Dim ds As New DataSet
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(ds)
                    End Using
                    Return ds
                End Function)
        End Function

        ''' <summary>
        ''' The reader is handed to the caller open. When this call opened the connection, closing
        ''' the reader closes the connection too.
        ''' </summary>
        Public Shared Function ExecuteReader(ByVal connection As SqlConnection, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As SqlParameter) As SqlDataReader
            Dim blnOpened As Boolean = OpenConnection(connection)
            Try
                Dim cmd As SqlCommand = PrepareCommand(connection, Nothing, commandType, commandText, commandParameters)
                If blnOpened Then
                    Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
                End If
                Return cmd.ExecuteReader()
            Catch
                If blnOpened Then connection.Close()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs one command and takes the parameters off it afterwards, so that the caller may
        ''' pass them to another command.
        ''' </summary>
        Private Shared Function RunCommand(Of T)(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As SqlParameter, ByVal run As Func(Of SqlCommand, T)) As T
            Dim blnOpened As Boolean = OpenConnection(connection)
            Try
                Using cmd As SqlCommand = PrepareCommand(connection, transaction, commandType, commandText, commandParameters)
                    Try
                        Return run(cmd)
                    Finally
                        cmd.Parameters.Clear()
                    End Try
                End Using
            Finally
                If blnOpened Then connection.Close()
            End Try
        End Function

        Private Shared Function OpenConnection(ByVal connection As SqlConnection) As Boolean
            If connection.State = ConnectionState.Open Then Return False
            connection.Open()
            Return True
        End Function

        ''' <summary>
        ''' An input parameter left at Nothing is sent as SQL NULL.
        ''' </summary>
        Private Shared Function PrepareCommand(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal commandParameters() As SqlParameter) As SqlCommand
            Dim cmd As New SqlCommand(commandText, connection, transaction)
            cmd.CommandType = commandType
            If commandParameters IsNot Nothing Then
                For Each p As SqlParameter In commandParameters
                    If p Is Nothing Then Continue For
                    If (p.Direction = ParameterDirection.Input OrElse p.Direction = ParameterDirection.InputOutput) AndAlso p.Value Is Nothing Then
                        p.Value = DBNull.Value
                    End If
                    cmd.Parameters.Add(p)
                Next
            End If
            Return cmd
        End Function
    End Class

    ''' <summary>
    ''' Imported by frm_Main.ModulesGatesAndMoreMenus.vb; none of its members is used.
    ''' </summary>
    Public NotInheritable Class SqlHelperParameterCache
        Private Sub New()
        End Sub
    End Class

End Namespace
