Imports System.Data.SqlClient

Public Class clsTransaction

    Public Shared Function SaveTransaction(ByVal OperationMode As Char, ByVal TranId As Long, ByVal TokenNo As String, ByVal VisitorID As Integer, ByVal VisitDate As Date, ByVal VisitorCompanyId As Integer, ByVal VisitorCompanyAddressId As Integer, _
                                ByVal MainEmpToMeetId As Integer, ByVal VisitTime As String, ByVal EntryGate As Integer, ByVal InTime As String, ByVal VisitorStatusId As Integer, ByVal ExpectedDuration As String, _
                                ByVal VisitTypeId As Integer, ByVal VisitorTypeId As Integer, ByVal Purpose As String, ByVal IssueGatePass As Boolean, ByVal AuthoRequest As Boolean, ByVal PersonsAccompanying As Integer, ByVal IsAppointment As Boolean, ByVal AppDate As Date, ByVal AppTime As String, ByVal MeetingLocation As Int16, ByVal GatePassID As Integer) As Integer
        Dim i As Integer = 0
        Dim CnnNew As New SqlConnection(Cnn.ConnectionString)
        Try
            ' The array has twenty-six slots, indexes 0 to 25. Slot 0 must stay the output
            ' parameter because the result check below reads param(0).
            Dim param(25) As SqlParameter
            ' The Integer -1 makes the parameter's inferred SQL type int. After the call, the
            ' value the procedure set is read back from here.
            param(0) = New SqlParameter("@ReturnVal", -1)
            param(0).Direction = ParameterDirection.Output

            param(1) = New SqlParameter("@OperationMode", OperationMode)
            param(2) = New SqlParameter("@TranID", TranId)
            param(3) = New SqlParameter("@VisitorID", VisitorID)
            param(4) = New SqlParameter("@TokenNo", TokenNo)
            ' The date is sent as text with the month first, then the day, then a four-digit year,
            ' so the server must read it in that order.
            param(5) = New SqlParameter("@VisitDate", VisitDate.ToString("MM/dd/yyyy"))
            param(6) = New SqlParameter("@VisitorCompanyId", VisitorCompanyId)
            param(7) = New SqlParameter("@VisitorCompanyAddressId", VisitorCompanyAddressId)
            param(8) = New SqlParameter("@MainEmpToMeetId", MainEmpToMeetId)
            param(9) = New SqlParameter("@VisitTime", VisitTime)
            param(10) = New SqlParameter("@EntryGate", EntryGate)
            param(11) = New SqlParameter("@InTime", InTime)
            param(12) = New SqlParameter("@VisitorStatusId", VisitorStatusId)
            param(13) = New SqlParameter("@ExpectedDuration", ExpectedDuration)
            param(14) = New SqlParameter("@VisitTypeId", VisitTypeId)
            param(15) = New SqlParameter("@VisitorTypeId", VisitorTypeId)
            param(16) = New SqlParameter("@Purpose", Purpose)
            param(17) = New SqlParameter("@IssueGatePass", IssueGatePass)
            param(18) = New SqlParameter("@AuthoRequest", AuthoRequest)
            param(19) = New SqlParameter("@PersonsAccompanying", PersonsAccompanying)
            param(20) = New SqlParameter("@IsAppointment", IsAppointment)
            ' Date's default value (Nothing) marks that there is no appointment date and is stored
            ' as SQL NULL. Any other date is passed as is.
            param(21) = New SqlParameter("@AppDate", IIf(AppDate = Nothing, DBNull.Value, AppDate))
            param(22) = New SqlParameter("@AppTime", AppTime)
            param(23) = New SqlParameter("@MeetingLocation", MeetingLocation)
            param(24) = New SqlParameter("@GatePassID", GatePassID)
            ' The site comes from the shared GI_SiteID, not from an argument, so it must be set
            ' before saving.
            param(25) = New SqlParameter("@SiteID", GI_SiteID)
            i = SqlHelper.ExecuteNonQuery(CnnNew, CommandType.StoredProcedure, "USP_SaveTransaction", param)

            ' A non-negative output is returned as the success result and -1 means the transaction
            ' already exists. Any other negative value is reported as an error code, so -3 gives
            ' "... Error Code : -3".
            If param(0).Value >= 0 Then
                Return param(0).Value
            ElseIf param(0).Value = -1 Then
                Throw New Exception("Transaction already exists...")
            Else
                Throw New Exception("Operation Save GatePass Failed Error Code : " & param(0).Value)
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' The Finally block runs on success and on both thrown exceptions, so the connection
            ' is always closed and disposed.
            If Not (CnnNew.State = ConnectionState.Closed) Then
                CnnNew.Close()
            End If
            CnnNew.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns True when no row in TBL_Transaction has this gate pass ID, status and visit day, meaning the
    ''' entry is not a repeat.
    ''' </summary>
    Public Shared Function VerifyRepeatEntry(ByVal GatepassID As Integer, ByVal VisitDate As Date, ByVal status As VisitorStatus) As Boolean
        Dim CnnNew As New SqlConnection(Cnn.ConnectionString)
        Try
            ' Both values are integers joined into the SQL text, so only digits and a minus sign
            ' reach it. The status enum is converted to its number first. The visit date is passed
            ' as a parameter and only its day is compared.
            Dim STR As String = "select count(*) from TBL_Transaction Where  VisitorStatusID=" & CInt(status) & " and GatepassID=" & GatepassID & " and DATEDIFF(day, VisitDate, @VisitDate)=0"
            Dim intCount As Short = SqlHelper.ExecuteScalar(CnnNew, CommandType.Text, STR, New SqlParameter("@VisitDate", VisitDate))
            If (intCount = 0) Then
                intCount = 0
            End If
            ' A count of 0 returns True and any positive count returns False.
            Return intCount = 0
        Catch ex As Exception
            Throw ex
        Finally
            If Not (CnnNew.State = ConnectionState.Closed) Then
                CnnNew.Close()
            End If
            CnnNew.Dispose()
        End Try
    End Function
End Class
