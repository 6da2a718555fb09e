Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Scans a business card and lets the operator map the recognized text onto visitor fields. On load
''' and on Scan, OnAcquireImage starts the library, acquires an image, runs recognition and always
''' ends the library. DisplayOCR then reads the text of each named field into Fdata and offers that
''' list in every data combo. Each data combo starts preselected on a matching field. Post copies
''' the checked rows' text and the shown image into the ClsCardScanData object passed to the
''' constructor.
''' </summary>
Public Class frm_CardScan


    ''' <summary>
    ''' fFields has indices 0 to 9 with slot 0 left empty. Fdata has indices 0 to 8, so the text for
    ''' fFields(i) is stored at Fdata(i - 1).
    ''' </summary>
    Public Const MAX_FIELDS As Short = 9
    Public fFields(MAX_FIELDS) As String
    Public Fdata(MAX_FIELDS - 1) As String

    Private CardScan As ClsCardScanData

    ''' <summary>
    ''' Closing the form disposes it, so the caller must read results from the ClsCardScanData
    ''' object rather than from this form's controls.
    ''' </summary>
    Private Sub frm_CardScan_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DisposeWhenClosed(Me)

    End Sub

    Private Sub frm_CardScan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FillCombo(CMB1)
        Call FillCombo(CMB2)
        Call FillCombo(CMB3)
        Call FillCombo(CMB4)
        Call FillCombo(CMB5)
        Call FillCombo(cmb6)
        Call FillCombo(cmb7)

        ' Each label combo starts on its own row (index 0 is "Company Name", index 6 is the last),
        ' which pairs row one with the first label, row two with the second, and so on.
        CMB1.SelectedIndex = 0
        CMB2.SelectedIndex = 1
        CMB3.SelectedIndex = 2
        CMB4.SelectedIndex = 3
        CMB5.SelectedIndex = 4
        cmb6.SelectedIndex = 5
        cmb7.SelectedIndex = 6

        ' A scan starts as soon as the form loads, with no press of Scan needed.
        OnAcquireImage()

    End Sub

    ''' <summary>
    ''' Each call builds a new DataTable, so the seven label combos do not share a binding and each
    ''' keeps its own selection.
    ''' </summary>
    Private Sub FillCombo(ByVal Column_nm As ComboBox)
        ' DataSource is cleared before Items.Clear, because a bound combo's item list cannot be
        ' changed directly.
        Column_nm.DataSource = Nothing
        Column_nm.Items.Clear()
        Dim ds As New DataSet
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("ID")
        ds.Tables(0).Columns.Add("col_nm")
        ds.Tables(0).Rows.Add(1, "Company Name")
        ds.Tables(0).Rows.Add(2, "Address")
        ds.Tables(0).Rows.Add(3, "Phone")
        ds.Tables(0).Rows.Add(4, "Visitor Name")
        ds.Tables(0).Rows.Add(5, "Visitor Phone")
        ds.Tables(0).Rows.Add(6, "City")
        ds.Tables(0).Rows.Add(7, "Desigantaion")
        Column_nm.DisplayMember = "col_nm"
        Column_nm.ValueMember = "ID"
        Column_nm.DataSource = ds.Tables(0)

    End Sub

    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click

        OnAcquireImage()

    End Sub

    ''' <summary>
    ''' TermLibrary runs whether or not InitLibrary or AcquireImage succeeded. DoEvents lets the
    ''' form repaint before recognition starts.
    ''' </summary>
    Sub OnAcquireImage()
        If (InitLibrary()) Then

            If (AcquireImage()) Then
                System.Windows.Forms.Application.DoEvents()
                OnRecognize()

            End If

        End If
        TermLibrary()

    End Sub

    Public Sub OnRecognize()
        Dim status As Integer
        status = CRTK_Recognize(hRTK, vbNullString, 0)
        ' The recognized image is destroyed only after its text has been read by DisplayOCR.
        If CheckStatus(status, "CRTK_Recognize") Then
            DisplayOCR()
            status = CRTK_ImageDestroy(hRTK)

        End If
    End Sub

    Public Sub DisplayOCR()
        Dim sRet As String
        Dim AngleX100 As Integer
        Dim strbuf As String
        Dim CoorX, CoorY, Width, Height As Integer
        Dim Confidence As Integer
        Try

            Dim CR As String = vbNewLine
            Const MB_ICONSTOP As Integer = &H10

            Dim strtemp As String
            Array.Clear(fFields, 0, MAX_FIELDS)
            Array.Clear(Fdata, 0, MAX_FIELDS - 1)
            fFields(1) = "Name"
            fFields(2) = "Company"
            fFields(3) = "Address"
            fFields(4) = "Phone"
            fFields(5) = "Fax"
            fFields(6) = "Mobile"
            fFields(7) = "City"
            fFields(8) = "Other"
            fFields(9) = "Title"

            sRet = "IMAGE" & CR

            Call GetCropRectangle(CoorX, CoorY, Width, Height)
            sRet = sRet & "Crop Rect: [" & CoorX & ", " & CoorY & ", " & Width & ", " & Height & "]" & CR

            Call GetSkewAngle(AngleX100)
            ' The library returns the skew angle times 100, so a value of 1250 is shown as
            ' "12.50".
            Dim Fangle As Double = AngleX100
            sRet = sRet & "Skew Angle: " & VB6.Format(Fangle / 100, "##0.00") & " degrees" & CR

            Call GetRotateAngle(AngleX100)
            sRet = sRet & "Rotate Angle: " & VB6.Format(AngleX100) & " degrees" & CR

            For i As Short = 1 To MAX_FIELDS
                strbuf = GetTextEx(fFields(i), Confidence)
                ' A missing field becomes an empty string. Line breaks turn into ", ", so "12 Main
                ' St" and "Suite 4" on two lines become "12 Main St, Suite 4".
                If strbuf Is Nothing Then
                    Fdata(i - 1) = ""
                Else
                    Fdata(i - 1) = GetTextEx(fFields(i), Confidence).Replace(vbNewLine, ", ")
                End If
            Next

            cmbDATA1.Items.Clear()
            cmbDATA2.Items.Clear()
            cmbDATA3.Items.Clear()
            cmbDATA4.Items.Clear()
            cmbDATA5.Items.Clear()
            cmbData6.Items.Clear()
            cmbDATA7.Items.Clear()

            cmbDATA1.Items.AddRange(Fdata)
            cmbDATA2.Items.AddRange(Fdata)
            cmbDATA3.Items.AddRange(Fdata)
            cmbDATA4.Items.AddRange(Fdata)
            cmbDATA5.Items.AddRange(Fdata)
            cmbData6.Items.AddRange(Fdata)
            cmbDATA7.Items.AddRange(Fdata)

            ' Each index points into Fdata. Index 1 is Company, 2 is Address, 3 is Phone, 0 is
            ' Name, 5 is Mobile, 6 is City and 8 is Title.
            cmbDATA1.SelectedIndex = 1
            cmbDATA2.SelectedIndex = 2
            cmbData6.SelectedIndex = 6

            cmbDATA3.SelectedIndex = 3
            cmbDATA4.SelectedIndex = 0
            cmbDATA5.SelectedIndex = 5
            cmbDATA7.SelectedIndex = 8
            Call DisplayImage()

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' The value is formatted, then padded to Len(fmt) characters with "@" placeholders. For
    ''' example, with fmt "##0.00" the value 5 becomes "5.00", then "  5.00".
    ''' </summary>
    Function rFormat(ByRef value As Object, ByRef fmt As String) As Object
        rFormat = VB6.Format(VB6.Format(value, fmt), New String("@"c, Len(fmt)))
    End Function

    Public Sub DisplayImage()
        Dim fs As FileStream

        ' The library writes the scanned image to display.jpeg beside the executable, and this
        ' method reads that file into the picture box.
        Dim file_name As String = Application.StartupPath & "\display.jpeg"
        If (ExportImage(file_name)) Then
            fs = New FileStream(file_name, FileMode.Open, FileAccess.Read)
            Using img As Image = Image.FromStream(fs)
                PictureBox1.Image = New Bitmap(img)
            End Using
            fs.Close()

        End If
    End Sub

    ''' <summary>
    ''' Only a reference is kept. Post writes into this object, and the caller reads the results
    ''' from it.
    ''' </summary>
    Public Sub New(ByRef acsCardScan As ClsCardScanData)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CardScan = acsCardScan

    End Sub

    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        ' Only rows whose checkbox is ticked overwrite their property. An unticked row leaves the
        ' caller's existing value as it was.
        If chk1.Checked = True Then
            CardScan.CompanyName = cmbDATA1.Text
        End If
        If chk2.Checked = True Then
            CardScan.Address = cmbDATA2.Text
        End If
        If chk3.Checked = True Then
            CardScan.CompanyPhone = cmbDATA3.Text
        End If

        If chk4.Checked = True Then
            CardScan.VisitorName = cmbDATA4.Text
        End If
        If chk5.Checked = True Then
            CardScan.VisitorMobile = cmbDATA5.Text
        End If
        If chk6.Checked = True Then
            CardScan.City = cmbData6.Text
        End If

        If IO.File.Exists(Application.StartupPath & "\display.jpeg") Then
            Dim b As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Application.StartupPath & "\display.jpeg")))
            Dim g As Graphics = Graphics.FromImage(b)
            g.DrawImage(PictureBox1.Image, 0, 0, 500, 300)
            g.Dispose()
            b.Dispose()
        End If
        ' The image handed back is the one shown in the picture box.
        CardScan.VisitorCardIMG = PictureBox1.Image

        Me.Close()

    End Sub
End Class
