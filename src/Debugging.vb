Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Text for the debug output about the last API call.
''' </summary>
Public Class Debugging

    ''' <summary>
    ''' Names the function and the Windows error code its Declare left behind (0 is success).
    ''' The code is shown as a number only; its text is not looked up.
    ''' </summary>
    Public Function ResultOfAPICall(ByVal functionName As String) As String
        Dim resultCode As Int32 = Marshal.GetLastWin32Error()

        Return functionName & ControlChars.CrLf & "  Result: error " & resultCode & " (&H" & Hex$(resultCode) & ")"
    End Function

End Class
