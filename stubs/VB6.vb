' Stand-in for the members of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility)
' that QualaVio calls, since that library is not to be had here.
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility

    Public NotInheritable Class VB6

        Private Sub New()
        End Sub

        Public Shared Function GetItemString(ByVal LB As ComboBox, ByVal Index As Integer) As String
            Return LB.GetItemText(LB.Items(Index))
        End Function

        Public Shared Function CopyArray(ByVal Src As Array) As Array
            Return CType(Src.Clone(), Array)
        End Function

    End Class

End Namespace
