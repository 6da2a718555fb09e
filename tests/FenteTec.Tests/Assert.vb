''' <summary>
''' The checks a test makes; each throws with what was expected and what was seen.
''' </summary>
Public Class Assert
    Public Shared Sub AreEqual(ByVal objExpected As Object, ByVal objActual As Object, Optional ByVal strWhat As String = "")
        If Not Object.Equals(objExpected, objActual) Then
            Throw New Exception(strWhat & " expected <" & Convert.ToString(objExpected) & "> but was <" & Convert.ToString(objActual) & ">")
        End If
    End Sub

    Public Shared Sub IsTrue(ByVal blnCondition As Boolean, Optional ByVal strWhat As String = "")
        If Not blnCondition Then Throw New Exception("expected true: " & strWhat)
    End Sub

    Public Shared Sub IsFalse(ByVal blnCondition As Boolean, Optional ByVal strWhat As String = "")
        If blnCondition Then Throw New Exception("expected false: " & strWhat)
    End Sub
End Class
