' Stand-in for the VB6 compatibility library's Format, the one member the program calls: it hands
' the work on to Microsoft.VisualBasic.Strings.Format.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Formatting

        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Return Strings.Format(Expression, Style)
        End Function

    End Module

End Namespace
