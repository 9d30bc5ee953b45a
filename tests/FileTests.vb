Imports System.IO
Imports Xunit

''' <summary>
''' Covers New, Save As, Open and Save from the File menu, and the hex stream FS_Data_All builds for
''' sending. BuildProgram makes a two-screen program that the save and send tests share and that
''' SignTests also uses. NewPath returns a path in UiThread.FilesDir with any earlier file removed.
''' File dialogs and questions are answered ahead of time with Dialogs.Answer. Program texts are
''' compared with carriage returns and line feeds stripped.
''' </summary>
Public Class FileTests

    ' Screen 1: three partitions with text, clock and two pictures; screen 2: one GIF partition.
    Friend Shared Sub BuildProgram(ByVal Main As newstm32.MainForm)
        Dim A = ContentTests.MakeImage("a.png", Drawing.Imaging.ImageFormat.Png)
        Dim B = ContentTests.MakeImage("b.png", Drawing.Imaging.ImageFormat.Png)
        ' Ra6 gives three partitions: Pic11 at (0,0)-(32,32), Pic12 at (32,0)-(64,16) and Pic13 at
        ' (32,16)-(64,32), matching the records LayoutTests expects.
        ContentTests.NewLayout(Main, "Ra6")
        Dim R = ContentTests.OpenText(Main)
        R.RichTextBox1.Text = "Hi"
        R.Button1.PerformClick()
        Mouse.Press(Main.Pic12, "OnMouseDown", MouseButtons.Right)
        Main.TimeTool.PerformClick()
        ' Button4 stores the clock with the editor's default font and colour.
        newstm32.My.MyProject.Forms.TimeForm.Button4.PerformClick()
        Mouse.Press(Main.Pic13, "OnMouseDown", MouseButtons.Right)
        Main.PICTool1.PerformClick()
        Dim P = newstm32.My.MyProject.Forms.PicForm
        Dialogs.Answer(DialogResult.OK, A)
        P.Button1.PerformClick()
        Dialogs.Answer(DialogResult.OK, B)
        P.Button1.PerformClick()
        P.Button5.PerformClick()
        Mouse.Press(Main.TR2, "OnMouseUp")
        Main.ToolNew1.PerformClick()
        newstm32.My.MyProject.Forms.FXForm.Ra1.Checked = True
        ' Ra1 has no second page, so one Button2 click creates screen 2 with its single partition,
        ' Pic21.
        newstm32.My.MyProject.Forms.FXForm.Button2.PerformClick()
        ContentTests.PutGif(Main, Main.Pic21, "g.gif")
    End Sub

    Private Shared Function NewPath(ByVal Name As String) As String
        Dim FilePath As String = Path.Combine(UiThread.FilesDir, Name)
        ' File.Delete is silent when the file is absent. Whatever is read later was written by
        ' this run.
        File.Delete(FilePath)
        Return FilePath
    End Function

    <Fact>
    Public Sub NewAsksThenGivesTheEmptyProgram()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ContentTests.NewLayout(Main, "Ra1")
                         ' Gives the settings a remembered program path, which New must clear once
                         ' it is confirmed.
                         File.WriteAllText(newstm32.Module1.SySpath, "[System]" & vbLf & "JMGFile_path=/tmp/x.YKLED" & vbLf)
                         Dialogs.Answer(DialogResult.No)
                         Main.NewFile1.PerformClick()
                         Assert.Contains("[ID001]", Main.RTF1.Text)
                         Dialogs.Answer(DialogResult.Yes)
                         Main.NewFile1.PerformClick()
                         ' After Yes, only the sign size, LED_LED and Language entries remain,
                         ' with no screen blocks.
                         Assert.Equal("[LED_X]64[LED_X][LED_Y]32[LED_Y][LED_LED]LCY[LED_LED][Language]0[Language]", Main.RTF1.Text.Replace(vbCr, "").Replace(vbLf, ""))
                         Assert.False(Main.Pic11.Visible)
                         Assert.Contains("JMGFile_path=" & vbLf, File.ReadAllText(newstm32.Module1.SySpath).Replace(vbCr, ""))
                     End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsOpenAndSaveKeepTheProgramAndItsPath()
        Dim Main = UiThread.StartMain(Nothing)
        Dim First = NewPath("first.YKLED"), Second = NewPath("second.YKLED")
        UiThread.Run(Sub()
                         BuildProgram(Main)
                         Dim Program = Main.RTF1.Text.Replace(vbCr, "").Replace(vbLf, "")
                         Dialogs.Answer(DialogResult.OK, First)
                         Main.asSaveFile1.PerformClick()
                         Dialogs.Answer(DialogResult.OK, Second)
                         ' The second Save As makes Second the remembered path.
                         Main.asSaveFile1.PerformClick()
                         ' Screen 1 deleted, and Second stays the remembered path until Open.
                         Mouse.Press(Main.TR1, "OnMouseUp")
                         Dialogs.Answer(DialogResult.Yes)
                         ' Screen 1 is deleted after saving, so Open has to bring it back from the
                         ' file.
                         Main.Del1.PerformClick()
                         Dialogs.Answer(DialogResult.OK, First)
                         Main.OpenFile1.PerformClick()
                         ' The reopened program equals the one built, and partitions of both
                         ' screens are shown again.
                         Assert.Equal(Program, Main.RTF1.Text.Replace(vbCr, "").Replace(vbLf, ""))
                         Assert.True(Main.Pic13.Visible And Main.Pic21.Visible)
                         ' Save writes the opened file, not the one saved before it.
                         Mouse.Press(Main.TR2, "OnMouseUp")
                         Dialogs.Answer(DialogResult.Yes)
                         Main.Del1.PerformClick()
                         ' Save asks no path and writes to First, the file Open loaded. Second
                         ' keeps its earlier content with [ID002].
                         Main.SaveFile1.PerformClick()
                         Assert.DoesNotContain("[ID002]", File.ReadAllText(First))
                         Assert.Contains("[ID002]", File.ReadAllText(Second))
                     End Sub)
    End Sub

    <Fact>
    Public Sub SendStreamHasPageTableAndRecordHeaders()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         BuildProgram(Main)
                         ' FS_Data_All returns True once SendRTF holds the hex stream.
                         Assert.True(Main.FS_Data_All())
                         Dim Stream As String = Main.SendRTF.Text
                         ' Page table, 128 bytes: screen 1 has 3 records, screen 2 one, screens 3-5 none.
                         Dim Table As String = Mid(Stream, 1, 256)
                         ' The count 3 is stored as 03000000, and the first offset 00000080 is
                         ' 0x80 = 128, just past the 128-byte table.
                         Assert.Equal("03000000" & "00000080", Mid(Table, 1, 16))
                         Assert.Equal("01000000", Mid(Table, 33, 8))
                         Assert.Equal("08000000" & New String("0"c, 24), Mid(Table, 65, 32))
                         Assert.Equal(New String("0"c, 96), Mid(Table, 161))
                         ' Screen 1's three offsets sit at hex positions 9, 17 and 25; screen 2's
                         ' first sits at 41.
                         Dim Offsets = {Mid(Table, 9, 8), Mid(Table, 17, 8), Mid(Table, 25, 8), Mid(Table, 41, 8)}
                         ' Each record starts with its 10-byte header: x0, y0, x1, y1 and content type.
                         Dim Headers = Offsets.Select(Function(o) Mid(Stream, Convert.ToInt32(o, 16) * 2 + 1, 10)).ToArray()
                         ' "2000401001" reads x0 0x20 = 32, y0 0, x1 0x40 = 64, y1 0x10 = 16 and
                         ' type 01, the clock at the top right of screen 1. Types 04, 01, 05 and
                         ' 06 are the text, clock, picture and GIF.
                         Assert.Equal({"0000202004", "2000401001", "2010402005", "0000402006"}, Headers)
                     End Sub)
    End Sub
End Class
