Imports System.IO
Imports Xunit

''' <summary>
''' Drives the main window through its right-click menus and editor forms to put text, a clock,
''' pictures or a GIF into a partition, then reads back the record the editor wrote into RTF_FX1 and
''' the whole program in RTF1. Every fact starts the window with UiThread.StartMain and runs its
''' steps inside UiThread.Run. The helpers NewLayout, PutGif, MakeImage and OpenText are shared with
''' the other test classes. A layout has to be made with NewLayout first, because the partitions and
''' their records come from it. The asserts read fixed character positions: a 35-character fixed
''' part, then bracket-tagged content from position 36.
''' </summary>
Public Class ContentTests

    ' Screen 1 through TR1 > New, with the given layout radio button of FXForm, OK.
    Friend Shared Sub NewLayout(ByVal Main As newstm32.MainForm, ByVal Layout As String)
        ' Releasing the mouse over TR1 selects screen 1, so ToolNew1 opens FXForm for that screen.
        Mouse.Press(Main.TR1, "OnMouseUp")
        Main.ToolNew1.PerformClick()
        Dim FX = newstm32.My.MyProject.Forms.FXForm
        ' The radio button is read by reflection from the form's private field, whose name is the
        ' layout name with a leading underscore. Any layout such as "Ra6" can therefore be passed
        ' as a plain string.
        CType(FX.GetType().GetField("_" & Layout, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(FX), RadioButton).Checked = True
        FX.Button2.PerformClick()
        ' Layouts with a second page stay open after the first Button2 click, as LayoutTests shows
        ' for Ra2 and Ra3, and the second click confirms from that page. Layouts without one, such
        ' as Ra1, are already hidden at this point, so the check skips the second click.
        If FX.Visible Then FX.Button2.PerformClick()
    End Sub

    ' A GIF in the partition, through its right-click menu and GifForm's OK.
    Friend Shared Sub PutGif(ByVal Main As newstm32.MainForm, ByVal Partition As PictureBox, ByVal Name As String)
        Mouse.Press(Partition, "OnMouseDown", MouseButtons.Right)
        Main.GIFTool.PerformClick()
        ' The path is typed straight into the text box instead of going through Button1's file
        ' dialog, which GifIsWrittenAndShown covers.
        newstm32.My.MyProject.Forms.GifForm.TextBox1.Text = MakeImage(Name, Drawing.Imaging.ImageFormat.Gif)
        newstm32.My.MyProject.Forms.GifForm.Button5.PerformClick()
    End Sub

    ''' <summary>
    ''' Saves a blank 16 x 8 bitmap under Name in UiThread.FilesDir, in the given format.
    ''' Bitmap.Save replaces any earlier file of that name. The full path is returned so the editors
    ''' can load the image.
    ''' </summary>
    Friend Shared Function MakeImage(ByVal Name As String, ByVal Format As Drawing.Imaging.ImageFormat) As String
        Dim FilePath As String = Path.Combine(UiThread.FilesDir, Name)
        Using Bmp As New Bitmap(16, 8)
            Bmp.Save(FilePath, Format)
        End Using
        Return FilePath
    End Function

    ' The text editor of Pic11, through its right-click menu.
    Friend Shared Function OpenText(ByVal Main As newstm32.MainForm) As newstm32.RTFForm
        Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
        Main.WRTF1.PerformClick()
        ' Callers use the returned form until its Button1 stores the text and hides it, then call
        ' OpenText again for the next edit.
        Return newstm32.My.MyProject.Forms.RTFForm
    End Function

    <Fact>
    Public Sub TextIsWrittenKeepsItsLinesAndBlankTextClearsIt()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         NewLayout(Main, "Ra1")
                         Dim R = OpenText(Main)
                         ' Two lines and a trailing Enter, as typed.
                         R.RichTextBox1.Text = "AB" & vbLf & "CD" & vbLf
                         ' ComeText1 toggles centre alignment, which shows up as the 1 at position
                         ' 22.
                         R.ComeText1.PerformClick()
                         R.RadS1.Checked = True
                         ' A fixed font index makes the font name predictable; the regex below
                         ' escapes Font1.Text rather than naming a font.
                         R.Font1.SelectedIndex = 0
                         R.Button1.PerformClick()
                         ' Button1 both stores the text and hides the editor.
                         Assert.False(R.Visible)
                         Dim Record = Main.RTF_FX1.Text
                         ' content set, type 4 (text), alignment 1 (centre)
                         Assert.Equal("141", Mid(Record, 14, 2) & Mid(Record, 22, 1))
                         ' alignment, X and Y offset indexes, multi line, size index, colour, upright
                         Assert.Matches("^\[TWR0\]1\d{4}1\d{2}\d0\[RFONT\]" & Text.RegularExpressions.Regex.Escape(R.Font1.Text) & "\[RFONT\]\[TWR\]\{\\rtf.*AB.*CD.*\[TWR\]\[TWR0\]$", Mid(Record, 36).Replace(vbLf, ""))
                         ' The same record sits in RTF1 between [FX001] tags, the program text
                         ' that is saved and sent.
                         Assert.Contains("[FX001]" & Record & "[FX001]", Main.RTF1.Text)
                         ' Each edit reopens the stored text as typed; centre clicked again is off.
                         For Each Centre In {True, False}
                             ' The editor reopens with the text exactly as typed, two line feeds
                             ' included. The counter therefore reads 6 of 400: A, B, line feed, C,
                             ' D, line feed.
                             R = OpenText(Main)
                             Assert.Equal("AB" & vbLf & "CD" & vbLf, R.RichTextBox1.Text)
                             Assert.Equal("Characters:6/400", R.Label1.Text)
                             ' On the first pass centre is still on from the first edit, and
                             ' clicking turns it off. On the second pass it must read off.
                             Assert.Equal(Centre, R.ComeText1.Checked)
                             If Centre Then R.ComeText1.PerformClick()
                             R.Button1.PerformClick()
                         Next
                         ' With centre off, position 22 is 0, and so is the first digit after
                         ' [TWR0].
                         Assert.Equal("0", Mid(Main.RTF_FX1.Text, 22, 1))
                         Assert.StartsWith("[TWR0]0", Mid(Main.RTF_FX1.Text, 36))
                         R = OpenText(Main)
                         R.RichTextBox1.Text = " "
                         R.Button1.PerformClick()
                         ' A single space counts as blank text and empties the partition. The
                         ' first 27 characters match a partition with no content, and the record
                         ' shrinks to its 35-character fixed part, the same as after clearing in
                         ' EditTests.
                         Assert.Equal("110000006432000000303001011", Mid(Main.RTF_FX1.Text, 1, 27))
                         Assert.Equal(35, Main.RTF_FX1.TextLength)
                         ' Three lines whose first is taller than the partition still draw.
                         R = OpenText(Main)
                         R.RichTextBox1.Text = "A" & vbLf & "B" & vbLf & "C"
                         R.RichTextBox1.SelectAll()
                         Mouse.Press(R.RichTextBox1, "OnMouseUp")
                         ' The last item of FontSize1 is the largest size, which is picked while
                         ' all three lines are selected.
                         R.FontSize1.SelectedIndex = R.FontSize1.Items.Count - 1
                         R.RadS1.Checked = True
                         R.Button1.PerformClick()
                         Assert.False(R.Visible)
                         ' The editor hid and the record still holds text content, so the tall
                         ' first line did not stop the store.
                         Assert.Equal("14", Mid(Main.RTF_FX1.Text, 14, 2))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ClockIsWrittenAndItsColourSurvivesReload()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         NewLayout(Main, "Ra1")
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         Main.TimeTool.PerformClick()
                         Dim T = newstm32.My.MyProject.Forms.TimeForm
                         T.Font1.SelectedIndex = 0
                         ' Font index 0 and colour index 2 become the 00 and 02 in the stored
                         ' clock content.
                         T.Color1.SelectedIndex = 2
                         T.Button4.PerformClick()
                         ' content type 1 (clock), action 00, speed 03; font 00, colour 02
                         Assert.Equal("010003", Mid(Main.RTF_FX1.Text, 14, 6))
                         Assert.Equal("[TIM0]0002000[TIM0]", Mid(Main.RTF_FX1.Text, 36))
                         Dim Saved As String = Path.Combine(UiThread.FilesDir, "clock.YKLED")
                         ' File.Delete does nothing when the file is absent, so the save always
                         ' starts with no file there.
                         File.Delete(Saved)
                         Dialogs.Answer(DialogResult.OK, Saved)
                         Main.asSaveFile1.PerformClick()
                         ' Yes accepts the question New asks, emptying the program before it is
                         ' reopened from Saved.
                         Dialogs.Answer(DialogResult.Yes)
                         Main.NewFile1.PerformClick()
                         Dialogs.Answer(DialogResult.OK, Saved)
                         Main.OpenFile1.PerformClick()
                         Dim Shown As Bitmap = Main.Pic11.Image
                         ' Pixel i maps to column i Mod Width and row i \ Width. On a 64-wide
                         ' image, i = 130 is column 2, row 2.
                         Dim Pixels = From i In Enumerable.Range(0, Shown.Width * Shown.Height) Select Shown.GetPixel(i Mod Shown.Width, i \ Shown.Width)
                         ' A bright green pixel with little red shows the stored colour index 2
                         ' came back from the file.
                         Assert.Contains(Pixels, Function(p) p.A > 0 AndAlso p.G > 200 AndAlso p.R < 60)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PicturesAreAddedOrderedDeletedAndWritten()
        Dim Main = UiThread.StartMain(Nothing)
        Dim A = MakeImage("a.png", Drawing.Imaging.ImageFormat.Png)
        Dim B = MakeImage("b.png", Drawing.Imaging.ImageFormat.Png)
        Dim C = MakeImage("c.png", Drawing.Imaging.ImageFormat.Png)
        UiThread.Run(Sub()
                         NewLayout(Main, "Ra1")
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         Main.PICTool1.PerformClick()
                         Dim P = newstm32.My.MyProject.Forms.PicForm
                         ' Each Button1 click opens a file dialog answered with the next path, so
                         ' the list holds a, b and c in that order.
                         For Each Picture In {A, B, C}
                             Dialogs.Answer(DialogResult.OK, Picture)
                             P.Button1.PerformClick()
                         Next
                         Assert.Contains("a.png", Dialogs.Listed)
                         P.ListBox1.SelectedIndex = 1
                         ' Button3 on index 1 moves b above a, which the stored order, B then A,
                         ' confirms below.
                         P.Button3.PerformClick()
                         P.ListBox1.SelectedIndex = 2
                         ' Button2 removes index 2, c, so only two pictures are stored.
                         P.Button2.PerformClick()
                         ' Button5 stores the list and closes the editor.
                         P.Button5.PerformClick()
                         Assert.Equal("15", Mid(Main.RTF_FX1.Text, 14, 2))
                         Assert.Equal("[PIC0]002[PICX0]" & B & "[PICX0][PICX1]" & A & "[PICX1][PIC0]", Mid(Main.RTF_FX1.Text, 36))
                         Assert.NotNull(Main.Pic11.Image)
                         ' Reopened, the two stored pictures are charged (0.5K each on 64 x 32).
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         Main.PICTool1.PerformClick()
                         P = newstm32.My.MyProject.Forms.PicForm
                         ' 119K after two pictures of 0.5K each implies 120K in all for 64 x 32.
                         ' Removing one gives back 0.5K, hence 119.5K.
                         Assert.Equal("Free space:119K", P.Label1.Text)
                         P.ListBox1.SelectedIndex = 0
                         P.Button2.PerformClick()
                         Assert.Equal("Free space:119.5K", P.Label1.Text)
                         P.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub GifIsWrittenAndShown()
        Dim Main = UiThread.StartMain(Nothing)
        Dim G = MakeImage("g.gif", Drawing.Imaging.ImageFormat.Gif)
        UiThread.Run(Sub()
                         NewLayout(Main, "Ra1")
                         Mouse.Press(Main.Pic11, "OnMouseDown", MouseButtons.Right)
                         Main.GIFTool.PerformClick()
                         Dim F = newstm32.My.MyProject.Forms.GifForm
                         Dialogs.Answer(DialogResult.OK, G)
                         F.Button1.PerformClick()
                         Assert.Contains("g.gif", Dialogs.Listed)
                         ' Chosen again, the one GIF is charged once (0.5K a frame on 64 x 32).
                         Dialogs.Answer(DialogResult.OK, G)
                         F.Button1.PerformClick()
                         ' 120K less one 0.5K frame leaves 119.5K, so the second choice of the
                         ' same file was not charged.
                         Assert.Equal("Free space:119.5K", F.Label1.Text)
                         ' Button5 stores the GIF as content type 6 and closes the editor.
                         F.Button5.PerformClick()
                         Assert.Equal("16", Mid(Main.RTF_FX1.Text, 14, 2))
                         Assert.Equal("[GIF0]0[GIF]" & G & "[GIF][GIF0]", Mid(Main.RTF_FX1.Text, 36))
                         Assert.NotNull(Main.Pic11.Image)
                     End Sub)
    End Sub
End Class
