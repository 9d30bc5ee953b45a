Imports System.Diagnostics
Imports System.IO
Imports Xunit

''' <summary>The jobs that go through the Windows stand-in (stubs/win32) and its sign.</summary>
Public Class SignTests

    <Fact>
    Public Sub FindShowsTheSignOrNoSign()
        Try
            ' LEDSIGN is set to "off" before the window starts, so Find reports no sign.
            Environment.SetEnvironmentVariable("LEDSIGN", "off")
            Dim Main = UiThread.StartMain(Nothing)
            UiThread.Run(Sub()
                             Main.FindLEDTool.PerformClick()
                             Assert.Equal("No LED sign found", Main.ZktextTool.Text)
                             ' The main window is enabled again after a failed search.
                             Assert.True(Main.Enabled)
                         End Sub)
            ' With LEDSIGN cleared, the same window finds the sign and shows its firmware and
            ' type.
            Environment.SetEnvironmentVariable("LEDSIGN", Nothing)
            UiThread.Run(Sub()
                             Main.FindLEDTool.PerformClick()
                             Assert.Equal("LED sign found(Firmware:V1.0)", Main.ZktextTool.Text)
                             Assert.Equal(" Type:WD3264", Main.Type1.Text)
                             Assert.True(Main.Enabled)
                         End Sub)
        Finally
            ' Clearing it in Finally keeps a failed assert from leaving later tests with no sign.
            Environment.SetEnvironmentVariable("LEDSIGN", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub SendDeliversTheStreamOrReportsNoSign()
        Dim Received As String = Path.Combine(Path.GetTempPath(), "sign-received.bin")
        File.Delete(Received)
        ' LEDSIGN_OUT names the file the sent bytes land in. It is deleted first, so its existence
        ' shows something was sent.
        Environment.SetEnvironmentVariable("LEDSIGN_OUT", Received)
        Try
            Environment.SetEnvironmentVariable("LEDSIGN", "off")
            Dim Main = UiThread.StartMain(Nothing)
            UiThread.Run(Sub()
                             Main.SendLEDTool.PerformClick()
                             Assert.Equal("No LED sign found", Main.ZktextTool.Text)
                             Assert.True(Main.Enabled)
                         End Sub)
            Environment.SetEnvironmentVariable("LEDSIGN", Nothing)
            UiThread.Run(Sub()
                             ' No screens: the page table alone is not sent.
                             Main.SendLEDTool.PerformClick()
                             Assert.Equal("Nothing to send", Main.ZktextTool.Text)
                             ' With no screens, no file is written.
                             Assert.False(File.Exists(Received))
                             FileTests.BuildProgram(Main)
                             Main.SendLEDTool.PerformClick()
                             ' A packet is 128 hex characters, 64 bytes. Integer division counts
                             ' only whole packets, and the status shows sent and total equal.
                             Dim Packets As Integer = Main.SendRTF.TextLength \ 128
                             Assert.Equal("Sent:" & Packets & "(Total:" & Packets & "Packet Data)>>>", Main.ZktextTool.Text)
                             Dim Sent As String = Mid(Main.SendRTF.Text, 1, Packets * 128)
                             ' The received bytes, as hex with dashes removed, equal the first
                             ' Packets * 128 characters of SendRTF.
                             Assert.Equal(Sent, BitConverter.ToString(File.ReadAllBytes(Received)).Replace("-", ""))
                             Assert.True(Main.Enabled)
                         End Sub)
        Finally
            Environment.SetEnvironmentVariable("LEDSIGN", Nothing)
            Environment.SetEnvironmentVariable("LEDSIGN_OUT", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AutoLanguageFollowsTheSystemLocale()
        ' The saved LC_ALL, possibly Nothing, is put back in Finally. Nothing removes the
        ' variable.
        Dim Saved As String = Environment.GetEnvironmentVariable("LC_ALL")
        Try
            ' A Korean locale makes the auto choice load the Korean texts.
            Environment.SetEnvironmentVariable("LC_ALL", "ko_KR.UTF-8")
            Dim Main = UiThread.StartMain(Nothing)
            UiThread.Run(Sub()
                             Main.LTOOLS0.PerformClick()
                             Assert.Equal("파일(&F)", Main.FileTool.Text)
                             Assert.True(Main.LTOOLS0.Checked)
                             ' The settings keep "auto" and not the resolved language.
                             Assert.Contains("Language=auto", File.ReadAllText(newstm32.Module1.SySpath))
                         End Sub)
        Finally
            Environment.SetEnvironmentVariable("LC_ALL", Saved)
        End Try
    End Sub

    <Fact>
    Public Sub HoverPreviewEnlargesThePartitionImage()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ContentTests.NewLayout(Main, "Ra1")
                         ContentTests.PutGif(Main, Main.Pic11, "hover.gif")
                         ' STYL3 turns on the hover preview, which the mouse move below shows.
                         Main.STYL3.PerformClick()
                         Mouse.Press(Main.Pic11, "OnMouseMove", MouseButtons.None)
                         Dim Preview = newstm32.My.MyProject.Forms.FXYL1
                         Assert.True(Preview.Visible)
                         ' The partition width less 2 is tripled and 2 added back, so a 130-wide
                         ' partition gives 386.
                         Assert.Equal((Main.Pic11.Width - 2) * 3 + 2, Preview.PictureBox1.Width)
                         ' The protected OnMouseLeave is reached by reflection and invoked on
                         ' Pic11, so Pic11 raises MouseLeave and the preview hides.
                         Main.GetType().GetMethod("OnMouseLeave", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Main.Pic11, {EventArgs.Empty})
                         Assert.False(Preview.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ExitSavesTheProgramAndEnds()
        ' ResetFiles(Nothing) gives the program its starting files before it runs on its own.
        UiThread.ResetFiles(Nothing)
        Dim Saved As String = Path.Combine(UiThread.AppDir, "WorkData", "Data.RBLED")
        ' The program on a display of its own; Exit2 is clicked at its place in the main window.
        Dim Script As String = "mono newstm32.exe > /dev/null 2>&1 & P=$!; xdotool search --sync --onlyvisible --name 'MiniLED USB HID' > /dev/null; " &
            "for i in 1 2 3 4 5; do sleep 2; W=$(xdotool search --onlyvisible --name 'MiniLED USB HID' | tail -1); " &
            "xdotool mousemove --window $W 396 54 click 1; sleep 2; kill -0 $P 2>/dev/null || break; done; wait $P"
        ' xvfb-run -a takes a free display with a 1024x768 screen. The script starts the program,
        ' waits for its main window, then clicks 396,54 in the newest such window every 2 seconds,
        ' at most five times. It stops once kill -0 finds the process gone, and wait passes on its
        ' exit code.
        Dim Start As New ProcessStartInfo("xvfb-run", "-a -s ""-screen 0 1024x768x24"" bash -c """ & Script & """") With {.WorkingDirectory = UiThread.AppDir, .UseShellExecute = False}
        Using Program As Process = Process.Start(Start)
            Dim Ended As Boolean = Program.WaitForExit(60000)
            ' After 60 seconds without an exit the process is killed, so a hung program fails the
            ' test instead of blocking it.
            If Not Ended Then Program.Kill()
            Assert.True(Ended)
            Assert.Equal(0, Program.ExitCode)
        End Using
        ' The work data file holds the LED_LED entry, which shows Exit saved the program before
        ' ending.
        Assert.Contains("[LED_LED]LCY[LED_LED]", File.ReadAllText(Saved))
    End Sub
End Class
