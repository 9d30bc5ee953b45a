Imports Xunit

''' <summary>
''' Checks the partition records FXForm writes for each layout, and how the boundary between
''' partitions moves, either on the form's second page or later through SetTool1. A record starts
''' with partition count and layout number, then x0 and y0 in three digits and x1 and y1 in two.
''' "220320006432" is therefore partition II of layout 2, from (32,0) to (64,32). The checks after
''' StartMain assume a 64 x 32 sign.
''' </summary>
Public Class LayoutTests

    <Fact>
    Public Sub EachLayoutWritesItsPartitionRecords()
        Dim Main = UiThread.StartMain(Nothing)
        ' Partition count, layout, x0, y0, x1, y1 of each record on a 64 x 32 sign.
        Dim Expected As New Dictionary(Of String, String()) From {
            {"Ra1", {"110000006432"}},
            {"Ra2", {"220000003232", "220320006432"}},
            {"Ra3", {"230000006416", "230001606432"}},
            {"Ra6", {"360000003232", "360320006416", "360321606432"}},
            {"Ra7", {"370000003216", "370001603232", "370320006432"}}}
        UiThread.Run(Sub()
                         For Each Choice In Expected
                             ContentTests.NewLayout(Main, Choice.Key)
                             ' A screen holds up to three records, and records past the layout's
                             ' partition count are empty strings.
                             Dim Records = {Main.RTF_FX1.Text, Main.RTF_FX2.Text, Main.RTF_FX3.Text}
                             For i = 0 To 2
                                 If i < Choice.Value.Length Then
                                     ' Every new record continues with the same 23 characters of
                                     ' default settings and no content.
                                     Assert.Equal(Choice.Value(i) & "10001030300101100000000", Records(i))
                                 Else
                                     Assert.Equal("", Records(i))
                                 End If
                             Next
                             ' Pic12 is shown only for layouts with more than one partition.
                             Assert.Equal(Choice.Value.Length > 1, Main.Pic12.Visible)
                             Mouse.Press(Main.TR1, "OnMouseUp")
                             Dialogs.Answer(DialogResult.Yes)
                             ' Deleting screen 1 with Yes frees it, so the next NewLayout can
                             ' create it again.
                             Main.Del1.PerformClick()
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub BoundaryMovesOnPageTwoAndSetKeepsContent()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         Mouse.Press(Main.TR1, "OnMouseUp")
                         Main.ToolNew1.PerformClick()
                         Dim FX = newstm32.My.MyProject.Forms.FXForm
                         ' Page 2 of layout 3 (X fixed), Back, then layout 2, whose X moves.
                         FX.Ra3.Checked = True
                         FX.Button2.PerformClick()
                         ' Button2 opens page 2 of Ra3 and Button1 returns to the layout choice.
                         ' On that page TraX is disabled.
                         FX.Button1.PerformClick()
                         FX.Ra2.Checked = True
                         FX.Button2.PerformClick()
                         ' On Ra2's second page TraX is enabled, because its boundary is vertical.
                         Assert.True(FX.TraX.Enabled)
                         FX.TraX.Value = 40
                         FX.Button2.PerformClick()
                         Assert.StartsWith("220000004032", Main.RTF_FX1.Text)
                         Assert.StartsWith("220400006432", Main.RTF_FX2.Text)
                         Mouse.Press(Main.Pic12, "OnMouseDown", MouseButtons.Right)
                         Main.TimeTool.PerformClick()
                         newstm32.My.MyProject.Forms.TimeForm.Button4.PerformClick()
                         Mouse.Press(Main.TR1, "OnMouseUp")
                         ' New is disabled while screen 1 exists, so SetTool1 reopens FXForm on
                         ' it.
                         Assert.False(Main.ToolNew1.Enabled)
                         Main.SetTool1.PerformClick()
                         FX = newstm32.My.MyProject.Forms.FXForm
                         FX.TraX.Value = 24
                         FX.Button2.PerformClick()
                         Assert.StartsWith("220000002432", Main.RTF_FX1.Text)
                         Assert.StartsWith("220240006432", Main.RTF_FX2.Text)
                         ' The clock content stored in partition II survives the boundary moving
                         ' to 24.
                         Assert.Contains("[TIM0]0100000[TIM0]", Main.RTF_FX2.Text)
                         Assert.Contains("[FX002]" & Main.RTF_FX2.Text & "[FX002]", Main.RTF1.Text)
                         ' Layout 6: Y from partition II or III moves the boundary between them.
                         Mouse.Press(Main.TR2, "OnMouseUp")
                         Main.ToolNew1.PerformClick()
                         FX = newstm32.My.MyProject.Forms.FXForm
                         FX.Ra6.Checked = True
                         FX.Button2.PerformClick()
                         FX.Radi2.Checked = True
                         FX.TraY.Value = 12
                         Assert.Equal("X:32,Y:12", FX.Lab2.Text)
                         FX.Radi3.Checked = True
                         ' Partition II's bottom is partition III's top. The Y set while II was
                         ' chosen, 12, is shown again when III is chosen.
                         Assert.Equal(12, FX.TraY.Value)
                         FX.TraY.Value = 20
                         Assert.Equal("X:32,Y:20", FX.Lab2.Text)
                         FX.Button2.PerformClick()
                         Assert.StartsWith("360320006420", Main.RTF_FX2.Text)
                         ' Y 20 becomes II's y1 and III's y0.
                         Assert.StartsWith("360322006432", Main.RTF_FX3.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub OpenedThreeBandLayoutShowsItsMiddleBandHeight()
        ' StartTests.SavedProgram supplies a saved 64 x 32 program whose three records span y 0 to
        ' 12, 12 to 24 and 24 to 32.
        Dim Main = UiThread.StartMain(StartTests.SavedProgram(64, 32, "[ID001][FX001]35000000641210001030300101100000000[FX001][FX002]35000120642410001030300101100000000[FX002][FX003]35000240643210001030300101100000000[FX003][ID001]"))
        UiThread.Run(Sub()
                         Mouse.Press(Main.TR1, "OnMouseUp")
                         Main.SetTool1.PerformClick()
                         Dim FX = newstm32.My.MyProject.Forms.FXForm
                         ' Layout 5 stacks three bands: 0-12, 12-24 and 24-32.
                         FX.Radi2.Checked = True
                         ' The middle band runs from 12 to 24, so its height is 12.
                         Assert.Equal(12, FX.TraY.Value)
                         Assert.Equal("X:64,Y:12", FX.Lab2.Text)
                         FX.Close()
                     End Sub)
    End Sub
End Class
