Imports System.ComponentModel
Imports System.Windows.Forms

Public Class frm_About

    Private imgReseller As Image

    Private Sub frm_About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = strGlbApplicationName
        lblVersion.Text = "Version: 2.01 Release 19"

        ' When a reseller is set and its About picture exists under the startup folder's Images
        ' directory, that picture replaces the background, the labels are hidden, and the form
        ' takes the image's size.
        If Not strReseller = "" Then
            If System.IO.File.Exists(Application.StartupPath & "\Images\" & strReseller & "_About.jpg") = True Then
                Me.BackgroundImage = Nothing
                imgReseller = Image.FromFile(Application.StartupPath & "\Images\" & strReseller & "_About.jpg")
                Me.BackgroundImage = imgReseller
                lblEmail.Visible = False
                lblClose.Visible = False
                lblVersion.Visible = False
                Me.Height = Me.BackgroundImage.Height
                Me.Width = Me.BackgroundImage.Width
            End If
        End If

        ' Centring uses frm_Main's width and height, not its position, so it must follow the
        ' resize above; e.g. widths 1024 and 487 give CInt(268.5) = 268.
        Me.Left = CInt((frm_Main.Width - Me.Width) / 2)
        Me.Top = CInt((frm_Main.Height - Me.Height - 100) / 2)
        ' Appends the version to the title already set from strGlbApplicationName.
        Me.Text = Me.Text & "  Version: 2.01 Release 19"
        ' Registers the form in Forms; both the Close link and the Closing handler remove it
        ' again.
        Forms.Add(Me)
    End Sub

    Private Sub lblClose_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblClose.LinkClicked
        Forms.Remove(Me)
        ' Closed, not only disposed: under Mono only closing gives the main window back.
        DisposeWhenClosed(Me)
        Close()
    End Sub

    Private Sub frm_About_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Forms.Remove(Me)
    End Sub

    Private Sub frm_About_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If imgReseller IsNot Nothing Then
            imgReseller.Dispose()
            imgReseller = Nothing
        End If
    End Sub

    Private Sub lblEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEmail.LinkClicked
        Try
            ' Any failure to start the process is shown in a critical message box.
            System.Diagnostics.Process.Start("msimn")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
End Class
