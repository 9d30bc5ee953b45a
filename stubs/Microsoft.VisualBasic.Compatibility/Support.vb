' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not on
' this machine: only what newstm32 calls, VB6.ShowForm / Support.ShowForm and FormShowConstants.
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum FormShowConstants
        Modeless = 0
        Modal = 1
    End Enum

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Public Module Support

        ' Shows the form with that owner: modal (1) as a dialog, modeless (0) beside its owner.
        Public Sub ShowForm(ByVal Form As Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As Object = Nothing)
            If Modal = FormShowConstants.Modal Then
                Form.ShowDialog(TryCast(OwnerForm, IWin32Window))
            Else
                Form.Owner = TryCast(OwnerForm, Form)
                Form.Show()
            End If
        End Sub

    End Module

End Namespace
