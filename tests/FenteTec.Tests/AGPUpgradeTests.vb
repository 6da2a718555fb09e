Imports AGPUpgrade

Public Class AGPUpgradeTests

    ''' <summary>Start with a folder that does not exist stops at once with its message.</summary>
    <Test()>
    Public Sub StartWithMissingFolderSaysPathNotFound()
        Dim frmUpgrade As New frmUpdateAgp
        frmUpgrade.Show()
        frmUpgrade.txtAGPPath.Text = "/nonexistent/AGP folder"
        frmUpgrade.btnStartUpdate.PerformClick()
        Assert.AreEqual("Path not found... Select AGP folder path", Dialogs.Texts.FirstOrDefault())
        Assert.IsFalse(frmUpgrade.pnlFinish.Visible, "the report panel must not appear")
    End Sub

    ''' <summary>Browse opens the folder dialog (a form without a name under Mono) and its chosen folder fills the path.</summary>
    <Test()>
    Public Sub BrowsePutsTheChosenFolderInThePath()
        Dim frmUpgrade As New frmUpdateAgp
        frmUpgrade.Show()
        Dialogs.OnForm("", Sub(f)
                               Dim trvFolders As TreeView = f.Controls.OfType(Of TreeView)().First()
                               trvFolders.SelectedNode = trvFolders.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                               DirectCast(f.AcceptButton, Button).PerformClick()
                           End Sub)
        frmUpgrade.btnBrowse.PerformClick()
        Assert.AreEqual(Environment.GetFolderPath(Environment.SpecialFolder.Personal), frmUpgrade.txtAGPPath.Text)
    End Sub
End Class
