''' <summary>
''' Carries the details read from a scanned visiting card from frm_CardScan back to the entry
''' form that opened it.
''' </summary>
Public Class ClsCardScanData
    Public CompanyName As String = ""
    Public Address As String = ""
    Public CompanyPhone As String = ""
    Public VisitorName As String = ""
    Public VisitorMobile As String = ""
    Public City As String = ""
    Public VisitorType As String = ""
    Public VisitorCardIMG As Image
End Class
