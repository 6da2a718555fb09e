Imports System.Data
Imports System.Data.SqlClient


Public Class clsDateTime

    ''' <summary>
    ''' Must run before any of the Shared functions below, because they all read the separator and
    ''' mask strings that this routine stores in the gs_ globals. The separator is the first of "-",
    ''' "/" or "." found in the installed UI culture's short date pattern, checked in that order,
    ''' with "/" if none appears.
    ''' </summary>
    Public Sub main()
        gs_DateFormat = My.Computer.Info.InstalledUICulture.DateTimeFormat.ShortDatePattern
        gs_TimeFormat = My.Computer.Info.InstalledUICulture.DateTimeFormat.ShortTimePattern

        If gs_DateFormat.Contains("-") = True Then
            gs_seperator = "-"
        ElseIf gs_DateFormat.Contains("/") = True Then
            gs_seperator = "/"
        ElseIf gs_DateFormat.Contains(".") = True Then
            gs_seperator = "."
        Else
            gs_seperator = "/"
        End If
        ' With "/" as separator these become "  /  /" for the empty mask, "01/01/1900" for the
        ' fallback value, and "00/00/0000" for the input mask. The long mask adds the time part,
        ' so a filled long date has 19 characters.
        gs_DefaultMaskedFormat = "  " + gs_seperator + "  " + gs_seperator + ""
        gs_DefaultDateTime = "01" + gs_seperator + "01" + gs_seperator + "1900"
        gs_DefaultMasking = "00" + gs_seperator + "00" + gs_seperator + "0000"
        gs_DefaultMasking_For_Long = "00" + gs_seperator + "00" + gs_seperator + "0000 90:00 >LM"

        Dim mstr_date As String

        mstr_date = "Select  substring(convert(varchar(4),year(getdate())),1,2)"

        ' Keeps the first two characters of the current four-digit year; IsDateValidate inserts
        ' them into two-digit years.
        gs_Year = Now.Year.ToString.Substring(0, 2)

    End Sub
    ''' <summary>
    ''' Expects day-month-year text with one-character separators at positions 2 and 5. Shows a
    ''' message and focuses the control on each rule it breaks, but returns False silently when the
    ''' text does not parse as numbers or is longer than 10 characters.
    ''' </summary>
    Public Shared Function IsDateValidate(ByVal ValidateControl As Control) As Boolean
        IsDateValidate = False
        Try
            ' An untouched mask is accepted only when the control's Tag is "N", which marks the
            ' date as optional.
            If ValidateControl.Text = gs_DefaultMaskedFormat And ValidateControl.Tag = "N" Then
                IsDateValidate = True
            Else


                ' An eight-character entry such as "07/03/25" is widened in the control itself to
                ' "07/03/" followed by gs_Year and "25", so the caller's control text changes.
                If ValidateControl.Text.Length = 8 Then
                    Dim mstr As String = ""
                    mstr = ValidateControl.Text.Substring(6)
                    ValidateControl.Text = ValidateControl.Text.Insert(6, gs_Year)
                End If

                With ValidateControl

                    If .Text.Length < 10 Then

                        MessageBox.Show(" Date is in Invalid date format.")
                        ValidateControl.Focus()
                        IsDateValidate = False
                    ElseIf Convert.ToInt16(.Text.Substring(6, 4)) < 1900 Then
                        MessageBox.Show(" Invalid date .Year part of Date cannot be less than 1900.")
                        ValidateControl.Focus()
                        IsDateValidate = False

                    ElseIf .Text.Length = 10 Then
                        If Convert.ToInt16(.Text.Substring(3, 2)) < 1 Or Convert.ToInt16(.Text.Substring(3, 2)) > 12 Then
                            MessageBox.Show(" Date month must be between 1 to 12.")
                            ValidateControl.Focus()
                            IsDateValidate = False
                        ElseIf Convert.ToInt16(.Text.Substring(3, 2)) >= 1 Or Convert.ToInt16(.Text.Substring(3, 2)) <= 12 Then
                            Dim mintMonthDays As Integer
                            ' DaysInMonth takes leap years into account, so a day of 29 in month
                            ' 02 passes only in a leap year, and a day of 31 in month 04 fails
                            ' because that month has 30 days.
                            mintMonthDays = DateTime.DaysInMonth(Convert.ToInt16(.Text.Substring(6, 4)), Convert.ToInt16(.Text.Substring(3, 2)))
                            If Convert.ToInt16(.Text.Substring(0, 2)) < 1 Or Convert.ToInt16(.Text.Substring(0, 2)) > mintMonthDays Then
                                MessageBox.Show(" Invalid month .")
                                ValidateControl.Focus()
                                IsDateValidate = False
                            Else
                                IsDateValidate = True
                            End If
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            ' Non-digit characters, such as the spaces of a partly filled mask, make
            ' Convert.ToInt16 throw and end up here with no message.
            IsDateValidate = False
        End Try

        Return IsDateValidate
    End Function

    ''' <summary>
    ''' Turns "dd/mm/yyyy" into "mm/dd/yyyy". It returns gs_DefaultDateTime for an optional blank,
    ''' for a date that fails validation and for any error.
    ''' </summary>
    Public Shared Function GetDateTime(ByVal vstrDate As String, Optional ByVal vTag As String = "") As String
        GetDateTime = ""
        GetDateTime = gs_DefaultDateTime
        Try
            ' A temporary TextBox lets the string go through the control-based checks in
            ' IsDateValidate.
            Dim txtPTo1 As New TextBox

            txtPTo1.Text = vstrDate
            txtPTo1.Tag = vTag

            If txtPTo1.Text = gs_DefaultMaskedFormat And txtPTo1.Tag = "N" Then Exit Function
            If IsDateValidate(txtPTo1) = True Then

                Dim dd_stdTo1 As String = ""

                Dim mm_stdTo1 As String = ""
                Dim yy_stdTo1 As String = ""

                ' For "07/03/yyyy" the first separator is at index 2, so the day is "07". The
                ' search from index 2 also finds 2, so the month is Substring(3, 2), giving "03".
                ' The result is "03/07/yyyy".
                dd_stdTo1 = vstrDate.Substring(0, vstrDate.IndexOf(gs_seperator, 0))
                mm_stdTo1 = vstrDate.Substring(3, vstrDate.IndexOf(gs_seperator, 2))
                yy_stdTo1 = vstrDate.Substring(6)
                dd_stdTo1 = dd_stdTo1.PadLeft(2, "0")

                mm_stdTo1 = mm_stdTo1.PadLeft(2, "0")
                yy_stdTo1 = yy_stdTo1.PadLeft(4, "0")
                GetDateTime = mm_stdTo1 + gs_seperator + dd_stdTo1 + gs_seperator + yy_stdTo1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reverses GetDateTime. The Visual Basic Day, Month and Year functions convert the string to a
    ''' Date using the current culture, and the result is written day first with gs_seperator. Text
    ''' that cannot be converted shows the error and returns gs_DefaultDateTime.
    ''' </summary>
    Public Shared Function SetDateTime(ByVal vDate As String) As String
        SetDateTime = gs_DefaultDateTime
        Try


            Dim dd_stdTo1 As String = ""
            Dim mm_stdTo1 As String = ""
            Dim yy_stdTo1 As String = ""

            dd_stdTo1 = Microsoft.VisualBasic.Day(vDate)
            dd_stdTo1 = dd_stdTo1.PadLeft(2, "0")
            mm_stdTo1 = DateAndTime.Month(vDate)
            mm_stdTo1 = mm_stdTo1.PadLeft(2, "0")
            ' The year is not padded, so it keeps however many digits the parsed Date has.
            yy_stdTo1 = DateAndTime.Year(vDate)

            SetDateTime = dd_stdTo1 + gs_seperator + mm_stdTo1 + gs_seperator + yy_stdTo1

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try
    End Function
    ''' <summary>
    ''' Swaps day and month in a long date-time string. A 19-character "dd/mm/yyyy hh:mm AM" first
    ''' gets ":00" after the minutes. Everything from index 6 is taken as the year, so the time part
    ''' follows it unchanged, giving "mm/dd/yyyy hh:mm:00 AM".
    ''' </summary>
    Public Shared Function Get_Long_DateTime(ByVal vstrDate As String) As String
        Get_Long_DateTime = ""
        Try
            If vstrDate.Length = 19 Then
                vstrDate = vstrDate.Insert(16, ":00")
            End If
            Dim dd_stdTo1 As String = ""

            Dim mm_stdTo1 As String = ""
            Dim yy_stdTo1 As String = ""

            dd_stdTo1 = vstrDate.Substring(0, vstrDate.IndexOf(gs_seperator, 0))
            mm_stdTo1 = vstrDate.Substring(3, vstrDate.IndexOf(gs_seperator, 2))
            yy_stdTo1 = vstrDate.Substring(6)
            dd_stdTo1 = dd_stdTo1.PadLeft(2, "0")

            mm_stdTo1 = mm_stdTo1.PadLeft(2, "0")
            yy_stdTo1 = yy_stdTo1.PadLeft(4, "0")
            Get_Long_DateTime = mm_stdTo1 + gs_seperator + dd_stdTo1 + gs_seperator + yy_stdTo1
        Catch ex As Exception

            MessageBox.Show(ex.Message)
            Get_Long_DateTime = "01" + gs_seperator + "01" + gs_seperator + "1900 12:00:00 AM"
        End Try
    End Function
    ''' <summary>
    ''' Builds "dd/mm/yyyy hh:mm AM" from a parsed date-time. The AM/PM marker is copied from the
    ''' last two characters of the input text, so the input must end with it.
    ''' </summary>
    Public Shared Function Set_Long_DateTime(ByVal vDate As String) As String
        Set_Long_DateTime = "01/01/1900"
        Try


            Dim dd_stdTo1 As String = ""
            Dim hr_stdTo1 As String = ""
            Dim min_stdTo1 As String = ""
            Dim am_stdTo1 As String = ""
            Dim mm_stdTo1 As String = ""
            Dim yy_stdTo1 As String = ""

            dd_stdTo1 = Microsoft.VisualBasic.Day(vDate)
            dd_stdTo1 = dd_stdTo1.PadLeft(2, "0")
            mm_stdTo1 = DateAndTime.Month(vDate)
            mm_stdTo1 = mm_stdTo1.PadLeft(2, "0")
            yy_stdTo1 = DateAndTime.Year(vDate)

            hr_stdTo1 = Microsoft.VisualBasic.Hour(vDate)
            ' Hour returns 0 to 23, so afternoon hours are brought into the 12-hour range. For
            ' example, 15 becomes 3, padded to "03".
            If hr_stdTo1 > 12 Then
                hr_stdTo1 = hr_stdTo1 - 12
            ElseIf hr_stdTo1 = 0 Then
                hr_stdTo1 = 12
            End If
            hr_stdTo1 = hr_stdTo1.PadLeft(2, "0")
            min_stdTo1 = DateAndTime.Minute(vDate)
            min_stdTo1 = min_stdTo1.PadLeft(2, "0")
            am_stdTo1 = vDate.Substring(vDate.Length - 2)
            Set_Long_DateTime = dd_stdTo1 + gs_seperator + mm_stdTo1 + gs_seperator + yy_stdTo1 + " " + hr_stdTo1 + ":" + min_stdTo1 + " " + am_stdTo1
        Catch ex As Exception

            MessageBox.Show(ex.Message)
            Set_Long_DateTime = "01" + gs_seperator + "01" + gs_seperator + "1900 12:00 AM"
        End Try
    End Function
    ''' <summary>
    ''' Checks the 19-character long mask "dd/mm/yyyy hh:mm AM". The hour is at index 11, the minute
    ''' at 14 and the AM/PM marker at 17. Once the time part passes, the first 10 characters go
    ''' through the same date rules as IsDateValidate.
    ''' </summary>
    Public Shared Function IsDateValidate_For_LongDate(ByVal mCtrl As Control) As Boolean
        IsDateValidate_For_LongDate = False
        Dim ctrl As New Control
        Dim mstr As String
        Try
            If mCtrl.Text = gs_DefaultMaskedFormat And mCtrl.Tag = "N" Then
                IsDateValidate_For_LongDate = True
            Else
                If mCtrl.Text.Length = 19 Then
                    ' A space at index 17 means the AM/PM marker was left unfilled.
                    If mCtrl.Text.Substring(17, 1) = " " Then
                        MessageBox.Show(" Date is in Invalid date format.")
                        mCtrl.Select()
                        IsDateValidate_For_LongDate = False
                        Exit Function
                    End If

                    mstr = ""
                    mstr = mCtrl.Text.Substring(11, 2)
                    ' mstr is a string here, and Visual Basic converts it to a number for the
                    ' comparison. Text that is not a number raises an error and is caught below.
                    If mstr > 12 Then
                        MessageBox.Show(" Hour part of Date  is in Invalid date format.")
                        mCtrl.Select()
                        IsDateValidate_For_LongDate = False
                        Exit Function
                    End If

                    mstr = mCtrl.Text.Substring(14, 2)
                    If mstr > 59 Then
                        MessageBox.Show("Minute part of Date  is in Invalid date format.")
                        mCtrl.Select()
                        IsDateValidate_For_LongDate = False
                        Exit Function
                    End If
                    ctrl.Text = mCtrl.Text.Substring(0, 10)
                Else
                    MessageBox.Show(" Date is in Invalid date Format ")
                    IsDateValidate_For_LongDate = False
                    Exit Function
                End If
                With ctrl
                    If .Text.Length < 10 Then
                        MessageBox.Show(" Date is in Invalid Format .")
                        mCtrl.Select()
                        IsDateValidate_For_LongDate = False
                    ElseIf Convert.ToInt16(.Text.Substring(6, 4)) < 1900 Then
                        MessageBox.Show(" Invalid Date Format .Year part of Date cannot be less than 1900. ")
                        mCtrl.Select()
                        IsDateValidate_For_LongDate = False
                    ElseIf .Text.Length = 10 Then
                        If Convert.ToInt16(.Text.Substring(3, 2)) < 1 Or Convert.ToInt16(.Text.Substring(3, 2)) > 12 Then
                            MessageBox.Show(" Date month must be between 1 to 12.")
                            mCtrl.Select()
                            IsDateValidate_For_LongDate = False
                        ElseIf Convert.ToInt16(.Text.Substring(3, 2)) >= 1 Or Convert.ToInt16(.Text.Substring(3, 2)) <= 12 Then
                            Dim mintMonthDays As Integer
                            mintMonthDays = DateTime.DaysInMonth(Convert.ToInt16(.Text.Substring(6, 4)), Convert.ToInt16(.Text.Substring(3, 2)))
                            If Convert.ToInt16(.Text.Substring(0, 2)) < 1 Or Convert.ToInt16(.Text.Substring(0, 2)) > mintMonthDays Then
                                MessageBox.Show(" Invalid month .")
                                mCtrl.Select()
                                IsDateValidate_For_LongDate = False
                            Else
                                IsDateValidate_For_LongDate = True
                            End If
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            IsDateValidate_For_LongDate = False
        End Try

        Return IsDateValidate_For_LongDate
    End Function

    ''' <summary>
    ''' Returns True when vTo falls on or after vFrom, so equal dates pass. Each day-first input is
    ''' converted by GetDateTime, and an input that fails validation there is compared as the
    ''' fallback date. Any error returns False.
    ''' </summary>
    Public Shared Function CheckDateDiff(ByVal vFrom As String, ByVal vTo As String) As Boolean
        CheckDateDiff = False
        Try
            Dim vFr As Date
            Dim vTo1 As Date
            Dim mstr As String = ""
            mstr = GetDateTime(vFrom)
            Dim mm As Integer
            Dim dd As Integer
            Dim yy As Integer
            ' After GetDateTime the month comes first, then the day.
            mm = mstr.Substring(0, 2)
            dd = mstr.Substring(3, 2)
            yy = mstr.Substring(6, 4)
            vFr = DateSerial(yy, mm, dd)

            mstr = GetDateTime(vTo)
            mm = mstr.Substring(0, 2)
            dd = mstr.Substring(3, 2)
            yy = mstr.Substring(6, 4)
            vTo1 = DateSerial(yy, mm, dd)
            If Not DateDiff(DateInterval.Day, vFr, vTo1) < 0 Then
                CheckDateDiff = True
            End If
        Catch ex As Exception
            CheckDateDiff = False
        End Try

    End Function

End Class
