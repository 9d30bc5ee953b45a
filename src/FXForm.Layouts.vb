' Splits an LED panel of LED_X by LED_Y pixels into one, two or three rectangular zones and writes
' each zone as a text record into MainForm's RTF_FX1 to RTF_FX3 boxes. Checking a layout radio
' button stores the choice in FX_Now, fills FX_Size with corner coordinates through FX_Size_New,
' and draws a colored preview with FX_Data, which also sets FX_Type. Button2 first moves from the
' layout page (Pan1) to the settings page (Pan2). Once its caption reads OK, it builds or patches
' the records from FX_Ci, FX_Type and FX_Size. Button1 steps back to the layout page.
Partial Public Class FXForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Left-pads the decimal text of S1 with zeros to x characters, so Data_Long(3, 64) gives "064"
    ''' and Data_Long(2, 8) gives "08". When the text is already x characters or longer, the loop
    ''' runs zero times and the number comes back unpadded, so 128 with x = 2 stays "128".
    ''' </summary>
    Public Function Data_Long(ByVal x As Int16, ByVal S1 As Int16) As String
        Dim s As String = ""
        Dim sl As Int16 = Len(Trim(S1))
        For i As Int16 = 1 To x - sl
            s = s + "0"
        Next
        s = s & S1
        Return s
    End Function
    ''' <summary>
    ''' Acts as both Next and OK, depending on its caption. In OK mode it creates fresh records when
    ''' RTF_FX1 is empty, or else rewrites only the coordinate part of the existing records, then
    ''' saves and closes the form. Any other caption moves the dialog to the settings page.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Button2.Text = "OK" Then
            ' Runs before any record is built, so whatever values it leaves in FX_Size are the
            ' ones written below.
            FX_Size_Data(Me.FX_Type)
            If MainForm.RTF_FX1.Text = "" Then
                NEW_Data_BMP(LED_No, 9)
                If FX_Ci = 1 Then
                    MainForm.RTF_FX1.Text = (FX_Ci & FX_Type) & Data_Long(3, FX_Size(0)) & Data_Long(2, FX_Size(1)) & Data_Long(3, FX_Size(2)) & Data_Long(2, FX_Size(3)) & "10001030300101100000000"

                    ' DataRTF_Data wraps each record in a matching pair of [FX00n] tags, one pair
                    ' per zone, in zone order.
                    DataRTF_Data = "[FX001]" & MainForm.RTF_FX1.Text & "[FX001]"
                ElseIf FX_Ci = 2 Then
                    MainForm.RTF_FX1.Text = (FX_Ci & FX_Type) & Data_Long(3, FX_Size(0)) & Data_Long(2, FX_Size(1)) & Data_Long(3, FX_Size(2)) & Data_Long(2, FX_Size(3)) & "10001030300101100000000"
                    MainForm.RTF_FX2.Text = (FX_Ci & FX_Type) & Data_Long(3, FX_Size(4)) & Data_Long(2, FX_Size(5)) & Data_Long(3, FX_Size(6)) & Data_Long(2, FX_Size(7)) & "10001030300101100000000"


                    DataRTF_Data = "[FX001]" & MainForm.RTF_FX1.Text & "[FX001]" & "[FX002]" & MainForm.RTF_FX2.Text & "[FX002]"
                Else
                    ' Reached for any FX_Ci other than 1 or 2, and writes three records from slots
                    ' 0 to 11.
                    MainForm.RTF_FX1.Text = (FX_Ci & FX_Type) & Data_Long(3, FX_Size(0)) & Data_Long(2, FX_Size(1)) & Data_Long(3, FX_Size(2)) & Data_Long(2, FX_Size(3)) & "10001030300101100000000"
                    MainForm.RTF_FX2.Text = (FX_Ci & FX_Type) & Data_Long(3, FX_Size(4)) & Data_Long(2, FX_Size(5)) & Data_Long(3, FX_Size(6)) & Data_Long(2, FX_Size(7)) & "10001030300101100000000"
                    MainForm.RTF_FX3.Text = (FX_Ci & FX_Type) & Data_Long(3, FX_Size(8)) & Data_Long(2, FX_Size(9)) & Data_Long(3, FX_Size(10)) & Data_Long(2, FX_Size(11)) & "10001030300101100000000"

                    DataRTF_Data = "[FX001]" & MainForm.RTF_FX1.Text & "[FX001]" & "[FX002]" & MainForm.RTF_FX2.Text & "[FX002]" & "[FX003]" & MainForm.RTF_FX3.Text & "[FX003]"
                End If
                ' Sending and RTF_Save happen only when the records are first created; the patch
                ' branch saves through RTF_SaveAll and Win_ini instead.
                MainForm.Send_Ture(LED_No, True, 1)
                RTF_Save(LED_No)
            Else
                If FX_Ci = 2 Then
                    ' Index 2 skips the two-character FX_Ci and FX_Type prefix, which is left as
                    ' it was, and length 10 covers the 3+2+3+2 coordinate digits. This lines up
                    ' only while every x fits in three digits and every y in two.
                    MainForm.RTF_FX1.SelectionStart = 2
                    MainForm.RTF_FX1.SelectionLength = 10
                    MainForm.RTF_FX1.SelectedText = Data_Long(3, FX_Size(0)) & Data_Long(2, FX_Size(1)) & Data_Long(3, FX_Size(2)) & Data_Long(2, FX_Size(3))
                    MainForm.RTF_FX2.SelectionStart = 2
                    MainForm.RTF_FX2.SelectionLength = 10
                    MainForm.RTF_FX2.SelectedText = Data_Long(3, FX_Size(4)) & Data_Long(2, FX_Size(5)) & Data_Long(3, FX_Size(6)) & Data_Long(2, FX_Size(7))
                Else
                    MainForm.RTF_FX1.SelectionStart = 2
                    MainForm.RTF_FX1.SelectionLength = 10
                    MainForm.RTF_FX1.SelectedText = Data_Long(3, FX_Size(0)) & Data_Long(2, FX_Size(1)) & Data_Long(3, FX_Size(2)) & Data_Long(2, FX_Size(3))
                    ' A single zone has no second or third field to patch.
                    If FX_Ci = 3 Then
                        MainForm.RTF_FX2.SelectionStart = 2
                        MainForm.RTF_FX2.SelectionLength = 10
                        MainForm.RTF_FX2.SelectedText = Data_Long(3, FX_Size(4)) & Data_Long(2, FX_Size(5)) & Data_Long(3, FX_Size(6)) & Data_Long(2, FX_Size(7))
                        MainForm.RTF_FX3.SelectionStart = 2
                        MainForm.RTF_FX3.SelectionLength = 10
                        MainForm.RTF_FX3.SelectedText = Data_Long(3, FX_Size(8)) & Data_Long(2, FX_Size(9)) & Data_Long(3, FX_Size(10)) & Data_Long(2, FX_Size(11))
                    End If
                End If
                RTF_SaveAll()
                MainForm.Win_ini(LED_No)
            End If
            ' Both OK paths close the dialog here.
            Me.Close()
            Return
        Else
            ' Enabling Button1 gives a way back, and the Label1/Label2 swap marks the second step;
            ' Button1_Click reverses both.
            Me.Button1.Enabled = True
            Me.Pan1.Hide()
            Me.Pan2.Show()
            ' ini_FX is False only while Radi1 is being checked from code here, and True again
            ' right after. Unchecking it first makes CheckedChanged set page 2 up for this layout.
            ini_FX = False
            Me.Radi1.Checked = False
            Me.Radi1.Checked = True
            ini_FX = True
            Me.Label1.Enabled = False
            Me.Label2.Enabled = True
            Me.Button2.Text = "OK"
        End If
    End Sub
    ''' <summary>
    ''' Returns to the layout page and restores Button2's caption to the TIRLABEL7 text from
    ''' LanguageFile followed by "&gt;&gt;". Button2_Click treats any caption other than OK as Next.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Pan2.Hide()
        Me.Pan1.Show()
        Me.Button1.Enabled = False
        Me.Label2.Enabled = False
        Me.Label1.Enabled = True
        Button2.Text = GetINI("TimerForm", "TIRLABEL7", "", LanguageFile) + ">>"
    End Sub
    ''' <summary>
    ''' For the single full-panel zone, FX_Size is filled directly instead of through FX_Size_New,
    ''' and Button2 becomes OK at once, so the settings page is skipped. No preview is drawn for
    ''' this layout. Clearing Ra1 brings the Next caption back.
    ''' </summary>
    Private Sub Ra1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra1.CheckedChanged
        If Ra1.Checked Then
            FX_Type = 1
            FX_Ci = 1
            FX_Size(0) = 0
            FX_Size(1) = 0
            FX_Size(2) = LED_X
            FX_Size(3) = LED_Y
            Button2.Text = "OK"
        Else
            Button2.Text = GetINI("TimerForm", "TIRLABEL7", "", LanguageFile) + ">>"
        End If
    End Sub
    ''' <summary>
    ''' Fills FX_Size with four values per zone, in the order left x, top y, right x, bottom y, so
    ''' zone n uses indexes 4(n-1) to 4(n-1)+3. It also sets FX_Ci to the zone count. Two-zone cases
    ''' leave slots 8 to 11 as they were, and values outside 1 to 7 change nothing.
    ''' </summary>
    Public Function FX_Size_New(ByVal i As Int16) As Int16
        Select Case i
            Case 1
                FX_Ci = 1
                FX_Size(0) = 0
                FX_Size(1) = 0
                FX_Size(2) = LED_X
                FX_Size(3) = LED_Y
            Case 2
                FX_Ci = 2
                Dim xx As Int16 = CInt(LED_X / 2)
                Dim yy As Int16 = LED_Y
                FX_Size(0) = 0 : FX_Size(1) = 0
                FX_Size(2) = xx : FX_Size(3) = yy

                FX_Size(4) = xx : FX_Size(5) = 0
                FX_Size(6) = LED_X : FX_Size(7) = yy
                Radi1.Enabled = True : Radi2.Enabled = True : Radi3.Enabled = False

            Case 3
                FX_Ci = 2
                Dim xx As Int16 = LED_X
                ' Top and bottom halves at full width; LED_Y = 32 gives rows 0-16 and 16-32.
                Dim yy As Int16 = CInt(LED_Y / 2)
                FX_Size(0) = 0 : FX_Size(1) = 0
                FX_Size(2) = xx : FX_Size(3) = yy

                FX_Size(4) = 0 : FX_Size(5) = yy
                FX_Size(6) = xx : FX_Size(7) = LED_Y
                Radi1.Enabled = True : Radi2.Enabled = True : Radi3.Enabled = False

            Case 4
                FX_Ci = 3
                ' Three side-by-side columns: the first two are a quarter of the width each, at
                ' least 16, and the third takes the rest. LED_X = 128 gives 0-32, 32-64, 64-128.
                ' LED_X = 40 gives xx 10, raised to 16, so 0-16, 16-32, 32-40. The third column
                ' has width only while LED_X exceeds 2 * xx.
                Dim dd As Int16 = CInt(LED_X / 2)
                Dim xx As Int16 = CInt(dd / 2)
                If xx < 16 Then xx = 16
                Dim yy As Int16 = LED_Y

                FX_Size(0) = 0 : FX_Size(1) = 0                     '第一屏：CS,且定义为双色的 0-x,0-y,0-xy/2
                FX_Size(2) = xx : FX_Size(3) = yy

                FX_Size(4) = xx : FX_Size(5) = 0                    '第二屏：GS
                FX_Size(6) = xx + xx : FX_Size(7) = yy

                FX_Size(8) = xx + xx : FX_Size(9) = 0               '第三屏：BS
                FX_Size(10) = LED_X : FX_Size(11) = yy
                Radi1.Enabled = True : Radi2.Enabled = True : Radi3.Enabled = True
            Case 5
                FX_Ci = 3
                ' Three full-width bands: eight rows on top, the middle from row 8 to LED_Y - 8,
                ' and eight rows at the bottom. LED_Y = 32 gives 0-8, 8-24, 24-32, and the middle
                ' band has height only when LED_Y is above 16.
                Dim dd As Int16 = LED_X
                Dim xx As Int16 = dd

                Dim yy As Int16 = 8

                FX_Size(0) = 0 : FX_Size(1) = 0                     '第一屏：CS,且定义为双色的 0-x,0-y,0-xy/2
                FX_Size(2) = xx : FX_Size(3) = yy

                FX_Size(4) = 0 : FX_Size(5) = 8                    '第二屏：GS
                FX_Size(6) = xx : FX_Size(7) = LED_Y - 8

                FX_Size(8) = 0 : FX_Size(9) = LED_Y - 8             '第三屏：BS
                FX_Size(10) = xx : FX_Size(11) = LED_Y
                Radi1.Enabled = True : Radi2.Enabled = True : Radi3.Enabled = True

            Case 6
                FX_Ci = 3
                Dim xx As Int16 = CInt(LED_X / 2)
                Dim yy As Int16 = LED_Y
                FX_Size(0) = 0 : FX_Size(1) = 0                     '第一屏：CS,且定义为双色的 0-x,0-y,0-xy/2
                FX_Size(2) = xx : FX_Size(3) = yy

                yy = CInt(LED_Y / 2)
                FX_Size(4) = xx : FX_Size(5) = 0                    '第二屏：GS
                FX_Size(6) = LED_X : FX_Size(7) = yy

                FX_Size(8) = xx : FX_Size(9) = yy                   '第三屏：BS
                FX_Size(10) = LED_X : FX_Size(11) = LED_Y
                Radi1.Enabled = True : Radi2.Enabled = True : Radi3.Enabled = True

            Case 7
                FX_Ci = 3
                Dim dd As Int16 = CInt(LED_X / 2)

                Dim yy As Int16 = LED_Y
                yy = CInt(yy / 2)
                FX_Size(0) = 0 : FX_Size(1) = 0                     '第一屏：CS,且定义为双色的 0-x,0-y,0-xy/2
                FX_Size(2) = LED_X - dd : FX_Size(3) = yy

                FX_Size(4) = 0 : FX_Size(5) = yy                    '第二屏：GS
                FX_Size(6) = LED_X - dd : FX_Size(7) = LED_Y

                yy = LED_Y
                FX_Size(8) = LED_X - dd : FX_Size(9) = 0             '第三屏：BS
                FX_Size(10) = LED_X : FX_Size(11) = yy
                Radi1.Enabled = True : Radi2.Enabled = True : Radi3.Enabled = True
        End Select
    End Function

    Public Function FX_Data(ByVal i As Int16) As Int16
        Dim im1 As New Bitmap(326, 38)
        Dim g1 As Graphics = Graphics.FromImage(im1)
        Dim pen As Pen = New Pen(Color.Red)

        FX_Type = i
        Dim TIR_w As Int16 = 0
        Dim TIR_h As Int16 = 0
        Dim ds1 As Int16 = 0 '保留CS初始大小
        Dim d0 As Int16 = 0
        Select Case i
            Case 2
                TIR_w = FX_Size(2) - FX_Size(0)
                TIR_h = FX_Size(3) - FX_Size(1)
                Lab1.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, 0, TIR_w, TIR_h))
                g1.DrawString("I", New Font("Arial", CSng(8)), System.Drawing.Brushes.Red, 2, 2)
                ' ds1 keeps zone I's width so that zone II's outline starts just right of it.
                ds1 = TIR_w
                TIR_w = FX_Size(6) - FX_Size(4)
                TIR_h = FX_Size(7) - FX_Size(5)
                pen = Pens.Lime
                g1.DrawRectangle(pen, New Rectangle(ds1 + 1, 0, TIR_w, TIR_h))
                g1.DrawString("Ⅱ", New Font("Arial", CSng(8)), System.Drawing.Brushes.Lime, ds1 + 3, 2)
                Lab2.Text = "X:" & TIR_w & ",Y:" & TIR_h
                Pi1.Image = im1
                Lab3.Text = " "
            Case 3
                TIR_w = FX_Size(2) - FX_Size(0)
                TIR_h = FX_Size(3) - FX_Size(1)
                d0 = 0
                ' d0 keeps zone I's height so that zone II's outline is stacked just below it.
                d0 = TIR_h
                Lab1.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, 0, TIR_w, TIR_h))
                TIR_w = FX_Size(6) - FX_Size(4)
                TIR_h = FX_Size(7) - FX_Size(5)
                Lab2.Text = "X:" & TIR_w & ",Y:" & TIR_h
                pen = Pens.Lime
                g1.DrawRectangle(pen, New Rectangle(0, d0 + 1, TIR_w, TIR_h))
                Pi1.Image = im1
                Radi3.Enabled = False
                Lab3.Text = " "
            Case 4
                TIR_w = FX_Size(2) - FX_Size(0)
                TIR_h = FX_Size(3) - FX_Size(1)
                Lab1.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, 0, TIR_w, TIR_h))
                g1.DrawString("I", Me.Font, System.Drawing.Brushes.Red, 2, 2)
                TIR_w = FX_Size(6) - FX_Size(4)
                TIR_h = FX_Size(7) - FX_Size(5)
                pen = Pens.Lime
                Lab2.Text = "X:" & TIR_w & ",Y:" & TIR_h
                ' In layout 4 each zone starts where the previous one ends, so FX_Size(2) and
                ' FX_Size(6) serve directly as x offsets for zones II and III.
                g1.DrawRectangle(pen, New Rectangle(FX_Size(2) + 1, 0, TIR_w, TIR_h))
                g1.DrawString("Ⅱ", Me.Font, System.Drawing.Brushes.Lime, FX_Size(2) + 3, 2)
                TIR_w = FX_Size(10) - FX_Size(8)
                TIR_h = FX_Size(11) - FX_Size(9)
                pen = Pens.Yellow
                Lab3.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(FX_Size(6) + 3, 0, TIR_w, TIR_h))
                g1.DrawString("Ⅲ", Me.Font, System.Drawing.Brushes.Yellow, FX_Size(6) + 3, 2)
                Pi1.Image = im1
            Case 5
                TIR_w = FX_Size(2) - FX_Size(0)
                TIR_h = FX_Size(3) - FX_Size(1)
                d0 = 0
                d0 = TIR_h
                Lab1.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, 0, TIR_w, TIR_h))
                TIR_w = FX_Size(6) - FX_Size(4)
                TIR_h = FX_Size(7) - FX_Size(5)
                pen = Pens.Lime
                Lab2.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, d0 + 1, TIR_w, TIR_h))
                d0 = d0 + TIR_h
                TIR_w = FX_Size(10) - FX_Size(8)
                TIR_h = FX_Size(11) - FX_Size(9)
                pen = Pens.Yellow
                Lab3.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, d0 + 3, TIR_w, TIR_h))
                Pi1.Image = im1
            Case 6
                TIR_w = FX_Size(2) - FX_Size(0)
                TIR_h = FX_Size(3) - FX_Size(1)
                Lab1.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, 0, TIR_w, TIR_h + 1))
                TIR_w = FX_Size(6) - FX_Size(4)
                TIR_h = FX_Size(7) - FX_Size(5)
                pen = Pens.Lime
                Lab2.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(FX_Size(2) + 1, 0, TIR_w, TIR_h))
                TIR_w = FX_Size(10) - FX_Size(8)
                TIR_h = FX_Size(11) - FX_Size(9)
                pen = Pens.Yellow
                Lab3.Text = "X:" & TIR_w & ",Y:" & TIR_h
                ' Zone III goes one pixel below zone II's bottom edge, FX_Size(7), in the right
                ' half.
                g1.DrawRectangle(pen, New Rectangle(FX_Size(2) + 1, FX_Size(7) + 1, TIR_w, TIR_h))
                Pi1.Image = im1
            Case 7
                TIR_w = FX_Size(2) - FX_Size(0)
                TIR_h = FX_Size(3) - FX_Size(1)
                Lab1.Text = "X:" & TIR_w & ",Y:" & TIR_h
                g1.DrawRectangle(pen, New Rectangle(0, 0, TIR_w, TIR_h))
                TIR_w = FX_Size(6) - FX_Size(4)
                TIR_h = FX_Size(7) - FX_Size(5)
                pen = Pens.Lime
                Lab2.Text = "X:" & TIR_w & ",Y:" & TIR_h
                ' Zone II is drawn one pixel below zone I's bottom edge, FX_Size(3).
                g1.DrawRectangle(pen, New Rectangle(0, FX_Size(3) + 1, TIR_w, TIR_h))
                TIR_w = FX_Size(10) - FX_Size(8)
                TIR_h = FX_Size(11) - FX_Size(9)
                pen = Pens.Yellow
                Lab3.Text = "X:" & TIR_w & ",Y:" & TIR_h
                ' Zone III sits right of the stacked pair and is one pixel taller, to match their
                ' gap.
                g1.DrawRectangle(pen, New Rectangle(FX_Size(6) + 1, 0, TIR_w, TIR_h + 1))
                Pi1.Image = im1
        End Select
        ' Only the Graphics object is released; the bitmap remains in use as Pi1's image.
        g1.Dispose()
    End Function

    ''' <summary>
    ''' FX_Size_New must fill FX_Size before FX_Data reads it to draw the preview and set FX_Type.
    ''' </summary>
    Private Sub Ra2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra2.CheckedChanged
        If Ra2.Checked Then
            FX_Now = 2
            FX_Size_New(2)
            FX_Data(2)
        End If
    End Sub
    ''' <summary>
    ''' Unchecking does nothing here; only the newly checked button's handler recomputes the zones.
    ''' </summary>
    Private Sub Ra3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra3.CheckedChanged
        If Ra3.Checked Then
            FX_Now = 3
            FX_Size_New(3)
            FX_Data(3)
        End If
    End Sub
    Private Sub Ra6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra6.CheckedChanged
        If Ra6.Checked Then
            FX_Now = 6
            FX_Size_New(6)
            FX_Data(6)
        End If
    End Sub
    Private Sub Ra7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra7.CheckedChanged
        If Ra7.Checked Then
            FX_Now = 7
            FX_Size_New(7)
            FX_Data(7)
        End If
    End Sub
End Class
