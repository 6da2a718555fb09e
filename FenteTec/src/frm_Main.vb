Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' TcpListener accepts incoming TCP connections only after Start is called, and it keeps its
    ''' local port bound until Stop is called. It is a plain field rather than WithEvents, so it
    ''' raises no events here. Connections have to be taken with explicit calls such as Pending or
    ''' AcceptTcpClient.
    ''' </summary>
    Dim listener As TcpListener
    ''' <summary>
    ''' Friend WithEvents fields can be reached from anywhere in the assembly, and methods can bind
    ''' to their events with a Handles clause. Assigning a new object to one of these fields moves
    ''' those handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents mnuSetIP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVehicleTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreapprovedGatePass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitorEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUserStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnublacklist As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Time, sbptotal and Site are StatusBarPanel objects for the older StatusBar control, not for
    ''' a StatusStrip. Their text appears only after they are added to StatusBarMain's Panels
    ''' collection and that bar's ShowPanels is True.
    ''' </summary>
    Friend WithEvents Time As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbptotal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Site As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOutwardAutho As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInwardEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutwardEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSMSParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGatePassFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUtilityChangePassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUserParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialOutwardPrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GatePassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SMSTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' timerForLogout is a Windows Forms Timer, so its Tick handler runs on the UI thread and may
    ''' touch controls directly, but a slow handler freezes the window. Tick fires only while
    ''' Enabled is True, and Interval is in milliseconds.
    ''' </summary>
    Friend WithEvents timerForLogout As System.Windows.Forms.Timer
    Friend WithEvents FormPreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LongDurationGatepassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuthorizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GatePassWithNoAuthorizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GatePassWithAuthorizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BRISATIAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' strGateName is Public, unlike the Dim fields above, so other forms can read or set it
    ''' through a frm_Main reference. It starts as Nothing until something assigns it.
    ''' </summary>
    Public strGateName As String
    ''' <summary>
    ''' Components created with this container as their owner are disposed when the container is
    ''' disposed. This is how non-visual parts such as timers, image lists and the tray icon are
    ''' released together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' tbFenteTec is the ToolStrip that holds the ToolStripButton shortcuts declared below. The
    ''' separators between them only group the buttons visually.
    ''' </summary>
    Friend WithEvents tbFenteTec As System.Windows.Forms.ToolStrip
    Friend WithEvents tbCategories As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbVisitorCompany As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCompanyParameters As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbAuthorization As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbGatePassEntry As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSendMessage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCurrentVisitors As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOnlineUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbVisitorHistory As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbVisitorsInbox As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbReports As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbUserParameters As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbBackupDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLogOff As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' cntxtSystemTray shows on a right-click of the tray icon only once it is assigned to that
    ''' NotifyIcon's ContextMenuStrip property.
    ''' </summary>
    Friend WithEvents cntxtSystemTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' notifyFenteTec appears in the notification area only when its Icon is set and Visible is
    ''' True. If it is not hidden or disposed on exit, the icon can linger until the mouse passes
    ''' over it.
    ''' </summary>
    Friend WithEvents notifyFenteTec As System.Windows.Forms.NotifyIcon
    Friend WithEvents cntxtOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtChangePassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtChat As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' cntxtToolBarViews, holding MenuItem30 to MenuItem33, appears only where it is assigned as a
    ''' control's ContextMenuStrip or shown by an explicit Show call.
    ''' </summary>
    Friend WithEvents cntxtToolBarViews As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' StatusBarMain is the legacy StatusBar control. ProjectDefinition, SerialNo, Version, User
    ''' and Patch are its panels, and their order on screen follows the Panels collection, not the
    ''' order of these declarations.
    ''' </summary>
    Friend WithEvents StatusBarMain As System.Windows.Forms.StatusBar
    Friend WithEvents ProjectDefinition As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SerialNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Version As System.Windows.Forms.StatusBarPanel
    Friend WithEvents User As System.Windows.Forms.StatusBarPanel
#End Region

End Class
