' Runs SQL text against the shared connection Cnn and returns DataSets, readers, scalars or a
' success flag, builds grid queries per form caption, and turns a user's saved rows in tbl_filter
' into extra WHERE text for those queries. It also holds the demo and licence checks, a
' character-shift user name encoding, TripleDES encryption with a fixed key and IV, and small UI
' helpers for help text and a duration box. Most data methods call OpenConnection first. Readers
' from GetDataReader close Cnn when they are closed, so every caller must close its reader before
' the next query. Option Compare Text makes string "=", Select Case and InStr comparisons in this
' class case-insensitive, and several methods depend on that.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Runtime.InteropServices.Marshal
Imports System.Text
Imports System.Security.Cryptography
Imports System.Windows.Forms

''' <summary>
''' Instance class whose two fields are read only by the TripleDES pair below; FillDataset and
''' ExecuteQuery are Shared, so they can be called without an instance.
''' </summary>
Public Class clsFunctions

    ''' <summary>
    ''' Initialization vector for TripleDES; it must stay exactly 8 bytes, the cipher's block size,
    ''' and must not change, or stored ciphertext can no longer be decrypted.
    ''' </summary>
    Dim lbtVector As Byte() = {240, 3, 45, 29, 0, 76, 173, 59}
    ''' <summary>
    ''' The MD5 hash of this text's ASCII bytes gives the 16-byte TripleDES key; changing the text
    ''' makes every value encrypted earlier unreadable.
    ''' </summary>
    Dim lscryptoKey As String = "CRYPTO_KEY_PLACEHOLDER"


#Region "PublicFunctionalities"

