' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not on
' this machine: only what newstm32 calls, VB6.ShowForm / Support.ShowForm and FormShowConstants.
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum FormShowConstants
        Modeless = 0
    End Enum

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Public Module Support

        ' Shows the form modeless (every caller passes FormShowConstants.Modeless or 0), beside its
        ' owner.
        Public Sub ShowForm(ByVal Form As Form, ByVal Modal As Integer, ByVal OwnerForm As Object)
            Form.Owner = TryCast(OwnerForm, Form)
            Form.Show()
        End Sub

    End Module

End Namespace
