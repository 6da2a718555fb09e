''' <summary>
''' Keeps the forms the program has opened. For Each runs over a copy of the list, because
''' callers remove forms inside their loops.
''' </summary>
Public Class FormsCollectionClass
    Implements IEnumerable

    Private colForms As New ArrayList

    Public Sub Add(ByVal frm As Form)
        colForms.Add(frm)
    End Sub

    Public Sub Remove(ByVal frm As Object)
        colForms.Remove(frm)
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return colForms.ToArray().GetEnumerator()
    End Function
End Class