#Region "Modified Functions"
    ' Description : To get the collection of records form a table in Dataset object 
    ' Arguments   : StrSql    = Sql statement with table records of output result required.
    ' Return      : It return dataset Object 
    ' Created/Modified : 12 June 2007/30 Dec 2007
    Public Function GetDataset(ByVal StrSql As String) As DataSet
        Dim DS As New DataSet
        Dim DA As SqlDataAdapter
        Try
            ' Cnn is opened before the adapter uses it; the adapter is built on the same shared
            ' connection.
            OpenConnection()
            DA = New SqlDataAdapter(StrSql, Cnn)
            DS.Clear()
            ' Fill adds one DataTable per result set, so a single SELECT gives Tables(0).
            DA.Fill(DS)
            ' Closed only on success; when an exception other than the network one occurs, a
            ' message box is shown and the function ends without a Return, so the caller gets
            ' Nothing.
            Cnn.Close()
            Return DS
        Catch ex As Exception
            ' Matches the exact message text (case-insensitively under Option Compare Text); only
            ' this error stops Timer3 on the main form and returns Nothing silently.
            If ex.Message = "General network error.  Check your network documentation." Then
                frm_Main.Timer3.Enabled = False
                Cnn.Close()
                Return Nothing
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Shared variant that never shows a message: on any exception it returns the DataSet as it
    ''' stands, usually with no tables, so callers should test Tables.Count rather than Nothing.
    ''' </summary>
    Public Shared Function FillDataset(ByVal vstr As String) As DataSet
        Dim Ds As New DataSet
        Try
            OpenConnection()
            Dim cmdEx As New SqlCommand
            Dim da As New SqlDataAdapter
            cmdEx.Connection = Cnn
            cmdEx.CommandType = CommandType.Text
            cmdEx.CommandText = vstr

            da.SelectCommand = cmdEx
            ' The adapter uses the command built above, so the query runs on Cnn as OpenConnection
            ' left it.
            da.Fill(Ds)
            Return Ds
        Catch ex As Exception
            Return Ds
        End Try
    End Function
    ''' <summary>
    ''' Runs a non-query statement and reports only success or failure; any exception is swallowed
    ''' and turned into False, so the caller never sees the reason.
    ''' </summary>
    Public Shared Function ExecuteQuery(ByVal vstr As String) As Boolean
        Try
            OpenConnection()
            Dim cmdExe As New SqlCommand
            cmdExe.Connection = Cnn
            cmdExe.CommandType = CommandType.Text
            cmdExe.CommandText = vstr
            ' Opens Cnn here as well, in case OpenConnection left it closed.
            If Cnn.State = ConnectionState.Open Then
            Else
                Cnn.Open()
            End If
            cmdExe.ExecuteNonQuery()
            ' Closes the connection after a successful run; on an exception this step is skipped.
            If Cnn.State = ConnectionState.Closed Then
            Else
                Cnn.Close()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ' Description : To get a data reader over the output of sql statement 
    ' Arguments   : StrSql    = Sql statement with table records of output result required.
    ' Return      : SqlDataReader that closes the connection when it is closed.
    ' Created/Modified : 12 June 2007/30 Dec 2007
    Public Function GetDataReader(ByVal StrSql As String) As SqlDataReader
        ' Returns an open reader positioned before the first row, or Nothing after a network
        ' error; callers must close it, since that is what closes Cnn.
        Dim DR As SqlDataReader
        Try
            OpenConnection()
            Dim CMD As New SqlCommand(StrSql, Cnn)
            ' CommandBehavior.CloseConnection ties Cnn to the reader, so Cnn stays busy until the
            ' reader is closed and cannot run another command in the meantime.
            DR = CMD.ExecuteReader(CommandBehavior.CloseConnection)
            ' Disposing the command does not close the reader it produced, so the reader stays
            ' usable.
            CMD.Dispose()
            CMD = Nothing
            Return DR
        Catch ex As Exception
            ' Same network-error handling as GetDataset; any other error shows a message and the
            ' function returns Nothing.
            If ex.Message = "General network error.  Check your network documentation." Then
                frm_Main.Timer3.Enabled = False
                Cnn.Close()
                Return Nothing
            Else
                MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            End If
        End Try
    End Function
    ' Description : To check the licence lock of the installation
    ' Created/Modified : 12 June 2007/30 Dec 2007
    Public Function UpdateMe() As Boolean
        ' Builds that are not release builds skip the licence check and always pass it.
        If Not CALVAVEXLib.blnRelease Then
            Return True
        End If

        Try
            ' Parameters are reloaded only when the serial is "Demo" (in any case, under Option
            ' Compare Text) or empty.
            If CALVAVEXLib.LockSerialNo = "Demo" Or CALVAVEXLib.LockSerialNo = "" Then
                CALVAVEXLib.GetParameters()
            End If

            ' A demo installation fails this check; MyTran instead applies the demo row limits.
            If CALVAVEXLib.DemoVersion Then
                Return False
            End If

            Dim Ut As LockUtil.LockUtility
            Ut = New LockUtil.LockUtilityClass
            Dim str_LockNo As String
            ' NStr turns a NULL LockNo into an empty string; when the table has no row,
            ' FindFieldValue returns Nothing and that passes through unchanged.
            str_LockNo = Me.NStr(Me.FindFieldValue("Select LockNo from TBL_Parameters", "LockNo"))
            Dim str As String
            ' The stored LockNo is passed to Ut.GetLockNo together with True.
            str = Ut.GetLockNo(True, str_LockNo)
            ' The licence is valid only when the returned text equals CALVAVEXLib.LockSerialNo;
            ' letter case is ignored under Option Compare Text.
            Return str = CALVAVEXLib.LockSerialNo
        Catch ex As Exception
            ' After the message box the function ends without a Return, so any exception counts as
            ' an invalid licence (False).
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
        End Try
    End Function


    ''' <summary>
    ''' Maps DBNull to an empty string and converts anything else with VB rules, e.g. the number 5
    ''' becomes "5"; Nothing becomes Nothing.
    ''' </summary>
    Public Function NStr(ByVal strInput As Object) As String
        If IsDBNull(strInput) Then
            Return ""
        Else
            Return CType(strInput, String)
        End If
    End Function

    ''' <summary>
    ''' ExecuteScalar reads the first column of the first row, so StrSql should be a COUNT-style
    ''' query.
    ''' </summary>
    Public Function getRecordCount(ByVal StrSql As String) As Integer
        'Description :  Get the total count of records of a query
        Dim intCount As Integer
        Try
            OpenConnection()
            Dim cmd As New SqlCommand(StrSql, Cnn)
            ' A query returning no rows gives Nothing, which CInt turns into 0; a NULL value makes
            ' CInt throw, and that case reaches the message box and returns 0.
            intCount = CInt(cmd.ExecuteScalar)
            Cnn.Close()
        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            ' The connection is closed on the error path too, but only if it is still open.
            If Cnn.State = ConnectionState.Open Then
                Cnn.Close()
            End If

        End Try
        Return intCount
    End Function
    ''' <summary>
    ''' Returns the named column of the first row only, Nothing when there is no reader or no row,
    ''' and possibly DBNull when the column is NULL; callers must handle all three.
    ''' </summary>
    Public Function FindFieldValue(ByVal strSql As String, ByVal strFindValue As String) As Object
        Dim drValue As SqlDataReader
        Try
            drValue = GetDataReader(strSql)
            If drValue Is Nothing Then
                Return Nothing
            ElseIf drValue.HasRows Then
                drValue.Read()
                ' Looks the column up by name; a name missing from the SELECT list throws, which
                ' shows a message box, and the function then returns Nothing.
                Return drValue(strFindValue)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
        Finally
            ' Closing the reader here also closes Cnn because of CloseConnection, so the
            ' connection is released even when the value is returned from inside the Try.
            If Not drValue Is Nothing Then
                drValue.Close()
            End If
            drValue = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the caller should block the operation. intAdduser and intAddTran are the
    ''' users and transactions about to be added.
    ''' </summary>
    Public Function MyTran(ByVal intAdduser As Integer, ByVal intAddTran As Integer) As Boolean
        MyTran = False
        If CALVAVEXLib.DemoVersion Then
            ' Demo limits are 100 transactions and 10 users, counted before the addition; e.g. 98
            ' existing transactions plus intAddTran = 3 gives 101 > 100 and blocks. Or does not
            ' short-circuit, so both counts are queried each time.
            If getRecordCount("Select Count(*) as TotalRec From TBL_Transaction") + intAddTran > 100 Or getRecordCount("Select Count(*) as TotalRec From TBL_Users") + intAdduser > 10 Then
                ' The E04 message text comes from TBL_ERRORMSGES; if that code is missing, the
                ' code itself is shown.
                MsgBox(GetErrorMsg("E04"), MsgBoxStyle.Exclamation, CALVAVEXLib.strGlbApplicationName)
                MyTran = True
            End If
        Else
            ' A full installation is blocked only when the licence check fails; the user then sees
            ' message E03.
            If UpdateMe() = False Then
                MyTran = True
                MsgBox(GetErrorMsg("E03"), MsgBoxStyle.Exclamation, CALVAVEXLib.strGlbApplicationName)
            End If
        End If
    End Function
    ''' <summary>
    ''' Checks the open forms for one with this name whose Tag equals intTranId and brings it to the
    ''' front. Forms with the same name but a different Tag are skipped, so several copies can be
    ''' open, one per transaction.
    ''' </summary>
    Public Function FormIsAlreadyOpened(ByVal frmName As String, Optional ByVal blnModifyMode As Boolean = False, Optional ByVal intTranId As Integer = 0) As Boolean
        ' Left untyped so that Name, tag and focus are resolved at run time on whatever object
        ' CALVAVEXLib.Forms holds.
        Dim frm
        Dim blnFlg As Boolean
        For Each frm In CALVAVEXLib.Forms
            If frm.Name = frmName Then
                ' The Tag is compared with the transaction id; with the default intTranId of 0, a
                ' form whose Tag is 0 counts as the match.
                blnFlg = (frm.tag = intTranId)
                If blnFlg Then
                    frm.focus()
                    Return True
                End If
            Else
            End If
        Next
        FormIsAlreadyOpened = False
        frm = Nothing
    End Function

#End Region

#Region "Encription Decription functions"

    ''' <summary>
    ''' Shifts every character code up by 25, e.g. "A" (65) becomes "Z" (90); DecriptUserName shifts
    ''' back by the same amount, so the two must keep matching offsets. An empty input gives "".
    ''' </summary>
    Public Function EncriptUserName(ByVal str As String)
        Dim EncChar
        EncChar = ""
        For intCountChar = 1 To Len(str)
            EncChar = EncChar & Chr((Asc(Mid(str, intCountChar, 1)) + 25))
        Next
        Return EncChar
    End Function

    ''' <summary>
    ''' Exact inverse of EncriptUserName: "Z" (90) becomes "A" (65).
    ''' </summary>
    Public Function DecriptUserName(ByVal str As String)
        Dim EncChar
        EncChar = ""
        For intCountChar = 1 To Len(str)
            EncChar = EncChar & Chr((Asc(Mid(str, intCountChar, 1)) - 25))
        Next
        Return EncChar
    End Function

    ''' <summary>
    ''' Encrypts with TripleDES in the provider's default CBC mode with PKCS7 padding and returns
    ''' Base64. Because the key and IV are fixed, equal inputs always give equal outputs; e.g. a
    ''' 5-byte input pads to one 8-byte block and returns 12 Base64 characters, while an 8-byte
    ''' input needs two blocks and returns 24.
    ''' </summary>
    Public Function EncriptUsernamePassword(ByVal sInputVal As String) As String

        Dim DES As New TripleDESCryptoServiceProvider 'declare a new DES object.		
        Dim MD5 As New MD5CryptoServiceProvider 'declare a new MD5 object.		
        Dim byteArray() As Byte

        Try
            'Get the bytes of the input value		
            byteArray = System.Text.ASCIIEncoding.ASCII.GetBytes(sInputVal)

            'Hash the key 		 
            DES.Key = MD5.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(lscryptoKey))
            'Set the initialization vector		
            DES.IV = lbtVector

            'Return the encrypted string		
            sInputVal = Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(byteArray, 0, byteArray.Length))
            Return sInputVal

        Catch ex As CryptographicException
            ' Each exception type is passed on to the caller unchanged in type; nothing is handled
            ' here.
            Throw ex
        Catch ex As FormatException
            Throw ex
        Catch ex As Exception
            Throw ex
        Finally
            ' Clear releases the key material held by both providers, whether or not encryption
            ' succeeded.
            DES.Clear()
            MD5.Clear()
            DES = Nothing
            MD5 = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Reverses EncriptUsernamePassword with the same key derivation and IV. Text that is not valid
    ''' Base64 raises a FormatException, and text made with a different key usually fails padding
    ''' with a CryptographicException; both reach the caller.
    ''' </summary>
    Public Function DecriptUsernamePassword(ByVal sQueryString As String) As String

        Dim byteArray() As Byte
        Dim DES As New TripleDESCryptoServiceProvider
        Dim MD5 As New MD5CryptoServiceProvider


        Try
            byteArray = Convert.FromBase64String(sQueryString)
            DES.Key = MD5.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(lscryptoKey))
            DES.IV = lbtVector
            ' Decoded as ASCII, matching the encoding used when encrypting.
            Return System.Text.ASCIIEncoding.ASCII.GetString(DES.CreateDecryptor().TransformFinalBlock(byteArray, 0, byteArray.Length))

        Catch ex As Exception
            Throw ex
        Finally
            DES.Clear()
            MD5.Clear()
            DES = Nothing
            MD5 = Nothing
        End Try
    End Function

#End Region

#Region "User Specific Functions"

    ''' <summary>
    ''' Returns PersonToMeetId when that user has Statusid 1, otherwise AlternatePersonToMeetId when
    ''' it is nonzero and that user has Statusid 1, otherwise 0. The ByRef argument is never changed
    ''' here.
    ''' </summary>
    Public Function AvailableUserId(ByRef PersonToMeetId As Integer, ByVal AlternatePersonToMeetId As Integer) As Integer
        Dim drAvailableUserId As SqlDataReader
        drAvailableUserId = GetDataReader("Select UserId from tbl_Users where Statusid = 1 and UserId = " & PersonToMeetId)
        If drAvailableUserId.HasRows Then
            drAvailableUserId.Read()
            AvailableUserId = CInt(drAvailableUserId.GetValue(0))
        Else
            If AlternatePersonToMeetId <> 0 Then
                ' The first reader is closed before the second query, which frees the shared
                ' connection for it.
                drAvailableUserId.Close()
                drAvailableUserId = GetDataReader("Select UserId from tbl_Users where Statusid =1  and UserId = " & AlternatePersonToMeetId)
                ' Read is called before the HasRows test; HasRows does not depend on Read, so the
                ' result is the same.
                drAvailableUserId.Read()
                If drAvailableUserId.HasRows Then
                    AvailableUserId = CInt(drAvailableUserId.GetValue(0))
                Else
                    AvailableUserId = 0
                End If
            Else
                AvailableUserId = 0
            End If
        End If
        ' Closing the reader also closes Cnn because of CloseConnection.
        drAvailableUserId.Close()
        drAvailableUserId = Nothing
    End Function

    ''' <summary>
    ''' Returns the user's IsAutoAuthorize as an integer. When the column is NULL the default is 1
    ''' if blnTelveRo is set and 0 otherwise, and an unknown user gives 0.
    ''' </summary>
    Public Function CheckAutoAuthorizeUser(ByRef vPersonToMeetId As Integer) As Integer
        Dim drAvailableUserId As SqlDataReader
        If CALVAVEXLib.blnTelveRo Then
            drAvailableUserId = GetDataReader("Select Isnull(IsAutoAuthorize,1) from tbl_Users where UserID =" & vPersonToMeetId)
        Else
            drAvailableUserId = GetDataReader("Select Isnull(IsAutoAuthorize,0) from tbl_Users where UserID =" & vPersonToMeetId)
        End If

        If drAvailableUserId.HasRows Then
            drAvailableUserId.Read()
            CheckAutoAuthorizeUser = CInt(drAvailableUserId.GetValue(0))
        Else
            CheckAutoAuthorizeUser = 0

        End If
        drAvailableUserId.Close()
        drAvailableUserId = Nothing
    End Function


    ''' <summary>
    ''' Returns the user's IsAutoAuthorize flag as a Boolean, with the same NULL default as
    ''' CheckAutoAuthorizeUser: True when blnTelveRo is set, False otherwise. A missing user, a
    ''' Nothing DataSet or any exception gives True.
    ''' </summary>
    Public Function AuthorizePermissionRequired(ByRef vPersonToMeetId As Integer) As Boolean
        Dim DS As New DataSet
        Dim value As Boolean = True
        Try
            DS = GetDataset("Select IsAutoAuthorize from tbl_Users where UserID =" & vPersonToMeetId)
            ' GetDataset returns Nothing after a network error, so each level is checked before
            ' Rows(0) is read.
            If DS IsNot Nothing Then
                If DS.Tables.Count > 0 Then
                    If DS.Tables(0).Rows.Count > 0 Then
                        With DS.Tables(0)
                            If CALVAVEXLib.blnTelveRo Then
                                ' IIf evaluates both branches, but the CType applies only to the
                                ' chosen value, so a NULL never reaches the Boolean conversion.
                                value = CType(IIf(IsDBNull(.Rows(0).Item("IsAutoAuthorize")), True, .Rows(0).Item("IsAutoAuthorize")), Boolean)
                            Else
                                value = CType(IIf(IsDBNull(.Rows(0).Item("IsAutoAuthorize")), False, .Rows(0).Item("IsAutoAuthorize")), Boolean)
                            End If

                        End With
                    End If
                End If
            End If
        Catch ex As Exception
            value = True
        Finally
            DS = Nothing
        End Try
        Return value
    End Function

#End Region

#Region "SQLQueryFunctions"
    ' Description : To get the gate criteria of user if he is not administrator
    ' Arguments   : strFormCaption = Caption of Active Form
    ' Return      : String which contains gate criteria as the form private of user.
    ' Created/Modified : 12 June 2007/30 Dec 2007
    Public Function GetFilterCriteria(ByVal strFormCaption As String) As String
        ' Builds extra SQL conditions from the rows tbl_filter holds for the current user and this
        ' caption, and also writes a readable summary into CALVAVEXLib.strFilterOn.
        Dim strFilterCriteria As String = ""
        Dim drGateCriteria As SqlDataReader
        Dim strValue As String = ""
        ' The summary is reset first, so it never carries conditions from an earlier form.
        CALVAVEXLib.strFilterOn = ""
        ' The caption is uppercased and single quotes are doubled, so "it's" matches the stored
        ' caption text case-insensitively.
        drGateCriteria = GetDataReader("Select Checked, FieldName, Condition, FieldValue, FieldDataType from tbl_filter where userid = " & CALVAVEXLib.myUserId & " and upper(FormCaption) = '" & Replace(UCase(strFormCaption), "'", "''") & "'")
        ' Nothing means GetDataReader hit a network error; no filter is applied then.
        If drGateCriteria Is Nothing Then
            Return ""
        End If
        
        Dim strFieldValue As String
        Try
            If drGateCriteria.HasRows Then

                While drGateCriteria.Read()
                    ' Only rows marked Checked add a condition; unchecked rows are kept in the
                    ' table but ignored.
                    If drGateCriteria("Checked") = True Then
                        strFieldValue = drGateCriteria("FieldValue").ToString
                        ' Boolean text becomes "1" or "0", because the integer is assigned to a
                        ' String variable.
                        If strFieldValue = "True" Then
                            strValue = 1
                        ElseIf strFieldValue = "False" Then
                            strValue = 0
                        ElseIf drGateCriteria("FieldDataType") = "System.DateTime" Then
                            strValue = Trim(drGateCriteria("FieldValue").ToString())
                            Dim year, month, day As String
                            day = Mid(strValue, 1, 2)
                            month = Mid(strValue, 4, 2)
                            year = Mid(strValue, 7, 4)
                            strValue = month & "/" & day & "/" & year
                        Else
                            strValue = Trim(drGateCriteria("FieldValue").ToString())
                        End If

                        ' Rows whose raw FieldValue is blank add nothing to either the summary or
                        ' the criteria.
                        If Not Trim(drGateCriteria("FieldValue").ToString()) = "" Then
                            ' Summary entries look like "[Field] Condition Value, " and keep the
                            ' original value, not the converted one.
                            CALVAVEXLib.strFilterOn = CALVAVEXLib.strFilterOn & "[" & drGateCriteria("FieldName").ToString() & "] " & drGateCriteria("Condition").ToString() & " " & drGateCriteria("FieldValue").ToString() & ", "
                            ' A Like on a date field becomes an equality test, since the date text
                            ' has no wildcard.
                            If Trim(drGateCriteria("Condition").ToString()) = "Like" And drGateCriteria("FieldDataType") = "System.DateTime" Then
                                ' ReturnColumnName maps the grid caption to the qualified column;
                                ' an unmapped caption gives Nothing, which equals "" here, so the
                                ' caption is used in brackets instead. ChangeString quotes the
                                ' value.
                                strFilterCriteria = strFilterCriteria + IIf(ReturnColumnName(drGateCriteria("FieldName").ToString()) = "", "[" & drGateCriteria("FieldName").ToString() & "]", ReturnColumnName(drGateCriteria("FieldName").ToString())) & " = " & ChangeString(strValue, True, True) & " and "
                            ElseIf Trim(drGateCriteria("Condition").ToString()) = "==" Then
                                strFilterCriteria = strFilterCriteria + IIf(ReturnColumnName(drGateCriteria("FieldName").ToString()) = "", "[" & drGateCriteria("FieldName").ToString() & "]", ReturnColumnName(drGateCriteria("FieldName").ToString())) & " = " & ChangeString(strValue, True, True) & " and "
                            ElseIf Trim(drGateCriteria("Condition").ToString()) = "IN" Then
                                strFilterCriteria = strFilterCriteria & " ("
                                Dim intLengthStr As Integer
                                While True

                                    intLengthStr = InStr(1, strValue, ",")

                                    If intLengthStr = 0 Then
                                        intLengthStr = Len(strValue) + 1
                                    End If

                                    strFilterCriteria = strFilterCriteria + _
                                    IIf(ReturnColumnName(drGateCriteria("FieldName").ToString()) = "", "[" & drGateCriteria("FieldName").ToString() & "]", ReturnColumnName(drGateCriteria("FieldName").ToString())) & " = " & _
                                    ChangeString(Mid(strValue, 1, intLengthStr - 1), True, True) + " OR "

                                    strValue = Mid(strValue, intLengthStr + 1)
                                    If strValue = "" Then Exit While
                                End While


                                ' Drops the last " OR " (4 characters) and closes the parenthesis;
                                ' the " AND " added next is 5 characters, like " and ", so the
                                ' final trim below removes either one.
                                strFilterCriteria = Mid(strFilterCriteria, 1, Len(strFilterCriteria) - 4) & ")   "
                                If Not strFilterCriteria = "" Then strFilterCriteria = strFilterCriteria & " AND "

                            ElseIf UCase(strFormCaption) = "LONG DURATION GATEPASS" Then
                                strFilterCriteria = strFilterCriteria & drGateCriteria("FieldName").ToString() & " " & drGateCriteria("Condition").ToString() & " " & ChangeString(strValue, True, True) & " and "

                            Else
                                ' Default case: the stored condition text is placed between the
                                ' column and the quoted value.
                                strFilterCriteria = strFilterCriteria + IIf(ReturnColumnName(drGateCriteria("FieldName").ToString()) = "", "[" & drGateCriteria("FieldName").ToString() & "]", ReturnColumnName(drGateCriteria("FieldName").ToString())) & " " & drGateCriteria("Condition").ToString() & " " & ChangeString(strValue, True, True) & " and "
                            End If

                        End If
                    End If
                End While
            End If

            If Not strFilterOn = "" Then
                ' Removes the trailing comma and space and ends with a period, e.g. "[A] = x, [B]
                ' > y, " becomes "[A] = x, [B] > y.".
                strFilterOn = Mid(strFilterOn, 1, Len(strFilterOn) - 2) & "."
            End If

            If Not strFilterCriteria = "" Then
                ' Removes the trailing 5-character " and " or " AND ".
                strFilterCriteria = Mid(strFilterCriteria, 1, Len(strFilterCriteria) - 5)
                ' These captions get a leading " And " because their GetSQLQuery text already ends
                ' in a WHERE clause (long-duration gatepass uses "Where 1=1"); every other caption
                ' gets " Where ".
                If UCase(strFormCaption) = "AUTHORIZATION" Or UCase(strFormCaption) = "APPOINTMENT" Or UCase(strFormCaption) = "GATE PASS ENTRY" Or UCase(strFormCaption) = "CURRENT VISITORS" Or UCase(strFormCaption) = "DEPARTMENT" Or UCase(strFormCaption) = "DESIGNATION" Or UCase(strFormCaption) = "USER STATUS" Or UCase(strFormCaption) = "VISIT TYPE" Or UCase(strFormCaption) = "VISITOR STATUS" Or UCase(strFormCaption) = "VISITOR TYPE" Or UCase(strFormCaption) = "LONG DURATION GATEPASS" Then
                    strFilterCriteria = " And " & strFilterCriteria
                Else
                    strFilterCriteria = " Where " & strFilterCriteria
                End If
            End If
            Return strFilterCriteria

        Catch ex As Exception
            ' On an exception the function shows a message and ends without a Return, giving
            ' Nothing.
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
        Finally
            ' Closing the reader releases Cnn as well.
            drGateCriteria.Close()
            drGateCriteria = Nothing
        End Try
    End Function
    ' Description : To convert a text into SQL form by putting it in single quote.
    ' Arguments   : cText    = text that need to be converted
    '               blnvalid = Object that has one row of table and it field
    ' Return      : String in the form of Sql Text
    ' Created/Modified : 12 June 2007/30 Dec 2007
    Public Function ChangeString(ByVal cText As Object, Optional ByVal blnvalid As Boolean = True, Optional ByVal blnQuote As Boolean = False)
        Dim intcnt As Integer
        Select Case VarType(cText)

            Case VariantType.String
                ' Blank or whitespace-only text becomes an empty SQL string ''.
                If Trim(cText) = "" Then
                    ChangeString = "''"
                ElseIf InStr(1, cText, "'") <= 0 Then
                    ChangeString = "'" & cText & "'"
                Else
                    ' Exactly one apostrophe: it is doubled and the text is wrapped, e.g. O'Neil
                    ' becomes 'O''Neil'.
                    If InStr(InStr(1, cText, "'") + 1, cText, "'") <= 0 Then
                        ChangeString = "'" & Replace(cText, "'", "''") & "'"
                    Else
                        ' Two or more apostrophes plus a "#" sign: the function exits with no
                        ' value set and returns Nothing; blnvalid is ByVal, so the caller does not
                        ' see the False.
                        If InStr(1, cText, "#") > 0 Then
                            blnvalid = False
                            Exit Function
                        ElseIf blnQuote Then
                            ChangeString = "'" & Replace(cText, "'", "''") & "'"

                        Else
                            ' Without blnQuote, text with two or more apostrophes is wrapped in
                            ' "#" signs instead of quotes.
                            ChangeString = "#" & cText & "#"
                        End If
                    End If
                End If

            Case VariantType.Date
                ChangeString = "'" & cText & "'"

            Case VariantType.Boolean
                ' Booleans are written as -1 for True and 0 for False.
                ChangeString = IIf(cText, -1, 0)

            Case Else
                ChangeString = cText
        End Select
    End Function

    ' Description : To Find the right SQL Query Statement required by dbgrid.
    '               It depend on the caption of grid on active form. ANd it has been set by back button properties
    ' Arguments   : strFormCaption = Caption of grid on active form
    '               strCriteria    = Criteria of Query which are constant for particual grid. It do not depend of settings of back button at run time.
    ' Return      : Sql statement having all table related to the grid and its Criteria
    ' Created/Modified : 08 Jan 2007/30 Dec 2007
    Public Function GetSQLQuery(ByVal strFormCaption As String, Optional ByVal strCriteria As String = "") As String
        ' Returns the grid query for a form caption, with strCriteria appended (often the output
        ' of GetFilterCriteria). Captions are matched case-insensitively, and the table aliases
        ' used must stay in step with ReturnColumnName.
        Dim DS As DataSet
        Dim strQuery As String
        Dim index As Integer
        Select Case UCase(strFormCaption)
            Case "USERS"
                ' blnTelveRo picks the default for a NULL IsAutoAuthorize, 1 here and 0 in the
                ' other branch, matching CheckAutoAuthorizeUser.
                If CALVAVEXLib.blnTelveRo Then
                    ' The derived table keeps the alias tbl_Users so mapped columns such as
                    ' tbl_Users.UserName still resolve. Gate users are excluded unless
                    ' blnShowSecurityInUserList is set, and strCriteria goes before ORDER BY, so
                    ' for this caption it must start with Where, as GetFilterCriteria supplies.
                    Return " select tbl_Users.UserId, tbl_Users.UserName 'User Name',tbl_Users.IsGateUser 'Gate User',tbl_Users.EmpFullName 'Full Name' , " _
                    & "ISNULL(CR2.categoryname,'') as Department," & IIf(CALVAVEXLib.blnDesignationRequired = True, "ISNULL(CR1.categoryname,'') as Designation, ", "") _
                    & "tbl_Users.Phone as [User Phone],NU.UserName as 'In My Absence Call', " _
                    & "ISNULL(CR3.categoryname,'') as Site,tbl_users.IsActive as 'Active/Inactive', isnull(tbl_users.IsAutoAuthorize,1) as 'AutoAuthorize' " _
                    & " from (Select *,isnull(tbl_users.IsAutoAuthorize,1)  as AutoAuthorize from  tbl_Users " _
                    & " " & IIf(CALVAVEXLib.blnShowSecurityInUserList, "", "where UserId not in (Select distinct UserId from TBL_GateUser)") & ")  tbl_Users " _
                    & " left join tbl_categories as CR1 on CR1.categoryid=tbl_users.DesignationId " _
                    & " and CR1.categorytype='Designation' left join tbl_categories as CR2 on CR2.categoryid=tbl_users.DepartmentId and CR2.categorytype='Department' left join tbl_categories as CR3 on CR3.categoryid=tbl_users.SiteID and CR3.categorytype='Site' left join tbl_users as NU on tbl_Users.MyAbsenceCallId = NU.UserID " _
                    & "" & IIf(strCriteria = "", "", strCriteria) & " order by tbl_Users.UserName"
                Else
                    Return " select tbl_Users.UserId, tbl_Users.UserName 'User Name',tbl_Users.IsGateUser 'Gate User',tbl_Users.EmpFullName 'Full Name' , " _
            & "ISNULL(CR2.categoryname,'') as Department," & IIf(CALVAVEXLib.blnDesignationRequired = True, "ISNULL(CR1.categoryname,'') as Designation, ", "") _
            & "tbl_Users.Phone as [User Phone],NU.UserName as 'In My Absence Call', " _
            & "ISNULL(CR3.categoryname,'') as Site,tbl_users.IsActive as 'Active/Inactive', isnull(tbl_users.IsAutoAuthorize,0) as 'AutoAuthorize' " _
            & " from (Select *,isnull(tbl_users.IsAutoAuthorize,0)  as AutoAuthorize from  tbl_Users " _
            & " " & IIf(CALVAVEXLib.blnShowSecurityInUserList, "", "where UserId not in (Select distinct UserId from TBL_GateUser)") & ")  tbl_Users " _
            & " left join tbl_categories as CR1 on CR1.categoryid=tbl_users.DesignationId " _
            & " and CR1.categorytype='Designation' left join tbl_categories as CR2 on CR2.categoryid=tbl_users.DepartmentId and CR2.categorytype='Department' left join tbl_categories as CR3 on CR3.categoryid=tbl_users.SiteID and CR3.categorytype='Site' left join tbl_users as NU on tbl_Users.MyAbsenceCallId = NU.UserID " _
            & "" & IIf(strCriteria = "", "", strCriteria) & " order by tbl_Users.UserName"

                End If

            Case "GROUP RIGHTS"
                ' These simple queries have no WHERE of their own, so any criteria must start with
                ' Where.
                Return "select GroupId, GroupName, Administrator from tbl_Groups" & IIf(strCriteria = "", "", (strCriteria))
            Case "CATEGORIES"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories" & IIf(strCriteria = "", "", (strCriteria))
            Case "AUTHORIZATION"
                ' Lists only transactions with IssueGatePass = 0 at the current site that are not
                ' appointments; a NULL IsAppointment counts as not an appointment.
                Return "Select TR.TranId , TR.VisitDate as 'Visit Date',TR.VisitTime as 'Visit Time', VM.VisitorName as 'Visitor Name', VM.VisitorPhone as 'Visitor Phone',EX.ExtCompanyName as 'Organization',US.EmpFullName as 'Emp To Meet',CR2.CategoryName as 'Department',TR.ExpectedDuration as 'Expected Duration',CR3.CategoryName as 'Visitor Type' , CR4.CategoryName as 'Visit Type',TR.Purpose,CR5.CategoryName as 'Visitor Status' " _
                & "from (tbl_Transaction TR left join tbl_Users US on Us.UserId = TR.MainEmpToMeetId " _
                & "left join tbl_Categories CR2 on CR2.CategoryId = US.DepartmentId and CR2.CategoryType = 'Department') left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId " _
                & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR3 on TR.VisitorTypeId = CR3.Categoryid and CR3.CategoryType= 'Visitor Type' " _
                & "left join tbl_Categories CR4 on TR.VisitTypeId = CR4.Categoryid and CR4.CategoryType= 'Visit Type' left join tbl_Categories CR5 on Cr5.CategoryId = TR.VisitorStatusId " _
                & " where IssueGatePass=0 and TR.SiteID = " & CALVAVEXLib.GI_SiteID & " And (IsAppointment<>1 or IsAppointment IS NULL) " & IIf(strCriteria = "", "", strCriteria)
            Case "APPOINTMENT"
                ' A gate user flag of Nothing (no such user) is treated as False.
                If FindFieldValue("Select IsGateUser from tbl_Users where UserId=" & CALVAVEXLib.myUserId, "IsGateUser") Then
                    Return "Select TR.TranId , TR.VisitDate as 'Appointment Date',TR.VisitTime as 'Appointment Time', VM.VisitorName as 'Visitor Name', VM.VisitorPhone as 'Visitor Phone',EX.ExtCompanyName as 'Organization',US.EmpFullName as 'Emp To Meet',CR2.CategoryName as 'Department',TR.ExpectedDuration as 'Expected Duration',CR3.CategoryName as 'Visitor Type' , CR4.CategoryName as 'Visit Type',TR.Purpose " _
                               & "from (tbl_Transaction TR left join tbl_Users US on Us.UserId = TR.MainEmpToMeetId " _
                               & "left join tbl_Categories CR2 on CR2.CategoryId = US.DepartmentId and CR2.CategoryType = 'Department') left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId " _
                               & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR3 on TR.VisitorTypeId = CR3.Categoryid and CR3.CategoryType= 'Visitor Type' " _
                               & "left join tbl_Categories CR4 on TR.VisitTypeId = CR4.Categoryid and CR4.CategoryType= 'Visit Type' " _
                               & "where  TR.SiteID = " & CALVAVEXLib.GI_SiteID & " And IsAppointment='1' " & IIf(strCriteria = "", "", strCriteria)
                Else
                    Return "Select TR.TranId , TR.VisitDate as 'Appointment Date',TR.VisitTime as 'Appointment Time', VM.VisitorName as 'Visitor Name', VM.VisitorPhone as 'Visitor Phone',EX.ExtCompanyName as 'Organization',US.EmpFullName as 'Emp To Meet',CR2.CategoryName as 'Department',TR.ExpectedDuration as 'Expected Duration',CR3.CategoryName as 'Visitor Type' , CR4.CategoryName as 'Visit Type',TR.Purpose " _
                   & "from (tbl_Transaction TR left join tbl_Users US on Us.UserId = TR.MainEmpToMeetId " _
                   & "left join tbl_Categories CR2 on CR2.CategoryId = US.DepartmentId and CR2.CategoryType = 'Department') left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId " _
                   & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR3 on TR.VisitorTypeId = CR3.Categoryid and CR3.CategoryType= 'Visitor Type' " _
                   & "left join tbl_Categories CR4 on TR.VisitTypeId = CR4.Categoryid and CR4.CategoryType= 'Visit Type' " _
                   & "where TR.SiteID = " & CALVAVEXLib.GI_SiteID & " And IsAppointment='1' " _
                   & " " & IIf(strCriteria = "", "", strCriteria)
                End If

            Case "GATE PASS ENTRY"
                Return "Select TR.TranId , TR.VisitDate as 'Visit Date',VM.VisitorName as 'Visitor Name',EX.ExtCompanyName as 'Organization',AD.ExtCompanyAddress as 'Address',US.EmpFullName as 'Emp To Meet',CR2.CategoryName as 'Department', TR.ExpectedDuration as 'Expected Duration',CR3.CategoryName as 'Visitor Type' , CR4.CategoryName as 'Visit Type',TR.Purpose ,TR.IssueGatePass " _
               & "from (tbl_Transaction TR left join tbl_Users US on Us.UserId = TR.MainEmpToMeetId " _
               & "left join tbl_Categories CR2 on CR2.CategoryId = US.DepartmentId and CR2.CategoryType = 'Department') left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId " _
               & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR3 on TR.VisitorTypeId = CR3.Categoryid and CR3.CategoryType= 'Visitor Type' " _
               & "left join tbl_Categories CR4 on TR.VisitTypeId = CR4.Categoryid and CR4.CategoryType= 'Visit Type' " & _
               "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " _
               & "where TR.SiteID = " & CALVAVEXLib.GI_SiteID & " And VisitorStatusId <> 31" & IIf(strCriteria = "", "", strCriteria)

            Case "LONG DURATION GATEPASS"
                Return "SELECT * FROM ( " & vbLf & _
                "Select GP.GatepassID ,VM.VisitorName as VisitorName,CNT.ExtCompanyName as Organization,CAD.ExtCompanyAddress as Address,VT1.CategoryName as VisitType,VT2.CategoryName as VisitorType,GP.Purpose,GP.IssDate,GP.ValidFrom,GP.ValidUpto,IsValid as Active From TBL_GatePassIssue as GP " & vbLf & _
                "Left Outer Join TBL_VisitorMaster as VM on VM.VisitorID=GP.VisitorID " & vbLf & _
                "Left Outer Join TBL_ExternalCompany as CNT on CNT.ExtCompanyID=GP.CompanyID" & vbLf & _
                "Left Outer Join (Select CategoryID,CategoryName From TBL_Categories Where CategoryType='Visit Type') as VT1 On VT1.CategoryID=GP.VisitType " & vbLf & _
                "Left Outer Join (Select CategoryID,CategoryName From TBL_Categories Where CategoryType='Visitor Type') as VT2 On VT2.CategoryID=GP.VisitorType " & vbLf & _
                "Left Outer Join TBL_CompanyAddresses as CAD on CAD.ExtCompanyID=GP.CompanyID and CAD.AddressID=GP.CompanyAddID  Where GP.SiteID = " & CALVAVEXLib.GI_SiteID & vbLf & _
                ") as GATEPASS Where 1=1 " _
                & IIf(strCriteria = "", "", strCriteria)

            Case "CURRENT VISITORS"

                ' Users who are neither admin nor gate user see only visitors who came to meet
                ' them.
                If Not CALVAVEXLib.blnIsAdmin And Not CALVAVEXLib.blnIsGateUser Then

                    strCriteria = strCriteria & " and TR.MainEmpToMeetId=" & CALVAVEXLib.myUserId

                End If

                Return "Select TR.TranId ,VM.VisitorName as 'Visitor Name', EX.ExtCompanyName as 'Organization',US.EmpFullName as 'Person To Meet',TR.VisitDate as 'Visit Date',TR.VisitTime as 'Visit Time',EntGates.GateName As EntryGate,TR.InTime as 'In Time',TR.MeetingEndTime as 'Meeting Over',ExtGates.GateName As ExitGate,Tr.OutTime as 'Out Time', " _
                & " TR.VisitorStatusID,CR5.CategoryName as 'Visitor Status', '' as 'Time Span' from tbl_Transaction TR " & vbLf _
                & " Left join tbl_VisitorMaster VM  on TR.VisitorId =VM.VisitorId " & vbLf _
                & " Left join tbl_Users US on US.UserId = TR.MainEmpToMeetId " & vbLf _
                & " left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR5 on Cr5.CategoryId = TR.VisitorStatusId " & vbLf _
                & " Left Outer Join Tbl_Gates as EntGates On EntGates.gateId=TR.EntryGate " & vbLf _
                & " Left Outer Join Tbl_Gates as ExtGates On ExtGates.gateId=TR.ExitGate " & vbLf & _
                " where  TR.SiteID = " & CALVAVEXLib.GI_SiteID & " " & IIf(strCriteria = "", "", strCriteria)


            Case "VISITOR HISTORY"
                ' Administrators (group flag "Yes") and gate users see every visit at the current
                ' site; others see only their own.
                If FindFieldValue("select Administrator from tbl_Groups left join tbl_GroupUsers on tbl_GroupUsers.GroupId = tbl_Groups.GroupId where tbl_GroupUsers.UserId =" & CALVAVEXLib.myUserId, "Administrator") = "Yes" Or FindFieldValue("SELECT ISGATEUSER FROM TBL_USERS WHERE USERID = " & CALVAVEXLib.myUserId, "ISGATEUSER") = "1" Then
                    strCriteria = IIf(strCriteria = "", " where TR.SiteID = " & CALVAVEXLib.GI_SiteID & " ", strCriteria & " and  TR.SiteID = " & CALVAVEXLib.GI_SiteID & " ")
                Else
                    ' For a non-admin user with no incoming criteria, only the user condition is
                    ' added, without the site condition.
                    strCriteria = IIf(strCriteria = "", " where TR.MainEmpToMeetId =" & CALVAVEXLib.myUserId, strCriteria & " and TR.MainEmpToMeetId =" & CALVAVEXLib.myUserId & " and  TR.SiteID = " & CALVAVEXLib.GI_SiteID & " ")
                End If


                ' strCriteria is appended directly after the last join, so it must begin with
                ' Where or be empty.
                Return " Select  TR.TranId,TR.visitdate as 'Visit Date' ,VM.VisitorName as 'Visitor Name',tbl_users.EmpFullName as 'Employee To Meet' ,CR2.categoryname as 'Department', VM.VisitorPhone as 'Visitor Phone', EX.ExtCompanyName as 'Organization',CR3.CategoryName as 'Visitor Type' , CR4.CategoryName as 'Visit Type',TR.Purpose,TR.VisitTime as 'Visit Time', TR.InTime as 'In Time',TR.OutTime as 'Out Time',CR5.CategoryName as 'Visitor Status'  " _
                & "from tbl_Transaction TR left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId " _
                & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR3 on TR.VisitorTypeId = CR3.Categoryid and CR3.CategoryType= 'Visitor Type' " _
                & "left join tbl_Categories CR4 on TR.VisitTypeId = CR4.Categoryid and CR4.CategoryType= 'Visit Type'  left join tbl_Categories CR5 on TR.VisitorStatusId = CR5.CategoryId left join tbl_users on TR.MainEmpToMeetId = tbl_users.Userid left join tbl_categories CR2 on tbl_users.departmentid = CR2.categoryid" & strCriteria


            Case "VISITOR COMPANY"
                Return "select Ex.ExtCompanyId, Ex.ExtCompanyName AS Organization,Ad.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City,Ad.ExtCompanyPhone as Phone,Ex.IsBlackListed  as Blacklist,AddressId" _
                & " from tbl_ExternalCompany Ex left join tbl_CompanyAddresses Ad on Ex.ExtCompanyId = Ad.ExtCompanyId " & IIf(strCriteria = "", "", strCriteria) & " order by Ex.ExtCompanyName,Ad.ExtCompanyAddress"

            Case "ERRORS"
                Return "select ErrorId,ErrorCode,ErrorMessage,DefaultMessage from tbl_ErrorMsges" & IIf(strCriteria = "", "", strCriteria)

            Case "GATES"
                Return "SELECT GateID,GateName AS 'Gate Name',GateType AS 'Gate Type' FROM TBL_Gates " & IIf(strCriteria = "", "", strCriteria)

            Case "VEHICLE TRANSACTION"
                Return "SELECT TranID,TranName AS 'Vehicle Transaction' FROM TBL_VehicleTransaction " & IIf(strCriteria = "", "", strCriteria)

            Case "GATE PASS PRINT FORMAT"
                ' This query ignores strCriteria and always returns every print format.
                Return "select GatepassId,Gatepassname as 'Format Name',Size,Description from TBL_GatePass order by gatepassid"

            Case "DEPARTMENT"
                Return "Select CategoryId, CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Department' " & IIf(strCriteria = "", "", strCriteria)

            Case "DESIGNATION"
                Return "Select CategoryId, CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Designation' " & IIf(strCriteria = "", "", strCriteria)

            Case "USER STATUS"
                Return "Select CategoryId, CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'User Status' " & IIf(strCriteria = "", "", strCriteria)

            Case "VISIT TYPE"
                Return "Select CategoryId, CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visit Type' " & IIf(strCriteria = "", "", strCriteria)

            Case "VISITOR STATUS"
                Return "Select CategoryId, CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visitor Status' " & IIf(strCriteria = "", "", strCriteria)

            Case "VISITOR TYPE"
                Return "Select CategoryId, CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visitor Type' " & IIf(strCriteria = "", "", strCriteria)

            Case Else
                ' Any other caption builds a vehicle query from the fields set up for the current
                ' gate (CALVAVEXLib.intGateID).
                DS = GetDataset("Select VFL.FieldName,VFL.Caption From TBL_VehicleFieldList VFL Left Outer Join TBL_VehicleTransactionFields VTF On VFL.FieldID = VTF.FieldID WHERE VTF.GateID = " & CALVAVEXLib.intGateID)

                strQuery = "SELECT TranID,"

                With DS.Tables(0)
                    For index = 0 To .Rows.Count - 1
                        If .Rows(index).Item("FieldName") = "Status" Then
                            ' The numeric Status column is shown as text through a CASE based on
                            ' the VehicleStatus values; other codes show as empty text.
                            strQuery = strQuery & "Case " & .Rows(index).Item("FieldName") & " When " & VehicleStatus.InSide & " Then " & "'InSide'" & " When " & VehicleStatus.ChekedOut & " then 'CheckedOut'" & " Else '' End AS '" & .Rows(index).Item("Caption") & "',"
                        Else
                            strQuery = strQuery & .Rows(index).Item("FieldName") & " AS '" & .Rows(index).Item("Caption") & "',"
                        End If

                    Next
                End With
                ' Removes the trailing comma; with no configured fields the query reduces to
                ' "SELECT TranID".
                strQuery = strQuery.Substring(0, strQuery.Length - 1)
                ' The derived table DET exposes the captions as column names, so the criteria can
                ' refer to them directly.
                strQuery = "Select * From (" & strQuery & " From TBL_VehicleTransactionValue ) As DET " & IIf(strCriteria = "", "", strCriteria)

                Return strQuery

        End Select

    End Function
    ''' <summary>
    ''' Trims the text and removes one trailing backslash, e.g. "C:\Data\ " becomes "C:\Data". The
    ''' input needs at least one non-blank character, since Mid is called with Len as its start.
    ''' </summary>
    Public Function RemoveSlash(ByVal strString As String) As String
        strString = Trim(strString)
        If Mid(strString, Len(strString), 1) = "\" Then
            strString = Mid(strString, 1, Len(strString) - 1)
        End If
        Return strString
    End Function

    ' Description : To Find the Column Name of table correspond to that caption of DBGrid
    '               Caption of column used for both object i.e. TextBox control and DbGrid 
    '               It will be used so that by caption of column we get both object and table column name
    ' Arguments   : AliasName - Name of Caption 
    ' Return      : Column Name as Sting
    ' Created/Modified : 31 Dec 2007
    Private Function ReturnColumnName(ByVal AliasName As String) As String
        Select Case AliasName
            Case "User Name"
                Return "tbl_Users.UserName"
            Case "Employee To Meet"
                Return "tbl_Users.EmpFullName"
            Case "Gate User"
                Return "tbl_Users.IsGateUser"
            Case "Full Name"
                Return "tbl_Users.EmpFullName"
            Case "In My Absence Call"
                Return "NU.UserName"
            Case "Visit Date"
                Return "TR.VisitDate"
            Case "Visit Time"
                Return "TR.VisitTime"
            Case "Appointment Date"
                Return "TR.VisitDate"
            Case "Appointment Time"
                Return "TR.VisitTime"
            Case "Vehicle Transaction"
                Return "TranName"
            Case "Visitor Name"
                Return "VM.VisitorName"
            Case "Visitor Phone"
                Return "VM.VisitorPhone"
            Case "Organization"
                Return "EX.ExtCompanyName"
            Case "Emp To Meet"
                Return "US.EmpFullName"
            Case "Department"
                Return "CR2.CategoryName"
            Case "Expected Duration"
                Return "TR.ExpectedDuration"
            Case "Visitor Type"
                Return "CR3.CategoryName"
            Case "Visit Type"
                Return "CR4.CategoryName"
            Case "Address"
                Return "AD.ExtCompanyAddress"
            Case "Designation"
                Return "CR1.CategoryName"
            Case "In Time"
                Return "TR.InTime"
            Case "Out Time"
                Return "TR.OutTime"
            Case "Visitor Status"
                Return "CR5.CategoryName"
            Case "Person To Meet"
                Return "US.EmpFullName"
            Case "Category Type"
                Return "CategoryType"
            Case "Category Name"
                Return "CategoryName"
            Case "Phone"
                Return "Ad.ExtCompanyPhone"
            Case "User Phone"
                Return "tbl_Users.Phone"
            Case "City"
                Return "Ad.ExtCompanyCity"
            Case "Gate Name"
                Return "GateName"
            Case "Gate Type"
                Return "GateType"
            Case "Active/Inactive"
                Return "tbl_Users.IsActive"
            Case "Blacklist"
                Return "Ex.IsBlackListed"
            Case "Meeting Location"
                Return "DEPT.MeetingLocationID"
            Case "AutoAuthorize"
                Return "tbl_Users.IsAutoAuthorize"
        End Select
    End Function
#End Region

#Region "MiscellaneousFunctions"
    ' Description : To replace a null or blank value by 0.
    ' Arguments   : NValue - Value to check 
    ' Return      : The value, or 0 when it is null or blank
    Function Nvl(ByVal NValue)
        If IsDBNull(NValue) Then
            Nvl = 0
        Else
            If Trim(NValue) = "" Then
                Nvl = 0
            Else
                Nvl = NValue
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the text stored for an error code in TBL_ERRORMSGES; when the reader is Nothing or
    ''' the code has no row, the code itself is returned so something readable is still shown.
    ''' </summary>
    Public Function GetErrorMsg(ByVal strErrorCode As String)
        Dim drErrorMsg As SqlDataReader
        Try
            drErrorMsg = GetDataReader("SELECT ERRORMESSAGE FROM TBL_ERRORMSGES WHERE ERRORCODE = '" & Replace(strErrorCode, "'", "''") & "'")
            If drErrorMsg Is Nothing Then
                Return strErrorCode
            End If
            If drErrorMsg.HasRows Then
                drErrorMsg.Read()
                ' Only the first matching row's first column is used.
                Return drErrorMsg(0)
            Else
                Return strErrorCode
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
        Finally
            ' Closing the reader in Finally also releases Cnn on every return path.
            If Not drErrorMsg Is Nothing Then
                drErrorMsg.Close()
            End If
            drErrorMsg = Nothing
        End Try
    End Function

    ' Description : To get the Help Message of a form. It take connstant value eg.S01 where S is type and z01 is Error code
    '               Help messages are stored in SQL server.
    ' Arguments   : strErrorCode - Constant values to select the help message from sql server
    '               lblMessage - Label Name which is used for display of message
    '               pnlMessage - Panel that contain label. It is used to make panel invisible if no message is there.
    ' Created/Modified : 12 June 2007/30 Dec 2007
    Public Function GetHelpMsg(ByVal strErrorCode As String, ByVal lblMessage As Label, ByVal pnlMessage As Panel)
        ' Does nothing unless blnShowHelpMsges is set; otherwise it shows the help text for the
        ' code in the label and shows or hides the panel. It returns no value.
        Dim drHelpMsg As SqlDataReader
        If CALVAVEXLib.blnShowHelpMsges Then
            Try
                drHelpMsg = GetDataReader("SELECT ERRORMESSAGE FROM TBL_ERRORMSGES WHERE ERRORCODE = '" & Replace(strErrorCode, "'", "''") & "'")
                ' If GetDataReader returned Nothing after a network error, this raises an
                ' exception, which is shown in a message box.
                If drHelpMsg.HasRows Then
                    drHelpMsg.Read()
                    pnlMessage.Visible = True
                    lblMessage.Text = drHelpMsg(0)
                Else
                    ' With no help row the panel is hidden; the label text is set anyway.
                    pnlMessage.Visible = False
                    lblMessage.Text = "No Help Available"
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            Finally
                If Not drHelpMsg Is Nothing Then
                    drHelpMsg.Close()
                End If
                drHelpMsg = Nothing
            End Try
        End If
    End Function
    ''' <summary>
    ''' Steps a "hh:mm" duration box up or down by 10 minutes. E.g. "+" on "01:55" gives 65 minutes,
    ''' so it becomes "02:05", and "-" on "01:05" gives -5, so it becomes "00:55".
    ''' </summary>
    Public Sub CalculateExpectedDuration(ByVal strOperation As String, ByVal txtExpectedDuration As MaskedTextBox)
        Dim arrInput As String()
        Dim intHour As Integer
        Dim intMin As Integer
        Dim MaskZero As String = "00"

        ' A box holding only the mask separator is treated as "00:00", so "+" then gives "00:10".
        If (txtExpectedDuration.Text.Replace(":", "").Trim) = "" Then
            txtExpectedDuration.Text = "00:00"
        End If

        arrInput = txtExpectedDuration.Text.Split(":")
        ' The hour and minute text are converted to integers; non-numeric text throws.
        intHour = arrInput(0)
        intMin = arrInput(1)

        If strOperation = "+" Then
            intMin = intMin + 10
            If intMin >= 60 Then
                intMin = intMin - 60
                intHour = intHour + 1
            End If
        ElseIf strOperation = "-" Then
            ' At "00:00" a decrease leaves the value unchanged.
            If txtExpectedDuration.Text = "00:00" Then
                Exit Sub
            Else
                intMin = intMin - 10
                If intMin < 0 Then
                    ' A borrow wraps the minutes, e.g. -5 becomes 55.
                    intMin = 60 - Math.Abs(intMin)
                    If intHour > 0 Then
                        intHour = intHour - 1
                    ElseIf intHour = 0 Then
                        ' With no hour to borrow from, e.g. "00:05" minus 10, the box is left
                        ' unchanged rather than going negative.
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Both parts are padded to two digits to fit the mask.
        txtExpectedDuration.Text = Format(intHour, "00") & ":" & Format(intMin, "00")
        ' Selects all the text so the next typed value replaces it.
        txtExpectedDuration.SelectionStart = 0
        txtExpectedDuration.SelectionLength = Len(txtExpectedDuration.Text)
    End Sub
#End Region

#Region "Category functions"
    ' Description : To Find the right SQL Query Statement required by dbgrid.
    '               It depend on the caption of grid on active form. ANd it has been set by back button properties
    ' Arguments   : strGridCaption = Caption of grid on active form
    '               strCriteria    = Criteria of Query which are constant for particual grid. It do not depend of settings of back button at run time.
    ' Return      : Sql statemtnt having all table related to the grid and its Criteria
    ' Created/Modified : 01 June 2007/30 Dec 2007
    Public Function GetCategoryQuery(ByVal strGridCaption As String, ByVal strCriteria As String) As String
        ' Returns the category grid query for a caption. The caption is uppercased, but the labels
        ' are mixed case and still match because Option Compare Text makes Select Case
        ' case-insensitive.
        Dim DS As DataSet
        Dim strQuery As String
        Dim index As Integer
        Select Case UCase(strGridCaption)

            Case "Department"
                ' Department rows are joined to their meeting location under the alias DEPT, which
                ' matches the "Meeting Location" mapping in ReturnColumnName.
                Return "Select DEPT.CategoryId,DEPT.CategoryType as 'Category Type', DEPT.CategoryName as 'Category Name', Mee.CategoryName as  'Meeting Location' from tbl_Categories DEPT Left Outer join tbl_categories Mee on Mee.Categoryid = DEPT.MeetingLocationID where DEPT.CategoryType = 'Department' " & IIf(strCriteria = "", "", strCriteria)

            Case "Designation"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Designation'" & IIf(strCriteria = "", "", (strCriteria))
            Case "User Status"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'User Status'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Meeting Location"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Meeting Location'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Visit Type"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visit Type'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Visitor Status"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visitor Status'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Visitor Type"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visitor Type'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Field Type"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Field Type'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Site"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Site'" & IIf(strCriteria = "", "", (strCriteria))

            Case "Visit Purpose"
                Return "Select CategoryId,CategoryType as 'Category Type', CategoryName as 'Category Name' from tbl_Categories where CategoryType = 'Visit Purpose'" & IIf(strCriteria = "", "", (strCriteria))

            Case Else
                ' For other captions the gate's vehicle field query is built without the Status
                ' text mapping, and strCriteria is not appended.
                DS = GetDataset("Select VFL.FieldName,VFL.Caption From TBL_VehicleFieldList VFL Left Outer Join TBL_VehicleTransactionFields VTF On VFL.FieldID = VTF.FieldID WHERE VTF.GateID = " & CALVAVEXLib.intGateID)

                strQuery = "SELECT TranID,"

                With DS.Tables(0)
                    For index = 0 To .Rows.Count - 1
                        strQuery = strQuery & .Rows(index).Item("FieldName") & " AS '" & .Rows(index).Item("Caption") & "',"
                    Next
                End With
                ' Removes the trailing comma after the last field alias.
                strQuery = strQuery.Substring(0, strQuery.Length - 1)
                strQuery = strQuery & " From TBL_VehicleTransactionValue"

                Return strQuery

        End Select

    End Function
#End Region

#Region "License Functions"
    ''' <summary>
    ''' In release builds, refuses a new gate once the stored gate count reaches the licensed
    ''' number; e.g. with intNoofgates = 3 and 3 gates stored it returns False. Other builds always
    ''' return True.
    ''' </summary>
    Public Function CheckMoreGatesAllowed() As Boolean
        Dim intNoOfGates As Integer
        If CALVAVEXLib.blnRelease Then
            intNoOfGates = CInt(FindFieldValue("Select IsNull(Count(GateID),0) As Gates from TBL_Gates", "Gates"))
            If intNoOfGates >= CALVAVEXLib.intNoofgates Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function
#End Region
#End Region


End Class
