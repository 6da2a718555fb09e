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
End Class
