<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ResponseMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NotifyIconMessage As System.Windows.Forms.NotifyIcon
    Friend WithEvents FormTimer As System.Windows.Forms.Timer
    Friend WithEvents notifyTimer As System.Windows.Forms.Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ResponseMessage))
		Me.FormTimer = New System.Windows.Forms.Timer(Me.components)
		Me.NotifyIconMessage = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.notifyTimer = New System.Windows.Forms.Timer(Me.components)
		Me.lblMessage = New System.Windows.Forms.LinkLabel
		Me.SuspendLayout()
		'
		'FormTimer
		'
		Me.FormTimer.Interval = 1000
		'
		'NotifyIconMessage
		'
		Me.NotifyIconMessage.Icon = CType(resources.GetObject("NotifyIconMessage.Icon"), System.Drawing.Icon)
		'
		'notifyTimer
		'
		Me.notifyTimer.Interval = 1000
		'
		'lblMessage
		'
		Me.lblMessage.AutoSize = True
		Me.lblMessage.BackColor = System.Drawing.Color.Transparent
		Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMessage.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
		Me.lblMessage.Location = New System.Drawing.Point(0, 3)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
		Me.lblMessage.Size = New System.Drawing.Size(154, 37)
		Me.lblMessage.TabIndex = 3
		Me.lblMessage.TabStop = True
		Me.lblMessage.Text = "Messsage"
		Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frm_ResponseMessage
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.BackgroundImage = Global.FenteTec.My.Resources.Resources.Background_1x710
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.ClientSize = New System.Drawing.Size(440, 40)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblMessage)
		Me.DoubleBuffered = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Name = "frm_ResponseMessage"
		Me.ShowInTaskbar = False
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblMessage As System.Windows.Forms.LinkLabel

End Class
