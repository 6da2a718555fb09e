' Represents one gate pass and provides shared functions that read, list, save, delete, cancel and
' check passes in the database. GetGatePass runs one joined query for a pass ID and passes the
' first row to SetGatePass, which copies columns into properties and turns stored photo bytes back
' into an image. SaveGatePass shrinks the visitor photo and, when enabled, the card image to JPEG
' bytes, then calls USP_SaveGatepass and turns its output code into a result or an exception. Each
' database function opens its own connection and closes and disposes it in Finally. Calls share no
' state beyond the shared Cnn connection string and the GI_SiteID and myUserId values.
Imports FenteTec.clsCapturePhoto
Imports System.Data.SqlClient
Imports System.IO
Public Class clsGatePassIssue
    Public Property GatepassID As Integer
    Private _GatepassNo As String
    Public Property IssDate As Date
    Public Property VisitorID As Integer
    Public Property VisitorName As String
    Public Property VisitorPhoto As Image
    ''' <summary>
    ''' The Integer value is stored in the Short field _CompanyID, so it must fit the Short range of
    ''' -32768 to 32767. The same holds for CompanyAddID, MainEmpToMeet, VisitType, VisitorType and
    ''' IssUserID.
    ''' </summary>
    Public Property CompanyID As Integer
        Get
            Return _CompanyID
        End Get
        Set(ByVal value As Integer)
            _CompanyID = value
        End Set
    End Property
    Private _CompanyID As Short
    Public Property CompanyName As String
    Public Property CompanyAddID As Integer
        Get
            Return _CompanyAddID
        End Get
        Set(ByVal value As Integer)
            _CompanyAddID = value
        End Set
    End Property
    Private _CompanyAddID As Short
    Public Property CompanyAddress As String
    Public Property MainEmpToMeet As Integer
        Get
            Return _MainEmpToMeet
        End Get
        Set(ByVal value As Integer)
            _MainEmpToMeet = value
        End Set
    End Property
    Private _MainEmpToMeet As Short
    Public Property PersonToMeet As String
    Public Property Department As String
    Public Property VisitType As Integer
        Get
            Return _VisitType
        End Get
        Set(ByVal value As Integer)
            _VisitType = value
        End Set
    End Property
    Public Property VisitorType As Integer
        Get
            Return _VisitorType
        End Get
        Set(ByVal value As Integer)
            _VisitorType = value
        End Set
    End Property
    Private _VisitType As Short
    Private _VisitorType As Short
    Public Property Purpose As String
    Public Property ValidFrom As Date
    Public Property ValidUpto As Date
    Public Property IsValid As Boolean
    Public Property IssUserID As Integer
        Get
            Return _IssUserID
        End Get
        Set(ByVal value As Integer)
            _IssUserID = value
        End Set
    End Property
    Public Property Remarks As String
    Private _IssUserID As Short
    Public Property DrivingLicense As String
    Public Property DateofBirth As Date

    ''' <summary>
    ''' Maps the current row of an open reader onto a new object. The record must already be on a
    ''' row and must hold every column named below. Only VisitorPhoto, CompanyAddress, Department,
    ''' DrivingLicense and DateOfBirth are tested for NULL; each of the other columns must hold a
    ''' value of the type its Get method reads.
    ''' </summary>
    Public Shared Function SetGatePass(ByVal drGP As IDataRecord) As clsGatePassIssue
        Dim objGP As New clsGatePassIssue
        Try
            With objGP
                .GatepassID = drGP.GetInt32(drGP.GetOrdinal("GatepassID"))
                .VisitorID = drGP.GetInt32(drGP.GetOrdinal("VisitorID"))
                .VisitorName = drGP.GetString(drGP.GetOrdinal("VisitorName"))
                ' A NULL photo leaves VisitorPhoto as Nothing, so callers must test for Nothing
                ' before drawing it.
                If drGP.IsDBNull(drGP.GetOrdinal("VisitorPhoto")) Then
                    .VisitorPhoto = Nothing
                Else
                    Dim imageasbytes As Byte() = CType(drGP("VisitorPhoto"), Byte())
                    ' The stream wrapping the bytes is not closed here, because Image.FromStream
                    ' needs its stream to stay open for as long as the image is used.
                    Dim imagestream As New System.IO.MemoryStream(imageasbytes)
                    .VisitorPhoto = Drawing.Image.FromStream(imagestream)
                End If
                .CompanyID = drGP.GetInt32(drGP.GetOrdinal("CompanyID"))
                .CompanyName = drGP.GetString(drGP.GetOrdinal("CompanyName"))
                .CompanyAddID = drGP.GetInt32(drGP.GetOrdinal("CompanyAddID"))
                ' A missing address becomes an empty string, but a missing Department below
                ' becomes Nothing, so callers comparing the two must handle both forms.
                If drGP.IsDBNull(drGP.GetOrdinal("CompanyAddress")) Then
                    .CompanyAddress = ""
                Else
                    .CompanyAddress = drGP.GetString(drGP.GetOrdinal("CompanyAddress"))
                End If
                .VisitType = drGP.GetInt32(drGP.GetOrdinal("VisitType"))
                .VisitorType = drGP.GetInt32(drGP.GetOrdinal("VisitorType"))
                .MainEmpToMeet = drGP.GetInt32(drGP.GetOrdinal("MainEmpToMeet"))
                .PersonToMeet = drGP.GetString(drGP.GetOrdinal("PersonToMeet"))
                .Purpose = drGP.GetString(drGP.GetOrdinal("Purpose"))
                .IssDate = drGP.GetDateTime(drGP.GetOrdinal("IssDate"))
                .ValidFrom = drGP.GetDateTime(drGP.GetOrdinal("ValidFrom"))
                .ValidUpto = drGP.GetDateTime(drGP.GetOrdinal("ValidUpto"))
                .IsValid = drGP.GetBoolean(drGP.GetOrdinal("IsValid"))
                .IssUserID = drGP.GetInt32(drGP.GetOrdinal("IssUserID"))
                .Remarks = drGP.GetString(drGP.GetOrdinal("Remarks"))
                If drGP.IsDBNull(drGP.GetOrdinal("Department")) Then
                    .Department = Nothing
                Else
                    .Department = drGP.GetString(drGP.GetOrdinal("Department"))
                End If
                If drGP.IsDBNull(drGP.GetOrdinal("DrivingLicense")) Then
                    .DrivingLicense = ""
                Else
                    .DrivingLicense = drGP.GetString(drGP.GetOrdinal("DrivingLicense"))
                End If
                ' Nothing for a Date is its default value, so a NULL birth date becomes 01/01/0001
                ' rather than an empty value.
                If drGP.IsDBNull(drGP.GetOrdinal("DateOfBirth")) Then
                    .DateofBirth = Nothing
                Else
                    .DateofBirth = drGP.GetDateTime(drGP.GetOrdinal("DateOfBirth"))
                End If

            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return objGP
    End Function

   ''' <summary>
   ''' Returns the pass with this ID, or a new object with all default values (GatepassID 0) when no
   ''' row matches.
   ''' </summary>
   Public Shared Function GetGatePass(ByVal GatepassID As Integer) As clsGatePassIssue
        Dim dr As SqlDataReader = Nothing
        Dim objGatePass As New clsGatePassIssue
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            Dim StrGetQuery As String
            ' The joined select is wrapped in the derived table GATEPASS so that the outer WHERE
            ' can filter on its result column. The address join needs both the company ID and the
            ' address ID. Department is taken from the 'Department' category that matches the
            ' user's DepartmentID. GatepassID is an Integer, so only digits and a minus sign reach
            ' the SQL text.
            StrGetQuery = "SELECT * FROM ( " & vbLf & _
            "Select GP.GatepassID,GP.VisitorID,VM.DrivingLicense,VM.DateOfBirth,VM.VisitorName as VisitorName,VM.VisitorPhoto,GP.CompanyID,CNT.ExtCompanyName as CompanyName," & _
            "GP.CompanyAddID,CAD.ExtCompanyAddress as CompanyAddress,GP.MainEmpToMeet,UM.UserName as PersonToMeet,DEPT.CategoryName as Department,GP.VisitType,GP.VisitorType," & _
            "GP.Purpose,GP.IssDate,GP.ValidFrom,GP.ValidUpto,GP.IsValid,GP.IssUserID,GP.Remarks From TBL_GatePassIssue as GP " & vbLf & _
            "Left Outer Join TBL_VisitorMaster as VM on VM.VisitorID=GP.VisitorID " & vbLf & _
            "Left Outer Join TBL_ExternalCompany as CNT on CNT.ExtCompanyID=GP.CompanyID" & vbLf & _
            "Left Outer Join TBL_CompanyAddresses as CAD on CAD.ExtCompanyID=GP.CompanyID and CAD.AddressID=GP.CompanyAddID " & vbLf & _
            "Left Outer Join TBL_Users as UM on UM.UserID=GP.MainEmpToMeet " & vbLf & _
            "Left Outer Join TBL_Categories as DEPT On DEPT.CategoryType='Department' and DEPT.CategoryID=UM.DepartmentID " & vbLf & _
            ") as GATEPASS Where GatepassID=" & GatepassID

            dr = SqlHelper.ExecuteReader(sqlCnn, CommandType.Text, StrGetQuery)
            If Not IsNothing(dr) Then
                With dr
                    ' Only the first row is read and mapped. With no rows, objGatePass stays the
                    ' default object created above.
                    If .HasRows Then
                        .Read()
                        objGatePass = SetGatePass(dr)
                        .Close()
                    End If
                End With
            End If

            Return objGatePass
        Catch ex As Exception
            Throw ex
        Finally
            ' The reader is closed before the connection it reads from, and each is closed only if
            ' still open.
            If Not dr Is Nothing AndAlso Not dr.IsClosed Then
                dr.Close()
            End If
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' StrCriteria is appended after the derived table's alias as raw SQL, so it must be a complete
    ''' clause such as "Where GatepassID=5" or an Order By. An empty string lists every pass.
    ''' Columns are renamed for display, for example Organization, Address and Active.
    ''' </summary>
    Public Shared Function GetGatePassList(Optional ByVal StrCriteria As String = "") As DataSet
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Dim ds As New DataSet
        Try
            Dim StrGetQuery As String
            ' VT1 and VT2 each filter TBL_Categories to a single category type first, so a visit
            ' type and a visitor type that share a CategoryID never match the wrong name.
            StrGetQuery = "SELECT * FROM ( " & vbLf & _
            "Select GP.GatepassID,GP.VisitorID,VM.VisitorName as VisitorName,CNT.ExtCompanyName as Organization,CAD.ExtCompanyAddress as Address," & _
            "VT1.CategoryName as VisitType,VT2.CategoryName as VisitorType,GP.Purpose,GP.IssDate,GP.ValidFrom,GP.ValidUpto,IsValid as Active,GP.Remarks From TBL_GatePassIssue as GP " & vbLf & _
            "Left Outer Join TBL_VisitorMaster as VM on VM.VisitorID=GP.VisitorID " & vbLf & _
            "Left Outer Join TBL_ExternalCompany as CNT on CNT.ExtCompanyID=GP.CompanyID" & vbLf & _
            "Left Outer Join (Select CategoryID,CategoryName From TBL_Categories Where CategoryType='Visit Type') as VT1 On VT1.CategoryID=GP.VisitType " & vbLf & _
            "Left Outer Join (Select CategoryID,CategoryName From TBL_Categories Where CategoryType='Visitor Type') as VT2 On VT2.CategoryID=GP.VisitorType " & vbLf & _
            "Left Outer Join TBL_CompanyAddresses as CAD on CAD.ExtCompanyID=GP.CompanyID and CAD.AddressID=GP.CompanyAddID " & vbLf & _
            ") as GATEPASS " & StrCriteria
            ds = SqlHelper.ExecuteDataset(sqlCnn, CommandType.Text, StrGetQuery)

            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            ds.Dispose()
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
    End Function

    Public Shared Function SaveGatePass(ByVal OperationMode As Char, ByVal GatepassID As Integer, ByVal VisitorID As Integer, ByVal VisitorName As String, _
                                   ByVal PhoneNo As String, ByVal CompanyID As Integer, ByVal CompanyName As String, ByVal CompanyAddID As Integer, _
                                   ByVal CompanyAddress As String, ByVal CompanyCity As String, ByVal CompanyPhone As String, _
                                   ByVal Photo As Image, ByVal Card As Image, ByVal MainEmpToMeet As Integer, ByVal VisitType As Short, _
                                   ByVal VisitorType As Integer, ByVal Purpose As String, _
                                   ByVal IssDate As String, ByVal ValidFrom As String, ByVal ValidUpTo As String, ByVal Remarks As String, _
                                   ByVal IssUserID As Integer, ByVal IssuedPassNo As Integer, ByVal vDrivingLicense As String, _
                                   ByVal vDateofBirth As String, Optional ByVal FromPrint As Boolean = False) As Integer
        Dim intResult As Integer = 0
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            ' The array has thirty slots, 0 to 29. Slot 25 is filled by the card-image branch
            ' below, out of order, and every slot must be set before the call.
            Dim myParams(29) As SqlParameter
            ' The Integer -1 makes the parameter's inferred SQL type int. The value the procedure
            ' sets is read back from this slot after the call.
            myParams(0) = New SqlParameter("@ReturnVal", -1)
            myParams(0).Direction = ParameterDirection.Output

            myParams(1) = New SqlParameter("@GatePassID", GatepassID)
            myParams(2) = New SqlParameter("@VisitorID", VisitorID)
            myParams(3) = New SqlParameter("@VisitorName", VisitorName)
            myParams(4) = New SqlParameter("@PhoneNo", PhoneNo)
            myParams(5) = New SqlParameter("@CompanyID", CompanyID)
            myParams(6) = New SqlParameter("@CompanyName", CompanyName)
            myParams(7) = New SqlParameter("@CompanyAddID", CompanyAddID)
            myParams(8) = New SqlParameter("@CompanyAddress", CompanyAddress)
            myParams(9) = New SqlParameter("@CompanyCity", CompanyCity)
            myParams(10) = New SqlParameter("@CompanyPhone", CompanyPhone)
            ' The photo is passed to clsCapturePhoto.GetThumbNail with 320 and 240, and the result
            ' is saved as JPEG. The upper bound Length-1 gives an array of exactly Length bytes;
            ' for example, a 15000-byte stream gives myData(14999).
            If Not Photo Is Nothing Then
                Dim myMemoryStream = New MemoryStream()
                Dim x As Image = clsCapturePhoto.GetThumbNail(Photo, 320, 240)
                x.Save(myMemoryStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim myData(CType(myMemoryStream.Length - 1, Int32)) As Byte
                ' Saving leaves the stream position at the end, so it is reset to 0 before Read
                ' copies the bytes out.
                myMemoryStream.Position = 0
                myMemoryStream.Read(myData, 0, myMemoryStream.Length)
                x.Dispose()
                myParams(11) = New SqlParameter("@Photo", SqlDbType.Image)
                myParams(11).Value = myData
            Else
                myParams(11) = New SqlParameter("@Photo", SqlDbType.Image)
                myParams(11).Value = Nothing
            End If

            ' The card image is stored only when StoreCardIMG in TBL_Parameters is nonzero. A NULL
            ' setting reads as 0, so the card then gets the same Nothing value as a missing card.
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, " Select isnull(StoreCardIMG,0) from TBL_Parameters ") Then
                If Not Card Is Nothing Then
                    Dim myMemoryStream1 = New MemoryStream()
                    Dim y As Image = clsCapturePhoto.GetThumbNail(Card, 320, 240)
                    y.Save(myMemoryStream1, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Dim myData1(CType(myMemoryStream1.Length - 1, Int32)) As Byte
                    myMemoryStream1.Position = 0
                    myMemoryStream1.Read(myData1, 0, myMemoryStream1.Length)
                    y.Dispose()
                    myParams(25) = New SqlParameter("@uspVisitorCard", SqlDbType.Image)
                    myParams(25).Value = myData1
                Else
                    myParams(25) = New SqlParameter("@uspVisitorCard", SqlDbType.Image)
                    myParams(25).Value = Nothing
                End If
            Else
                myParams(25) = New SqlParameter("@uspVisitorCard", SqlDbType.Image)
                myParams(25).Value = Nothing
            End If

            myParams(12) = New SqlParameter("@MainEmpToMeet", MainEmpToMeet)
            myParams(13) = New SqlParameter("@VisitType", VisitType)
            myParams(14) = New SqlParameter("@VisitorType", VisitorType)
            myParams(15) = New SqlParameter("@Purpose", Purpose)
            myParams(16) = New SqlParameter("@IssDate", IssDate)
            myParams(17) = New SqlParameter("@ValidFrom", ValidFrom)
            myParams(18) = New SqlParameter("@ValidUpto", ValidUpTo)
            myParams(19) = New SqlParameter("@IssUserID", IssUserID)
            myParams(20) = New SqlParameter("@Remarks", Remarks)
            ' The Boolean is sent as 1 or 0.
            myParams(21) = New SqlParameter("@FromPrint", IIf(FromPrint, 1, 0))
            myParams(22) = New SqlParameter("@IssuedPassNo", IssuedPassNo)
            myParams(23) = New SqlParameter("@OperationMode", OperationMode)
            ' The site, user ID and IP address come from shared values and settings, not from
            ' arguments, so they must be set before saving.
            myParams(24) = New SqlParameter("@SiteID", GI_SiteID)
            myParams(26) = New SqlParameter("@UspUserID", myUserId)
            myParams(27) = New SqlParameter("@UspUserIPAddress", My.Settings.IP)
            myParams(28) = New SqlParameter("@DrivingLicense", vDrivingLicense)
            myParams(29) = New SqlParameter("@DateOfBirth", vDateofBirth)

            ' The rows-affected count in intResult is not used. The outcome is taken only from
            ' @ReturnVal.
            intResult = SqlHelper.ExecuteNonQuery(sqlCnn, CommandType.StoredProcedure, "USP_SaveGatepass", myParams)
            ' Zero or more is returned as the result, and -1 means the pass already exists. Any
            ' other value is reported as an error code; for example, -2 gives "Operation Save
            ' GatePass Failed Error Code : -2".
            If myParams(0).Value >= 0 Then Return myParams(0).Value
            If myParams(0).Value = -1 Then
                Throw New Exception("GatePass already exists...")
            Else
                Throw New Exception("Operation Save GatePass Failed Error Code : " & myParams(0).Value)
            End If

        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Deletes the pass row and returns the number of rows removed, which is 0 when the ID does not
    ''' exist. The ID is an Integer, so only digits and a minus sign reach the SQL text.
    ''' </summary>
    Public Shared Function Delete(ByVal GatepassID As Integer) As Integer
        Dim intResult As Integer = 0
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            Dim StrDeleteQuery As String
            StrDeleteQuery = "DELETE FROM TBL_GatepassIssue WHERE GatepassID = " & GatepassID

            intResult = SqlHelper.ExecuteNonQuery(sqlCnn, CommandType.Text, StrDeleteQuery)
            ' The connection is closed here on success as well; the state test in Finally then
            ' skips a second close before disposing.
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
        Catch ex As SqlException
            Select Case ex.Number
                ' SQL Server error 547 is a constraint conflict, such as a row in another table
                ' that still refers to this pass. It is turned into a readable message, and any
                ' other SQL error is rethrown.
                Case 547
                    Throw New Exception("You can not delete this entry because it may be refrenced by transactions...")
                Case Else
                    Throw ex
            End Select
        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
        Return intResult
    End Function

    ' 13 April 2011 : Cancel Existing Gate pass..
    Public Shared Function CancelPass(ByVal CardID As String) As Integer
        ' Marks the pass invalid by setting IsValid to 0 and returns the rows changed, which is 0
        ' for an unknown ID. The string CardID is sent as a parameter rather than joined into the
        ' SQL text.
        Dim intResult As Integer = 0
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            Dim StrUpdateQuery As String
            StrUpdateQuery = "Update TBL_GatepassIssue Set IsValid=0 Where GatepassID=@GatepassID"
            intResult = SqlHelper.ExecuteNonQuery(sqlCnn, CommandType.Text, StrUpdateQuery, New SqlParameter("@GatepassID", CardID))
        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
        Return intResult
    End Function

    ' 13 April 2011 : Find Already Issued Pass and is Valid pass Or not
    Public Shared Function IsValidPass(ByVal PassID As String, ByVal IssuedPassNo As Integer) As Boolean
        ' Returns True only when the pass row exists and its IssuedPassNo is not 0. A missing pass
        ' returns the False held in result.
        Dim result As Boolean = False
        Dim IsExists As Boolean = False
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            Dim StrSelectQuery As String = ""
            StrSelectQuery = ""
            ' The CASE turns the row count into a bit, so the scalar is 1 when any row matches and
            ' 0 otherwise, never the count itself.
            StrSelectQuery = " Select cast((Case When Count(*)>0 Then 1 else 0 end) as bit) as Found From TBL_GatepassIssue Where GatepassID=@GatepassID"

            result = SqlHelper.ExecuteScalar(sqlCnn, CommandType.Text, StrSelectQuery, New SqlParameter("@GatepassID", PassID))

            If IsDBNull(result) Then result = 0
            If result Then
                Dim IsIssuedPassNoExistOrNot As Integer
                ' The same open connection is reused for the second lookup, which runs only after
                ' the first query showed the pass exists.
                IsIssuedPassNoExistOrNot = SqlHelper.ExecuteScalar(sqlCnn, CommandType.Text, " Select IssuedPassNo from Tbl_GatePassIssue where GatePassID = @GatepassID", New SqlParameter("@GatepassID", PassID))
                If IsIssuedPassNoExistOrNot = 0 Then
                    Return False
                Else
                    Return True
                End If

            End If
        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
        Return result
    End Function

    ' 18 jun 2011 : Find Already Issued Pass and is Valid pass Or not
    Public Shared Function IsAcivePass(ByVal PassID As Integer) As Boolean
        ' Checks that the pass has IsValid=1 and a ValidUpto of today or later, using the client's
        ' date as MM/dd/yyyy text. ValidFrom is not checked. A found ID such as 57 converts to
        ' True. No row gives Nothing, which converts to False.
        Dim result As Boolean = False
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            ' The text date is midnight today, so a pass whose ValidUpto falls later today still
            ' qualifies.
            result = SqlHelper.ExecuteScalar(sqlCnn, CommandType.Text, "Select GatepassID From TBL_GatepassIssue Where GatepassID=" & PassID & " and ValidUpto>='" & System.DateTime.Today.ToString("MM/dd/yyyy") & "' and IsValid=1")
            If IsDBNull(result) Then result = 0

        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
        Return result
    End Function

    ' 20 jun 2011 : Find Already Issued Pass and is Valid pass Or not by VisitorID
    Public Shared Function FindAcivePass(ByVal VisitorID As Integer) As Integer
        ' Uses the same test as IsAcivePass, but by visitor, and returns the pass ID, or 0 when
        ' none matches. When several passes match, ExecuteScalar returns the first column of the
        ' first row, and the query sets no order.
        Dim result As Integer = 0
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            result = SqlHelper.ExecuteScalar(sqlCnn, CommandType.Text, "Select GatepassID From TBL_GatepassIssue Where VisitorID=" & VisitorID & " and ValidUpto>='" & System.DateTime.Today.ToString("MM/dd/yyyy") & "' and IsValid=1")
            If IsDBNull(result) Then
                result = 0
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
        Return result
    End Function

    ' 29 May 2012
    Public Shared Function IsPassActiveToday(ByVal PassID As String) As Boolean
        ' Returns True when today, on the server clock, lies between ValidFrom and ValidUpto
        ' inclusive. IsValid is not checked here.
        Dim result As Boolean = False
        Dim IsExists As Boolean = False
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            Dim StrSelectQuery As String = ""
            StrSelectQuery = ""
            ' Style 112 gives yyyymmdd text, which drops the time of day and sorts in date order.
            ' For example, a pass valid from the 3rd to the 5th of a month counts as active on all
            ' three days at any hour.
            StrSelectQuery = " Select cast((Case When Count(*)>0 Then 1 else 0 end) as bit) as Found From TBL_GatepassIssue Where GatepassID=@GatepassID and Convert(varchar(12),ValidFrom,112) <= Convert(varchar(12),Getdate(),112) and Convert(varchar(12),ValidUpto,112)>= Convert(varchar(12),Getdate(),112) "

            result = SqlHelper.ExecuteScalar(sqlCnn, CommandType.Text, StrSelectQuery, New SqlParameter("@GatepassID", PassID))
            If IsDBNull(result) Then result = False
        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
        Return result
    End Function

    ' 29 May 2012
    Public Shared Sub If_PassNot_ActiveToday_Change_It_Status(ByVal PassID As String)
        ' Sets IsValid to 0 for the pass every time it is called; no date test is made here
        ' despite the name. The update runs through ExecuteScalar, and its result is discarded.
        Dim sqlCnn As New SqlConnection(Cnn.ConnectionString)
        Try
            Dim StrUpdateQuery As String = ""
            StrUpdateQuery = ""
            StrUpdateQuery = " Update TBL_GatepassIssue set IsValid =0 Where GatepassID = @GatepassID"

            SqlHelper.ExecuteScalar(sqlCnn, CommandType.Text, StrUpdateQuery, New SqlParameter("@GatepassID", PassID))
        Catch ex As Exception
            Throw ex
        Finally
            If Not sqlCnn.State = ConnectionState.Closed Then
                sqlCnn.Close()
            End If
            sqlCnn.Dispose()
        End Try
    End Sub

End Class
