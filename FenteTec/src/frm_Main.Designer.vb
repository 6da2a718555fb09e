Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuUtility As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUtilityCalculator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExitExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExitAboutUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtRightAboutUs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAuthorization As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGatePassEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuControlCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurrentVisitors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOnlineUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtOnlineUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtmnuUserParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGroupRights As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents imgLstSystemTray As System.Windows.Forms.ImageList
    Friend WithEvents mnuLogOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntxtLogOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTileHorizontally As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTileVertically As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMinimizeAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMaximizeAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackupRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitorsInAbsence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMyAbsence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurgeData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitorCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGenerateErrorLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuErrorMsg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRerports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imgToolBarImages As System.Windows.Forms.ImageList
    Public WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents cntxtCurrentVisitors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAppointment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Patch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuGates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBarCodeReading As System.Windows.Forms.ToolStripMenuItem

End Class
