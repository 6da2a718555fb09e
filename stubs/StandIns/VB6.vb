' Stand-in for VB6 of the Visual Basic 6 compatibility library (Microsoft.VisualBasic.Compatibility),
' which Mono does not have. Only VB6.Format, which hands on to Microsoft.VisualBasic's Format.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Return Global.Microsoft.VisualBasic.Strings.Format(Expression, Style)
        End Function

    End Module

End Namespace
