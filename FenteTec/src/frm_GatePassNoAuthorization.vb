Option Compare Text

Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Partial Public Class frm_GatePassNoAuthorization
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Holds designer-created components that need disposing; Dispose releases it only when it was
    ''' created, which is why it is checked for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Context menu carrying mnuInsertPhoto and mnuRemovePhoto; WithEvents on these fields lets
    ''' handler methods bind to their Click events through Handles clauses.
    ''' </summary>
    Friend WithEvents cntxtPhoto As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuInsertPhoto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemovePhoto As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbMeetingLocation As System.Windows.Forms.ComboBox
    Friend WithEvents CMBMainDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btn_scan As System.Windows.Forms.Button
    Friend WithEvents picCardIMG As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents txtDrivingLicense As System.Windows.Forms.TextBox
    Friend WithEvents DtpDateOfBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDOBirth As System.Windows.Forms.Label
    Friend WithEvents lblDrivingLicense As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label

    ''' <summary>
    ''' Field initializers like this one run after MyBase.New and before InitializeComponent in the
    ''' constructor, so these helper objects already exist when the controls are built. Each form
    ''' instance gets its own copies.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions

    Dim clsCapPhoto As New clsCapturePhoto
    ''' <summary>
    ''' A fresh GateWaySMSCOMM object is created with every form instance, whether or not it is
    ''' used.
    ''' </summary>
    Dim SMS As New GateWaySMSCOMM()
    ''' <summary>
    ''' A Boolean field starts as False until code sets it, so the form opens with this flag
    ''' cleared.
    ''' </summary>
    Dim blnPhotoClicked As Boolean
    ''' <summary>
    ''' Declared WithEvents so PrintPage and related handlers can attach by Handles. The document is
    ''' created when the form is constructed, before any print is requested.
    ''' </summary>
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument
    Dim blnPrint As Boolean
    ''' <summary>
    ''' These Public fields can be set by other code that holds a reference to the form. They start
    ''' as False and 0 until that code assigns them.
    ''' </summary>
    Public blnNewRec As Boolean
    Public blnCntxtMenuCall As Boolean
    Public blnAllowModify As Boolean
    Public intRowId As Integer
    ''' <summary>
    ''' Because Option Compare Text is in force, = and &lt;&gt; comparisons on strings such as this
    ''' one ignore letter case throughout this file.
    ''' </summary>
    Dim strCriteria As String
    ''' <summary>
    ''' These flags are set to False explicitly, which is the same value the type default would
    ''' give.
    ''' </summary>
    Dim blnOrganizationComboFill As Boolean = False
    Dim blnAddressComboFill As Boolean = False
    Dim blnVisitorComboFill As Boolean = False

    Friend WithEvents lblVisitorType As System.Windows.Forms.Label
    Friend WithEvents lblExpectedDuration As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAlterNamtePerson As System.Windows.Forms.Label
    Friend WithEvents lbldepartment As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdInsertPhoto As System.Windows.Forms.Button
    Friend WithEvents PicVisitorPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblPersonsAccompanying As System.Windows.Forms.Label
    Friend WithEvents lblPersonToMeet As System.Windows.Forms.Label
    Friend WithEvents lblCapture As System.Windows.Forms.Label
    Friend WithEvents lblPersonStatus As System.Windows.Forms.Label
    Friend WithEvents lblAlternatePersonStatus As System.Windows.Forms.Label
    Friend WithEvents btnBrowsePic As System.Windows.Forms.Button
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts False like the other combo-fill flags above.
    ''' </summary>
    Dim blnPersonToMeetComboFill As Boolean = False
    ''' <summary>
    ''' Shared across the form's methods; it stays Nothing until some method opens a stream and
    ''' assigns it.
    ''' </summary>
    Dim fs As FileStream
    ''' <summary>
    ''' Initialized to an empty string, so it is never Nothing before its first assignment.
    ''' </summary>
    Dim CompName As String = ""

    ''' <summary>
    ''' The base Form constructor must run before InitializeComponent. The controls declared above
    ''' only exist after that call, so code that touches them must come after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True when called through Dispose() and False from the finalizer, so components
    ''' are released only on the first path. MyBase.Dispose always runs, so the form's window
    ''' resources are freed either way.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
