''' <summary>
''' Field ids of TBL_GatePassFields as the gate pass layouts name them. They are the same
''' numbers as the Fields enum of clsGatePass.
''' </summary>
Public Class CommonConstants
    Public Enum enumGPField
        PassNo = 1
        PassCodeValue = 1
        TokenNo = 2
        VisitDate = 3
        VisitorsName = 4
        Organization = 5
        Address = 6
        Phone = 7
        VehicleNo = 8
        VisitType = 9
        Purpose = 10
        PersonsAccompanying = 11
        PersontoMeetwithNames = 12
        PersontoMeetwithDepartments = 13
        MaterialWithVisitor = 14
        AuthSign = 15
        CategoryID = 16
        Instructions = 17
        EntryExitTime = 18
        Photo = 19
        VisitTime = 20
        BarcodeID = 22
    End Enum
End Class

''' <summary>
''' Form ids of the form preferences (tblDynamicControlSettings.FormID), as MainGrid's mFormID
''' cases use them.
''' </summary>
Public Enum EnumGridtype
    LongDurationGatePass = 1
    Authorization = 2
    GatePassWithNoAuthorization = 3
End Enum
