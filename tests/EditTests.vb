Imports System.IO
Imports Xunit

''' <summary>
''' Checks edits on a screen that already exists: clearing a partition, deleting a screen, reopening
''' an editor with a second click, action, speed, dwell and send settings, the preview setting, and
''' the About box. Most tests first make a layout with ContentTests.NewLayout. Confirmations are
''' answered ahead of time with Dialogs.Answer, so a No can be checked and then a Yes on the same
''' menu item. While an editor or About is open the main window is disabled, and closing it enables
''' the window again.
''' </summary>
Public Class EditTests

    <Fact>
    Public Sub ClearPartitionContentAfterConfirm()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ContentTests.NewLayout(Main, "Ra1")
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         ' The delete entry stays disabled while the partition is empty and is
                         ' enabled once content has been stored.
                         Assert.False(Main.DelTool4.Enabled)
                         ContentTests.PutGif(Main, Main.Pic11, "c.gif")
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         Assert.True(Main.DelTool4.Enabled)
                         Dialogs.Answer(DialogResult.No)
                         ' Answering No leaves the GIF content in place.
                         Main.DelTool4.PerformClick()
                         Assert.Contains("[GIF0]", Main.RTF_FX1.Text)
                         Dialogs.Answer(DialogResult.Yes)
                         Main.DelTool4.PerformClick()
                         ' Yes cuts the record back to its 35-character layout part with no
                         ' content, and the partition loses its image.
                         Assert.Equal("11000000643200000030300101100000000", Main.RTF_FX1.Text)
                         Assert.Null(Main.Pic11.Image)
                         ' RTF1 carries the same cleared record under [FX001].
                         Assert.Contains("[FX001]11000000643200000030300101100000000[FX001]", Main.RTF1.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub DeleteScreenProgramAfterConfirm()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ' Ra2 gives two partitions, so deleting the screen must hide both Pic11
                         ' and Pic12.
                         ContentTests.NewLayout(Main, "Ra2")
                         Mouse.Press(Main.TR1, "OnMouseUp")
                         Assert.True(Main.Del1.Enabled)
                         Dialogs.Answer(DialogResult.Yes)
                         Main.Del1.PerformClick()
                         ' The whole [ID001] screen block leaves the program text.
                         Assert.DoesNotContain("[ID001]", Main.RTF1.Text)
                         Assert.False(Main.Pic11.Visible Or Main.Pic12.Visible)
                         Mouse.Press(Main.TR1, "OnMouseUp")
                         ' With screen 1 gone, New is offered again. LayoutTests shows it disabled
                         ' while the screen exists.
                         Assert.True(Main.ToolNew1.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SecondClickOpensTheMatchingEditorWithStoredValues()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ContentTests.NewLayout(Main, "Ra2")
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         Main.TimeTool.PerformClick()
                         newstm32.My.MyProject.Forms.TimeForm.Color1.SelectedIndex = 2
                         newstm32.My.MyProject.Forms.TimeForm.Button4.PerformClick()
                         Mouse.Press(Main.Pic12, "OnMouseDown")
                         ' Clicking Pic12 and then Pic11 only moves the selection back and opens
                         ' no editor.
                         Mouse.Press(Main.Pic11, "OnMouseDown")
                         Assert.False(newstm32.My.MyProject.Forms.TimeForm.Visible)
                         ' A click on the partition that is already selected opens the editor for
                         ' its content type, here TimeForm, loaded with the stored colour index.
                         Mouse.Press(Main.Pic11, "OnMouseDown")
                         Assert.True(newstm32.My.MyProject.Forms.TimeForm.Visible)
                         Assert.Equal(2, newstm32.My.MyProject.Forms.TimeForm.Color1.SelectedIndex)
                         Assert.False(Main.Enabled)
                         newstm32.My.MyProject.Forms.TimeForm.Close()
                         Assert.True(Main.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ActionSpeedDwellAndSendFlag()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ContentTests.NewLayout(Main, "Ra1")
                         ' A left click selects Pic11, so the toolbar menus below change its
                         ' record.
                         Mouse.Press(Main.Pic11, "OnMouseDown")
                         Mouse.Press(Main.TA1, "OnMouseUp")
                         Main.AT3.PerformClick()
                         Mouse.Press(Main.TS1, "OnMouseUp")
                         Main.S4Tool.PerformClick()
                         Mouse.Press(Main.TT1, "OnMouseUp")
                         Main.ST3Tool.PerformClick()
                         ' action 03, speed 04, dwell 02 (ST3 is 2 s)
                         Assert.Equal("030402", Mid(Main.RTF_FX1.Text, 16, 6))
                         Assert.Equal({"Scroll up", "Speed 4", "2s pause"}, {Main.TA1.ToolTipText, Main.TS1.ToolTipText, Main.TT1.ToolTipText})
                         Main.TZ1.PerformClick()
                         ' TZ1 toggles the flag at positions 23 to 24. A new record starts at 01,
                         ' so the first click gives 00 and the second gives 01 again, each with
                         ' its tooltip.
                         Assert.Equal("00", Mid(Main.RTF_FX1.Text, 23, 2))
                         Assert.Equal("Not sent", Main.TZ1.ToolTipText)
                         Main.TZ1.PerformClick()
                         Assert.Equal("01", Mid(Main.RTF_FX1.Text, 23, 2))
                         Assert.Equal("Will be sent", Main.TZ1.ToolTipText)
                         ' RTF1 is updated with each change, not just at save time.
                         Assert.Contains("[FX001]" & Main.RTF_FX1.Text & "[FX001]", Main.RTF1.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PreviewSettingIsWritten()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         Main.STYL1.PerformClick()
                         ' STYL1 writes YL_Ture=0 into the settings file at Module1.SySpath right
                         ' away.
                         Assert.Contains("YL_Ture=0", File.ReadAllText(newstm32.Module1.SySpath))
                         ' STYL4 writes YL_Ture=1 with YL_FD=2 and unchecks STYL1, so the preview
                         ' items act as one group.
                         Main.STYL4.PerformClick()
                         Dim Settings = File.ReadAllText(newstm32.Module1.SySpath)
                         Assert.Contains("YL_Ture=1", Settings)
                         Assert.Contains("YL_FD=2", Settings)
                         Assert.True(Main.STYL4.Checked And Not Main.STYL1.Checked)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsAndClosingEnablesMain()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         Main.AboutTool.PerformClick()
                         Dim About = newstm32.My.MyProject.Forms.AboutBox1
                         Assert.True(About.Visible)
                         Assert.False(Main.Enabled)
                         ' The About box's AcceptButton closes it, which enables the main window
                         ' again.
                         About.AcceptButton.PerformClick()
                         Assert.True(Main.Enabled)
                     End Sub)
    End Sub
End Class
