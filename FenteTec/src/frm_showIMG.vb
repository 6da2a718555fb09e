Public Class Frm_showIMG
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disposing here releases the form as soon as closing starts.
    ''' </summary>
    Private Sub Frm_showIMG_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Frm_showIMG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    ''' <summary>
    ''' The caller supplies the card image, which the picture box stretches to fill the area below
    ''' the header.
    ''' </summary>
    Public Sub New(ByVal IMG As Image)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.PictureBox1.Image = IMG
    End Sub

    Private Sub Frm_showIMG_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        Me.Close()
    End Sub

    ''' <summary>
    ''' The picture and the header panel cover the whole client area, so leaving either one closes
    ''' the popup, including moving from the picture onto the header.
    ''' </summary>
    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        Me.Close()
    End Sub

    Private Sub Panel1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.MouseLeave
        Me.Close()
    End Sub
End Class
