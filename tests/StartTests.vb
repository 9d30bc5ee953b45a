Imports System.IO
Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub MainWindowStartsWithEnglishTextsAndDefaultSign()
        ' Nothing deletes WorkData\Data.RBLED and writes a fresh English System.ini, so these
        ' asserts see the window's built-in defaults.
        Dim Main = UiThread.StartMain(Nothing)
        ' The asserts run on the shared STA thread that owns the form's controls; Run rethrows any
        ' failure here.
        UiThread.Run(Sub()
                         Assert.Equal("MiniLED USB HID (WC32)  V1.03", Main.Text)
                         Assert.Equal("&File", Main.FileTool.Text)
                         Assert.Equal("Exit(&E)", Main.Exte1.Text)
                         ' With no saved program the sign defaults to 32 by 64.
                         Assert.Equal("Type:32X64", Main.Type1.Text)
                         Assert.True(Main.STYL2.Checked)
                         Assert.Contains("[LED_LED]LCY[LED_LED]", Main.RTF1.Text)
                     End Sub)
    End Sub

    ' A saved program (RichTextBox RTF) for a Width x Height sign holding the given [IDnnn] blocks.
    Friend Shared Function SavedProgram(ByVal Width As Integer, ByVal Height As Integer, ByVal Blocks As String) As String
        Using Box As New RichTextBox()
            ' Each header value sits between a matching pair of tags, one per line, ahead of the
            ' blocks.
            Box.Text = "[LED_X]" & Width & "[LED_X]" & vbLf & "[LED_Y]" & Height & "[LED_Y]" & vbLf & "[LED_LED]LCY[LED_LED]" & vbLf & "[Language]0[Language]" & vbLf & Blocks & vbLf
            Return Box.Rtf
        End Using
    End Function

    <Fact>
    Public Sub SavedProgramIsLoadedNotReplaced()
        Dim Main = UiThread.StartMain(SavedProgram(128, 16, "[ID001][FX001]11000001281601400030300100000000000[TWR0]1000010520[RFONT]Arial[RFONT][TWR]{\\rtf1 A}[TWR][TWR0][FX001][ID001]"))
        UiThread.Run(Sub()
                         ' The saved program is 128 wide and 16 high, and the label puts height
                         ' first, giving 16X128.
                         Assert.Equal("Type:16X128", Main.Type1.Text)
                         ' The saved block appears in the editor, so the file was read rather than
                         ' overwritten with defaults.
                         Assert.Contains("[ID001][FX001]11000001281601400030300100000000000[TWR0]", Main.RTF1.Text)
                         Assert.True(Main.Pic11.Visible)
                     End Sub)
    End Sub
End Class
