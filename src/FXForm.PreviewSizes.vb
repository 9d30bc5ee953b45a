' Sizes, shows and centres one, two or three preview picture boxes on MainForm within the bounds
' of a reference box. LED_No picks the group: Pic1 to Pic5 as the reference and Pic11 to Pic53 as
' the boxes being placed. The argument of FX_Size_Data picks the arrangement. Box sizes come from
' LED_X and LED_Y for the single-box layout and otherwise from the FX_Size array, read in groups
' of four entries per box. Each branch clears images, sets sizes and visibility, then computes
' positions. That order is needed because every position is derived from sizes already assigned,
' and later boxes chain off earlier boxes' Left and Top. Pic1 to Pic5 are only read here, so
' LED_No, LED_X, LED_Y and FX_Size must hold their values before the call.
Imports Microsoft.Win32


Partial Public Class FXForm
    Inherits System.Windows.Forms.Form

 
    ''' <summary>
    ''' Lays out the boxes of group LED_No (1 to 5) in arrangement i (1 to 7). Any other i, or a
    ''' LED_No outside 1 to 5, falls through every branch and leaves all controls as they were. All
    ''' five LED_No branches of a case run the same steps against their own reference box, so a
    ''' change to one group's layout must be repeated in the other four to keep the groups
    ''' consistent.
    ''' </summary>
    Function FX_Size_Data(ByVal i As Short) As Short
        ' Arrangements: 1 is one box, 2 is two boxes in a row, 3 is two stacked, 4 is three in a
        ' row, 5 is three stacked. 6 is a taller first box with the second to its right and the
        ' third under the second. 7 is the first and second stacked on the left with a taller
        ' third box on the right.
        Select Case i
            ' Single box: the size comes from LED_X and LED_Y rather than FX_Size, so this case
            ' reads no FX_Size entries and touches only the first box of the group.
            Case 1
                If LED_No = 1 Then
                    ' Clearing Image first leaves the resized box empty until something else
                    ' assigns a picture, so no earlier image is shown at the new size.
                    MainForm.Pic11.Image = Nothing
                    ' Each dimension gets 2 pixels beyond the raw value, e.g. LED_X = 30 gives a
                    ' width of 32; the same +2 margin is used for every FX_Size-based box below.
                    MainForm.Pic11.Width = LED_X + 2                   
                    MainForm.Pic11.Height = LED_Y + 2
                    MainForm.Pic11.Visible = True
                    ' Centring uses Double division, and the result is rounded when stored into
                    ' the Integer Left (half to even under VB's implicit conversion). E.g.
                    ' Pic1.Width 100, Pic1.Left 10, Pic11.Width 33: 50 - 16.5 + 10 = 43.5, stored
                    ' as 44. Adding Pic1.Left places Pic11 in the same coordinates as Pic1 rather
                    ' than relative to it.
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - MainForm.Pic11.Width / 2) + MainForm.Pic1.Left
                    ' Vertical centring mirrors the horizontal one and depends on Height having
                    ' been assigned above; moving these two lines before the size assignments
                    ' would centre using the previous size.
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - MainForm.Pic11.Height / 2) + MainForm.Pic1.Top
                ElseIf LED_No = 2 Then
                    ' Group 2 repeats the group 1 steps with Pic21 measured against Pic2's bounds;
                    ' the same holds for groups 3, 4 and 5 below.
                    MainForm.Pic21.Image = Nothing
                    MainForm.Pic21.Width = LED_X + 2
                    MainForm.Pic21.Height = LED_Y + 2
                    MainForm.Pic21.Visible = True
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - MainForm.Pic21.Width / 2) + MainForm.Pic2.Left
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic21.Height / 2) + MainForm.Pic2.Top
                ElseIf LED_No = 3 Then
                    ' Group 3: Pic31 centred in Pic3, same formula and rounding as group 1.
                    MainForm.Pic31.Image = Nothing
                    MainForm.Pic31.Width = LED_X + 2
                    MainForm.Pic31.Height = LED_Y + 2
                    MainForm.Pic31.Visible = True
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - MainForm.Pic31.Width / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic31.Height / 2) + MainForm.Pic3.Top
                ElseIf LED_No = 4 Then
                    ' Group 4: Pic41 centred in Pic4, same formula and rounding as group 1.
                    MainForm.Pic41.Image = Nothing
                    MainForm.Pic41.Width = LED_X + 2
                    MainForm.Pic41.Height = LED_Y + 2
                    MainForm.Pic41.Visible = True
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - MainForm.Pic41.Width / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic41.Height / 2) + MainForm.Pic4.Top
                ElseIf LED_No = 5 Then
                    ' Group 5: Pic51 centred in Pic5, same formula and rounding as group 1.
                    MainForm.Pic51.Image = Nothing
                    MainForm.Pic51.Width = LED_X + 2
                    MainForm.Pic51.Height = LED_Y + 2
                    MainForm.Pic51.Visible = True
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - MainForm.Pic51.Width / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic51.Height / 2) + MainForm.Pic5.Top
                End If
            ' Two boxes side by side with a 1-pixel gap. The pair as a whole is centred
            ' horizontally, and each box is centred vertically on its own.
            Case 2
                If LED_No = 1 Then
                    ' Both boxes of the pair are cleared before resizing so neither keeps an image
                    ' from a previous layout.
                    MainForm.Pic11.Image = Nothing : MainForm.Pic12.Image = Nothing
                    ' FX_Size(0) to FX_Size(3) describe the first box: entries 0 and 2 bound its
                    ' width and 1 and 3 its height. E.g. 10 and 41 give 41 - 10 + 2 = 33; 5 and 20
                    ' give 17. If entry 2 is below entry 0 by more than 2, the width goes
                    ' negative.
                    MainForm.Pic11.Width = FX_Size(2) - FX_Size(0) + 2      
                    MainForm.Pic11.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic11.Visible = True
                    ' FX_Size(4) to FX_Size(7) describe the second box in the same way as entries
                    ' 0 to 3 describe the first.
                    MainForm.Pic12.Width = FX_Size(6) - FX_Size(4) + 2      
                    MainForm.Pic12.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic12.Visible = True
                    ' The pair's total width includes the 1-pixel gap. E.g. Pic1.Width 100 at Left
                    ' 0, widths 33 and 20: (33 + 1 + 20) / 2 = 27, so Pic11.Left = 23 and Pic12
                    ' lands at 57. That leaves 23 pixels on each side.
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - (MainForm.Pic11.Width + 1 + MainForm.Pic12.Width) / 2) + MainForm.Pic1.Left
                    ' Each box is centred against Pic1's height separately, so boxes of different
                    ' heights share a centre line rather than a top edge.
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - MainForm.Pic11.Height / 2) + MainForm.Pic1.Top
                    ' Pic12's Left is derived from Pic11's final Left and Width, so this line must
                    ' stay after Pic11's position is set.
                    MainForm.Pic12.Left = MainForm.Pic11.Left + MainForm.Pic11.Width + 1
                    MainForm.Pic12.Top = (MainForm.Pic1.Height / 2 - MainForm.Pic12.Height / 2) + MainForm.Pic1.Top
                ElseIf LED_No = 2 Then
                    ' Group 2 pair: same sizing and centring as group 1, measured against Pic2.
                    MainForm.Pic21.Image = Nothing : MainForm.Pic22.Image = Nothing
                    MainForm.Pic21.Width = FX_Size(2) - FX_Size(0) + 2    
                    MainForm.Pic21.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic21.Visible = True
                    MainForm.Pic22.Width = FX_Size(6) - FX_Size(4) + 2    
                    MainForm.Pic22.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic22.Visible = True
                    ' Pair width plus gap is centred in Pic2 exactly as for group 1, and Pic22
                    ' then chains off Pic21's Left.
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - (MainForm.Pic21.Width + 1 + MainForm.Pic22.Width) / 2) + MainForm.Pic2.Left
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic21.Height / 2) + MainForm.Pic2.Top
                    MainForm.Pic22.Left = MainForm.Pic21.Left + MainForm.Pic21.Width + 1
                    MainForm.Pic22.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic22.Height / 2) + MainForm.Pic2.Top
                ElseIf LED_No = 3 Then
                    ' Group 3 pair: same sizing and centring as group 1, measured against Pic3.
                    MainForm.Pic31.Image = Nothing : MainForm.Pic32.Image = Nothing
                    MainForm.Pic31.Width = FX_Size(2) - FX_Size(0) + 2       
                    MainForm.Pic31.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic31.Visible = True
                    MainForm.Pic32.Width = FX_Size(6) - FX_Size(4) + 2       
                    MainForm.Pic32.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic32.Visible = True
                    ' Pic31 takes the left slot of the centred pair; Pic32 follows 1 pixel after
                    ' its right edge.
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - (MainForm.Pic31.Width + 1 + MainForm.Pic32.Width) / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic31.Height / 2) + MainForm.Pic3.Top
                    MainForm.Pic32.Left = MainForm.Pic31.Left + MainForm.Pic31.Width + 1
                    MainForm.Pic32.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic32.Height / 2) + MainForm.Pic3.Top
                ElseIf LED_No = 4 Then
                    ' Group 4 pair: same sizing and centring as group 1, measured against Pic4.
                    MainForm.Pic41.Image = Nothing : MainForm.Pic42.Image = Nothing
                    MainForm.Pic41.Width = FX_Size(2) - FX_Size(0) + 2     
                    MainForm.Pic41.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic41.Visible = True
                    MainForm.Pic42.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic42.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic42.Visible = True
                    ' Pic41 takes the left slot of the centred pair in Pic4; Pic42 chains off it
                    ' on the next line pair.
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - (MainForm.Pic41.Width + 1 + MainForm.Pic42.Width) / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic41.Height / 2) + MainForm.Pic4.Top
                    MainForm.Pic42.Left = MainForm.Pic41.Left + MainForm.Pic41.Width + 1
                    MainForm.Pic42.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic42.Height / 2) + MainForm.Pic4.Top
                ElseIf LED_No = 5 Then
                    ' Group 5 pair: same sizing and centring as group 1, measured against Pic5.
                    MainForm.Pic51.Image = Nothing : MainForm.Pic52.Image = Nothing
                    MainForm.Pic51.Width = FX_Size(2) - FX_Size(0) + 2     
                    MainForm.Pic51.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic51.Visible = True
                    MainForm.Pic52.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic52.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic52.Visible = True
                    ' Pic51 takes the left slot of the centred pair in Pic5, with Pic52 placed 1
                    ' pixel to its right.
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - (MainForm.Pic51.Width + 1 + MainForm.Pic52.Width) / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic51.Height / 2) + MainForm.Pic5.Top
                    MainForm.Pic52.Left = MainForm.Pic51.Left + MainForm.Pic51.Width + 1
                    MainForm.Pic52.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic52.Height / 2) + MainForm.Pic5.Top
                End If
            ' Two boxes stacked with a 1-pixel gap. They share a left edge, and the stack is
            ' centred vertically as one block.
            Case 3
                If LED_No = 1 Then
                    MainForm.Pic11.Image = Nothing : MainForm.Pic12.Image = Nothing
                    MainForm.Pic11.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic11.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic11.Visible = True
                    MainForm.Pic12.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic12.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic12.Visible = True
                    ' Only Pic11's width is used for horizontal centring, and Pic12 copies its
                    ' Left. A second box wider than the first therefore extends further right than
                    ' left of centre.
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - MainForm.Pic11.Width / 2) + MainForm.Pic1.Left
                    ' The block height includes the gap. E.g. Pic1.Height 80 at Top 0, heights 17
                    ' and 11: 40 - 14.5 = 25.5, stored as 26. Pic12 then starts at 26 + 17 + 1 =
                    ' 44.
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - (MainForm.Pic11.Height + 1 + MainForm.Pic12.Height) / 2) + MainForm.Pic1.Top
                    MainForm.Pic12.Left = MainForm.Pic11.Left
                    ' Pic12 sits 1 pixel below Pic11's bottom edge, so this must run after Pic11's
                    ' Top and Height are final.
                    MainForm.Pic12.Top = MainForm.Pic11.Top + MainForm.Pic11.Height + 1
                ElseIf LED_No = 2 Then
                    ' Group 2 stack: same sizing as group 1, centred against Pic2.
                    MainForm.Pic21.Image = Nothing : MainForm.Pic22.Image = Nothing
                    MainForm.Pic21.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic21.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic21.Visible = True
                    MainForm.Pic22.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic22.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic22.Visible = True
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - MainForm.Pic21.Width / 2) + MainForm.Pic2.Left
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - (MainForm.Pic21.Height + 1 + MainForm.Pic22.Height) / 2) + MainForm.Pic2.Top
                    MainForm.Pic22.Left = MainForm.Pic21.Left
                    ' Adds the same three terms as the group 1 version in a different order, so
                    ' the result is identical.
                    MainForm.Pic22.Top = MainForm.Pic21.Height + MainForm.Pic21.Top + 1
                ElseIf LED_No = 3 Then
                    ' Group 3 stack: same sizing as group 1, centred against Pic3.
                    MainForm.Pic31.Image = Nothing : MainForm.Pic32.Image = Nothing
                    MainForm.Pic31.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic31.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic31.Visible = True
                    MainForm.Pic32.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic32.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic32.Visible = True
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - MainForm.Pic31.Width / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - (MainForm.Pic31.Height + 1 + MainForm.Pic32.Height) / 2) + MainForm.Pic3.Top
                    MainForm.Pic32.Left = MainForm.Pic31.Left
                    ' Pic32 goes 1 pixel below Pic31, so Pic31's Top must already be set.
                    MainForm.Pic32.Top = MainForm.Pic31.Height + MainForm.Pic31.Top + 1
                ElseIf LED_No = 4 Then
                    ' Group 4 stack: same sizing as group 1, centred against Pic4.
                    MainForm.Pic41.Image = Nothing : MainForm.Pic42.Image = Nothing
                    MainForm.Pic41.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic41.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic41.Visible = True
                    MainForm.Pic42.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic42.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic42.Visible = True
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - MainForm.Pic41.Width / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - (MainForm.Pic41.Height + 1 + MainForm.Pic42.Height) / 2) + MainForm.Pic4.Top
                    MainForm.Pic42.Left = MainForm.Pic41.Left
                    MainForm.Pic42.Top = MainForm.Pic41.Height + MainForm.Pic41.Top + 1
                ElseIf LED_No = 5 Then
                    ' Group 5 stack: same sizing as group 1, centred against Pic5.
                    MainForm.Pic51.Image = Nothing : MainForm.Pic52.Image = Nothing
                    MainForm.Pic51.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic51.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic51.Visible = True
                    MainForm.Pic52.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic52.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic52.Visible = True
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - MainForm.Pic51.Width / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - (MainForm.Pic51.Height + 1 + MainForm.Pic52.Height) / 2) + MainForm.Pic5.Top
                    MainForm.Pic52.Left = MainForm.Pic51.Left
                    MainForm.Pic52.Top = MainForm.Pic51.Height + MainForm.Pic51.Top + 1
                End If
            ' Three boxes in a row with 1-pixel gaps; the row as a whole is centred horizontally.
            Case 4
                If LED_No = 1 Then
                    MainForm.Pic11.Image = Nothing : MainForm.Pic12.Image = Nothing : MainForm.Pic13.Image = Nothing
                    MainForm.Pic11.Width = FX_Size(2) - FX_Size(0) + 2       
                    MainForm.Pic11.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic11.Visible = True
                    MainForm.Pic12.Width = FX_Size(6) - FX_Size(4) + 2       
                    MainForm.Pic12.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic12.Visible = True
                    ' FX_Size(8) to FX_Size(11) describe the third box, so arrangements with three
                    ' boxes need twelve entries filled.
                    MainForm.Pic13.Width = FX_Size(10) - FX_Size(8) + 2      
                    MainForm.Pic13.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic13.Visible = True
                    ' The row width counts two gaps. E.g. three widths of 20 in a 100-wide Pic1 at
                    ' Left 0: 50 - 31 = 19. Boxes then start at 19, 40 and 61, ending at 81 and
                    ' leaving 19 on each side.
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - (MainForm.Pic11.Width + 1 + MainForm.Pic12.Width + 1 + MainForm.Pic13.Width) / 2) + MainForm.Pic1.Left
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - MainForm.Pic11.Height / 2) + MainForm.Pic1.Top
                    MainForm.Pic12.Left = MainForm.Pic11.Left + MainForm.Pic11.Width + 1
                    ' In group 1 both later boxes copy Pic11's Top, so all three are top-aligned.
                    ' Only Pic11 itself is vertically centred.
                    MainForm.Pic12.Top = MainForm.Pic11.Top
                    MainForm.Pic13.Left = MainForm.Pic12.Left + MainForm.Pic12.Width + 1
                    MainForm.Pic13.Top = MainForm.Pic11.Top
                ElseIf LED_No = 2 Then
                    ' Group 2 row: the second box is vertically centred on its own while the third
                    ' copies Pic21's Top. With unequal heights, the tops line up differently from
                    ' group 1.
                    MainForm.Pic21.Image = Nothing : MainForm.Pic22.Image = Nothing : MainForm.Pic23.Image = Nothing
                    MainForm.Pic21.Width = FX_Size(2) - FX_Size(0) + 2   
                    MainForm.Pic21.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic21.Visible = True
                    MainForm.Pic22.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic22.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic22.Visible = True
                    MainForm.Pic23.Width = FX_Size(10) - FX_Size(8) + 2    
                    MainForm.Pic23.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic23.Visible = True
                    ' Row width with two gaps is centred in Pic2, as in group 1.
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - (MainForm.Pic21.Width + 1 + MainForm.Pic22.Width + 1 + MainForm.Pic23.Width) / 2) + MainForm.Pic2.Left
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic21.Height / 2) + MainForm.Pic2.Top
                    MainForm.Pic22.Left = MainForm.Pic21.Left + MainForm.Pic21.Width + 1
                    ' Pic22 is centred against Pic2's height independently rather than taking
                    ' Pic21's Top.
                    MainForm.Pic22.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic22.Height / 2) + MainForm.Pic2.Top
                    MainForm.Pic23.Left = MainForm.Pic22.Left + MainForm.Pic22.Width + 1
                    ' Pic23 shares Pic21's top edge, so Pic21's Top must be set before this line.
                    MainForm.Pic23.Top = MainForm.Pic21.Top
                ElseIf LED_No = 3 Then
                    ' Group 3 row: same tops rule as group 2, with the middle box centred on its
                    ' own and the third aligned to the first.
                    MainForm.Pic31.Image = Nothing : MainForm.Pic32.Image = Nothing : MainForm.Pic33.Image = Nothing
                    MainForm.Pic31.Width = FX_Size(2) - FX_Size(0) + 2   
                    MainForm.Pic31.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic31.Visible = True
                    MainForm.Pic32.Width = FX_Size(6) - FX_Size(4) + 2      
                    MainForm.Pic32.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic32.Visible = True
                    MainForm.Pic33.Width = FX_Size(10) - FX_Size(8) + 2      
                    MainForm.Pic33.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic33.Visible = True
                    ' Row of three plus two gaps is centred in Pic3.
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - (MainForm.Pic31.Width + 1 + MainForm.Pic32.Width + 1 + MainForm.Pic33.Width) / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic31.Height / 2) + MainForm.Pic3.Top
                    MainForm.Pic32.Left = MainForm.Pic31.Left + MainForm.Pic31.Width + 1
                    ' Pic32 is vertically centred independently of Pic31.
                    MainForm.Pic32.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic32.Height / 2) + MainForm.Pic3.Top
                    MainForm.Pic33.Left = MainForm.Pic32.Left + MainForm.Pic32.Width + 1
                    MainForm.Pic33.Top = MainForm.Pic31.Top
                ElseIf LED_No = 4 Then
                    ' Group 4 row: same tops rule as group 2, with the middle box centred on its
                    ' own and the third aligned to the first.
                    MainForm.Pic41.Image = Nothing : MainForm.Pic42.Image = Nothing : MainForm.Pic43.Image = Nothing
                    MainForm.Pic41.Width = FX_Size(2) - FX_Size(0) + 2    
                    MainForm.Pic41.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic41.Visible = True
                    MainForm.Pic42.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic42.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic42.Visible = True
                    MainForm.Pic43.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic43.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic43.Visible = True
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - (MainForm.Pic41.Width + 1 + MainForm.Pic42.Width + 1 + MainForm.Pic43.Width) / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic41.Height / 2) + MainForm.Pic4.Top
                    MainForm.Pic42.Left = MainForm.Pic41.Left + MainForm.Pic41.Width + 1
                    ' Pic42 is vertically centred against Pic4 on its own.
                    MainForm.Pic42.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic42.Height / 2) + MainForm.Pic4.Top
                    MainForm.Pic43.Left = MainForm.Pic42.Left + MainForm.Pic42.Width + 1
                    MainForm.Pic43.Top = MainForm.Pic41.Top
                ElseIf LED_No = 5 Then
                    ' Group 5 row: same tops rule as group 2, with the middle box centred on its
                    ' own and the third aligned to the first.
                    MainForm.Pic51.Image = Nothing : MainForm.Pic52.Image = Nothing : MainForm.Pic53.Image = Nothing       
                    MainForm.Pic51.Width = FX_Size(2) - FX_Size(0) + 2     
                    MainForm.Pic51.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic51.Visible = True
                    MainForm.Pic52.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic52.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic52.Visible = True
                    MainForm.Pic53.Width = FX_Size(10) - FX_Size(8) + 2    
                    MainForm.Pic53.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic53.Visible = True
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - (MainForm.Pic51.Width + 1 + MainForm.Pic52.Width + 1 + MainForm.Pic53.Width) / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic51.Height / 2) + MainForm.Pic5.Top
                    MainForm.Pic52.Left = MainForm.Pic51.Left + MainForm.Pic51.Width + 1
                    ' Pic52 is vertically centred against Pic5 on its own, while Pic53 copies
                    ' Pic51's Top below.
                    MainForm.Pic52.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic52.Height / 2) + MainForm.Pic5.Top
                    MainForm.Pic53.Left = MainForm.Pic52.Left + MainForm.Pic52.Width + 1
                    MainForm.Pic53.Top = MainForm.Pic51.Top
                End If
            ' Three boxes stacked with 1-pixel gaps, sharing Pic11's left edge; the column is
            ' centred vertically as one block.
            Case 5
                If LED_No = 1 Then
                    MainForm.Pic11.Image = Nothing : MainForm.Pic12.Image = Nothing : MainForm.Pic13.Image = Nothing      
                    MainForm.Pic11.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic11.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic11.Visible = True
                    MainForm.Pic12.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic12.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic12.Visible = True
                    MainForm.Pic13.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic13.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic13.Visible = True
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - MainForm.Pic11.Width / 2) + MainForm.Pic1.Left
                    ' Block height counts two gaps. E.g. three heights of 10 in an 80-high Pic1 at
                    ' Top 0: 40 - 16 = 24. Boxes then start at 24, 35 and 46, ending at 56 and
                    ' leaving 24 above and below.
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - (MainForm.Pic11.Height + 1 + MainForm.Pic12.Height + 1 + MainForm.Pic13.Height) / 2) + MainForm.Pic1.Top
                    MainForm.Pic12.Left = MainForm.Pic11.Left
                    MainForm.Pic12.Top = MainForm.Pic11.Top + MainForm.Pic11.Height + 1
                    MainForm.Pic13.Left = MainForm.Pic11.Left
                    ' Pic13 chains off Pic12's Top, which itself chains off Pic11, so these
                    ' assignments must keep their order.
                    MainForm.Pic13.Top = MainForm.Pic12.Top + MainForm.Pic12.Height + 1
                ElseIf LED_No = 2 Then
                    ' Group 2 column: same as group 1, measured against Pic2.
                    MainForm.Pic21.Image = Nothing : MainForm.Pic22.Image = Nothing : MainForm.Pic23.Image = Nothing       
                    MainForm.Pic21.Width = FX_Size(2) - FX_Size(0) + 2       
                    MainForm.Pic21.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic21.Visible = True
                    MainForm.Pic22.Width = FX_Size(6) - FX_Size(4) + 2       
                    MainForm.Pic22.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic22.Visible = True
                    MainForm.Pic23.Width = FX_Size(10) - FX_Size(8) + 2      
                    MainForm.Pic23.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic23.Visible = True
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - MainForm.Pic21.Width / 2) + MainForm.Pic2.Left
                    ' Three heights plus two gaps are centred in Pic2; only Pic21's width decides
                    ' the horizontal position.
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - (MainForm.Pic21.Height + 1 + MainForm.Pic22.Height + 1 + MainForm.Pic23.Height) / 2) + MainForm.Pic2.Top
                    MainForm.Pic22.Left = MainForm.Pic21.Left
                    MainForm.Pic22.Top = MainForm.Pic21.Top + MainForm.Pic21.Height + 1
                    MainForm.Pic23.Left = MainForm.Pic21.Left
                    MainForm.Pic23.Top = MainForm.Pic22.Top + MainForm.Pic22.Height + 1
                ElseIf LED_No = 3 Then
                    ' Group 3 column: same as group 1, measured against Pic3.
                    MainForm.Pic31.Image = Nothing : MainForm.Pic32.Image = Nothing : MainForm.Pic33.Image = Nothing
                    MainForm.Pic31.Width = FX_Size(2) - FX_Size(0) + 2  
                    MainForm.Pic31.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic31.Visible = True
                    MainForm.Pic32.Width = FX_Size(6) - FX_Size(4) + 2   
                    MainForm.Pic32.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic32.Visible = True
                    MainForm.Pic33.Width = FX_Size(10) - FX_Size(8) + 2      
                    MainForm.Pic33.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic33.Visible = True
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - MainForm.Pic31.Width / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - (MainForm.Pic31.Height + 1 + MainForm.Pic32.Height + 1 + MainForm.Pic33.Height) / 2) + MainForm.Pic3.Top
                    MainForm.Pic32.Left = MainForm.Pic31.Left
                    MainForm.Pic32.Top = MainForm.Pic31.Top + MainForm.Pic31.Height + 1
                    MainForm.Pic33.Left = MainForm.Pic31.Left
                    ' Pic33 goes 1 pixel below Pic32, so Pic32's Top must already be final.
                    MainForm.Pic33.Top = MainForm.Pic32.Top + MainForm.Pic32.Height + 1
                ElseIf LED_No = 4 Then
                    ' Group 4 column: same as group 1, measured against Pic4.
                    MainForm.Pic41.Image = Nothing : MainForm.Pic42.Image = Nothing : MainForm.Pic43.Image = Nothing      
                    MainForm.Pic41.Width = FX_Size(2) - FX_Size(0) + 2
                    MainForm.Pic41.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic41.Visible = True
                    MainForm.Pic42.Width = FX_Size(6) - FX_Size(4) + 2      
                    MainForm.Pic42.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic42.Visible = True
                    MainForm.Pic43.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic43.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic43.Visible = True
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - MainForm.Pic41.Width / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - (MainForm.Pic41.Height + 1 + MainForm.Pic42.Height + 1 + MainForm.Pic43.Height) / 2) + MainForm.Pic4.Top
                    MainForm.Pic42.Left = MainForm.Pic41.Left
                    MainForm.Pic42.Top = MainForm.Pic41.Top + MainForm.Pic41.Height + 1
                    MainForm.Pic43.Left = MainForm.Pic41.Left
                    MainForm.Pic43.Top = MainForm.Pic42.Top + MainForm.Pic42.Height + 1
                ElseIf LED_No = 5 Then
                    ' Group 5 column: same as group 1, measured against Pic5.
                    MainForm.Pic51.Image = Nothing : MainForm.Pic52.Image = Nothing : MainForm.Pic53.Image = Nothing     
                    MainForm.Pic51.Width = FX_Size(2) - FX_Size(0) + 2     
                    MainForm.Pic51.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic51.Visible = True
                    MainForm.Pic52.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic52.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic52.Visible = True
                    MainForm.Pic53.Width = FX_Size(10) - FX_Size(8) + 2    
                    MainForm.Pic53.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic53.Visible = True
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - MainForm.Pic51.Width / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - (MainForm.Pic51.Height + 1 + MainForm.Pic52.Height + 1 + MainForm.Pic53.Height) / 2) + MainForm.Pic5.Top
                    MainForm.Pic52.Left = MainForm.Pic51.Left
                    MainForm.Pic52.Top = MainForm.Pic51.Top + MainForm.Pic51.Height + 1
                    MainForm.Pic53.Left = MainForm.Pic51.Left
                    MainForm.Pic53.Top = MainForm.Pic52.Top + MainForm.Pic52.Height + 1
                End If
            ' The first box is 3 pixels taller than the raw height plus margin, the second sits to
            ' its right, and the third sits under the second. The layout is centred using the
            ' first two widths only.
            Case 6
                If LED_No = 1 Then
                    MainForm.Pic11.Image = Nothing : MainForm.Pic12.Image = Nothing : MainForm.Pic13.Image = Nothing
                    MainForm.Pic11.Width = FX_Size(2) - FX_Size(0) + 2      
                    ' The height margin here is 5 rather than 2. E.g. FX_Size(1) 5 and FX_Size(3)
                    ' 20 give 20 instead of 17.
                    MainForm.Pic11.Height = FX_Size(3) - FX_Size(1) + 5
                    MainForm.Pic11.Visible = True
                    MainForm.Pic12.Width = FX_Size(6) - FX_Size(4) + 2      
                    MainForm.Pic12.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic12.Visible = True
                    MainForm.Pic13.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic13.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic13.Visible = True
                    ' Pic13 shares Pic12's column, so only Pic11 + 1 + Pic12 counts toward width.
                    ' E.g. widths 30 and 20 in 100: 50 - 25.5 = 24.5, stored as 24, and Pic12
                    ' starts at 55.
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - (MainForm.Pic11.Width + 1 + MainForm.Pic12.Width) / 2) + MainForm.Pic1.Left
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - MainForm.Pic11.Height / 2) + MainForm.Pic1.Top
                    MainForm.Pic12.Left = MainForm.Pic11.Left + MainForm.Pic11.Width + 1
                    ' The expression uses Pic11's height, not Pic12's, so Pic12.Top equals
                    ' Pic11.Top and the two boxes are top-aligned.
                    MainForm.Pic12.Top = (MainForm.Pic1.Height / 2 - MainForm.Pic11.Height / 2) + MainForm.Pic1.Top
                    MainForm.Pic13.Left = MainForm.Pic12.Left
                    ' Pic13 hangs 1 pixel below Pic12 at the same Left; if it is wider than Pic12,
                    ' it reaches past the width used for centring.
                    MainForm.Pic13.Top = MainForm.Pic12.Top + MainForm.Pic12.Height + 1
                ElseIf LED_No = 2 Then
                    ' Group 2: same arrangement as group 1, measured against Pic2.
                    MainForm.Pic21.Image = Nothing : MainForm.Pic22.Image = Nothing : MainForm.Pic23.Image = Nothing
                    MainForm.Pic21.Width = FX_Size(2) - FX_Size(0) + 2   
                    MainForm.Pic21.Height = FX_Size(3) - FX_Size(1) + 5
                    MainForm.Pic21.Visible = True
                    MainForm.Pic22.Width = FX_Size(6) - FX_Size(4) + 2       
                    MainForm.Pic22.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic22.Visible = True
                    MainForm.Pic23.Width = FX_Size(10) - FX_Size(8) + 2      
                    MainForm.Pic23.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic23.Visible = True
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - (MainForm.Pic21.Width + 1 + MainForm.Pic22.Width) / 2) + MainForm.Pic2.Left
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic21.Height / 2) + MainForm.Pic2.Top
                    MainForm.Pic22.Left = MainForm.Pic21.Left + MainForm.Pic21.Width + 1
                    ' Uses Pic21's height, so Pic22 ends up top-aligned with Pic21.
                    MainForm.Pic22.Top = (MainForm.Pic2.Height / 2 - MainForm.Pic21.Height / 2) + MainForm.Pic2.Top
                    MainForm.Pic23.Left = MainForm.Pic22.Left
                    MainForm.Pic23.Top = MainForm.Pic22.Top + MainForm.Pic22.Height + 1
                ElseIf LED_No = 3 Then
                    ' Group 3: same arrangement as group 1, measured against Pic3.
                    MainForm.Pic31.Image = Nothing : MainForm.Pic32.Image = Nothing : MainForm.Pic33.Image = Nothing       
                    MainForm.Pic31.Width = FX_Size(2) - FX_Size(0) + 2      
                    MainForm.Pic31.Height = FX_Size(3) - FX_Size(1) + 5
                    MainForm.Pic31.Visible = True
                    MainForm.Pic32.Width = FX_Size(6) - FX_Size(4) + 2      
                    MainForm.Pic32.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic32.Visible = True
                    MainForm.Pic33.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic33.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic33.Visible = True
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - (MainForm.Pic31.Width + 1 + MainForm.Pic32.Width) / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic31.Height / 2) + MainForm.Pic3.Top
                    MainForm.Pic32.Left = MainForm.Pic31.Left + MainForm.Pic31.Width + 1
                    ' Uses Pic31's height, so Pic32 shares Pic31's top edge.
                    MainForm.Pic32.Top = (MainForm.Pic3.Height / 2 - MainForm.Pic31.Height / 2) + MainForm.Pic3.Top
                    MainForm.Pic33.Left = MainForm.Pic32.Left
                    MainForm.Pic33.Top = MainForm.Pic32.Top + MainForm.Pic32.Height + 1
                ElseIf LED_No = 4 Then
                    ' Group 4: same arrangement as group 1, measured against Pic4.
                    MainForm.Pic41.Image = Nothing : MainForm.Pic42.Image = Nothing : MainForm.Pic43.Image = Nothing      
                    MainForm.Pic41.Width = FX_Size(2) - FX_Size(0) + 2    
                    MainForm.Pic41.Height = FX_Size(3) - FX_Size(1) + 5
                    MainForm.Pic41.Visible = True
                    MainForm.Pic42.Width = FX_Size(6) - FX_Size(4) + 2   
                    MainForm.Pic42.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic42.Visible = True
                    MainForm.Pic43.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic43.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic43.Visible = True
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - (MainForm.Pic41.Width + 1 + MainForm.Pic42.Width) / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic41.Height / 2) + MainForm.Pic4.Top
                    MainForm.Pic42.Left = MainForm.Pic41.Left + MainForm.Pic41.Width + 1
                    ' Uses Pic41's height, so Pic42 shares Pic41's top edge.
                    MainForm.Pic42.Top = (MainForm.Pic4.Height / 2 - MainForm.Pic41.Height / 2) + MainForm.Pic4.Top
                    MainForm.Pic43.Left = MainForm.Pic42.Left
                    MainForm.Pic43.Top = MainForm.Pic42.Top + MainForm.Pic42.Height + 1
                ElseIf LED_No = 5 Then
                    ' Group 5: same arrangement as group 1, measured against Pic5.
                    MainForm.Pic51.Image = Nothing : MainForm.Pic52.Image = Nothing : MainForm.Pic53.Image = Nothing       
                    MainForm.Pic51.Width = FX_Size(2) - FX_Size(0) + 2    
                    MainForm.Pic51.Height = FX_Size(3) - FX_Size(1) + 5
                    MainForm.Pic51.Visible = True
                    MainForm.Pic52.Width = FX_Size(6) - FX_Size(4) + 2    
                    MainForm.Pic52.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic52.Visible = True
                    MainForm.Pic53.Width = FX_Size(10) - FX_Size(8) + 2    
                    MainForm.Pic53.Height = FX_Size(11) - FX_Size(9) + 2
                    MainForm.Pic53.Visible = True
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - (MainForm.Pic51.Width + 1 + MainForm.Pic52.Width) / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic51.Height / 2) + MainForm.Pic5.Top
                    MainForm.Pic52.Left = MainForm.Pic51.Left + MainForm.Pic51.Width + 1
                    ' Uses Pic51's height, so Pic52 shares Pic51's top edge; Pic53 then hangs
                    ' under Pic52.
                    MainForm.Pic52.Top = (MainForm.Pic5.Height / 2 - MainForm.Pic51.Height / 2) + MainForm.Pic5.Top
                    MainForm.Pic53.Left = MainForm.Pic52.Left
                    MainForm.Pic53.Top = MainForm.Pic52.Top + MainForm.Pic52.Height + 1
                End If
            ' The first and second boxes stack in a left column, and the third, 3 pixels taller
            ' than the usual margin allows, sits right of the first with its top aligned to it.
            Case 7
                If LED_No = 1 Then
                    MainForm.Pic11.Image = Nothing : MainForm.Pic12.Image = Nothing : MainForm.Pic13.Image = Nothing
                    MainForm.Pic11.Width = FX_Size(2) - FX_Size(0) + 2      
                    MainForm.Pic11.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic11.Visible = True
                    MainForm.Pic12.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic12.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic12.Visible = True
                    MainForm.Pic13.Width = FX_Size(10) - FX_Size(8) + 2  
                    ' The third box here gets the +5 height margin instead of +2.
                    MainForm.Pic13.Height = FX_Size(11) - FX_Size(9) + 5
                    MainForm.Pic13.Visible = True
                    ' In group 1 the horizontal centring adds a 1-pixel gap between the left
                    ' column's first box and the third box, matching the 1 pixel used to place
                    ' Pic13.
                    MainForm.Pic11.Left = (MainForm.Pic1.Width / 2 - (MainForm.Pic11.Width + 1 + MainForm.Pic13.Width) / 2) + MainForm.Pic1.Left
                    ' The vertical centring adds the two left-column heights without the gap. E.g.
                    ' heights 20 and 10 in an 80-high Pic1: 40 - 15 = 25, Pic12 at 46, bottom at
                    ' 56, leaving 25 above and 24 below.
                    MainForm.Pic11.Top = (MainForm.Pic1.Height / 2 - (MainForm.Pic11.Height + MainForm.Pic12.Height) / 2) + MainForm.Pic1.Top
                    MainForm.Pic12.Left = MainForm.Pic11.Left
                    MainForm.Pic12.Top = MainForm.Pic11.Top + MainForm.Pic11.Height + 1
                    ' Pic13 sits 1 pixel right of Pic11 and copies its Top; its own height does
                    ' not enter the vertical centring.
                    MainForm.Pic13.Left = MainForm.Pic11.Left + MainForm.Pic11.Width + 1
                    MainForm.Pic13.Top = MainForm.Pic11.Top
                ElseIf LED_No = 2 Then
                    ' Group 2: same arrangement as group 1, measured against Pic2.
                    MainForm.Pic21.Image = Nothing : MainForm.Pic22.Image = Nothing : MainForm.Pic23.Image = Nothing     
                    MainForm.Pic21.Width = FX_Size(2) - FX_Size(0) + 2   
                    MainForm.Pic21.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic21.Visible = True
                    MainForm.Pic22.Width = FX_Size(6) - FX_Size(4) + 2       
                    MainForm.Pic22.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic22.Visible = True
                    MainForm.Pic23.Width = FX_Size(10) - FX_Size(8) + 2      
                    MainForm.Pic23.Height = FX_Size(11) - FX_Size(9) + 5
                    MainForm.Pic23.Visible = True
                    ' Groups 2 to 5 add 4 between the widths when centring, while Pic23 is still
                    ' placed 1 pixel after Pic21. E.g. widths 30 and 20 in 100: 50 - 27 = 23,
                    ' Pic23 at 54, right edge 74.
                    MainForm.Pic21.Left = (MainForm.Pic2.Width / 2 - (MainForm.Pic21.Width + 4 + MainForm.Pic23.Width) / 2) + MainForm.Pic2.Left
                    ' Left-column heights are summed without the gap, as in group 1.
                    MainForm.Pic21.Top = (MainForm.Pic2.Height / 2 - (MainForm.Pic21.Height + MainForm.Pic22.Height) / 2) + MainForm.Pic2.Top
                    MainForm.Pic22.Left = MainForm.Pic21.Left
                    MainForm.Pic22.Top = MainForm.Pic21.Top + MainForm.Pic21.Height + 1
                    MainForm.Pic23.Left = MainForm.Pic21.Left + MainForm.Pic21.Width + 1
                    MainForm.Pic23.Top = MainForm.Pic21.Top
                ElseIf LED_No = 3 Then
                    ' Group 3: same arrangement and centring sum as group 2, measured against
                    ' Pic3.
                    MainForm.Pic31.Image = Nothing : MainForm.Pic32.Image = Nothing : MainForm.Pic33.Image = Nothing       
                    MainForm.Pic31.Width = FX_Size(2) - FX_Size(0) + 2       
                    MainForm.Pic31.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic31.Visible = True
                    MainForm.Pic32.Width = FX_Size(6) - FX_Size(4) + 2     
                    MainForm.Pic32.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic32.Visible = True
                    MainForm.Pic33.Width = FX_Size(10) - FX_Size(8) + 2     
                    MainForm.Pic33.Height = FX_Size(11) - FX_Size(9) + 5
                    MainForm.Pic33.Visible = True
                    ' Centring in Pic3 reserves 4 between the two widths, as in group 2.
                    MainForm.Pic31.Left = (MainForm.Pic3.Width / 2 - (MainForm.Pic31.Width + 4 + MainForm.Pic33.Width) / 2) + MainForm.Pic3.Left
                    MainForm.Pic31.Top = (MainForm.Pic3.Height / 2 - (MainForm.Pic31.Height + MainForm.Pic32.Height) / 2) + MainForm.Pic3.Top
                    MainForm.Pic32.Left = MainForm.Pic31.Left
                    MainForm.Pic32.Top = MainForm.Pic31.Top + MainForm.Pic31.Height + 1
                    MainForm.Pic33.Left = MainForm.Pic31.Left + MainForm.Pic31.Width + 1
                    MainForm.Pic33.Top = MainForm.Pic31.Top
                ElseIf LED_No = 4 Then
                    ' Group 4: same arrangement and centring sum as group 2, measured against
                    ' Pic4.
                    MainForm.Pic41.Image = Nothing : MainForm.Pic42.Image = Nothing : MainForm.Pic43.Image = Nothing       
                    MainForm.Pic41.Width = FX_Size(2) - FX_Size(0) + 2      
                    MainForm.Pic41.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic41.Visible = True
                    MainForm.Pic42.Width = FX_Size(6) - FX_Size(4) + 2
                    MainForm.Pic42.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic42.Visible = True
                    MainForm.Pic43.Width = FX_Size(10) - FX_Size(8) + 2  
                    MainForm.Pic43.Height = FX_Size(11) - FX_Size(9) + 5
                    MainForm.Pic43.Visible = True
                    ' Centring in Pic4 reserves 4 between the two widths, as in group 2.
                    MainForm.Pic41.Left = (MainForm.Pic4.Width / 2 - (MainForm.Pic41.Width + 4 + MainForm.Pic43.Width) / 2) + MainForm.Pic4.Left
                    MainForm.Pic41.Top = (MainForm.Pic4.Height / 2 - (MainForm.Pic41.Height + MainForm.Pic42.Height) / 2) + MainForm.Pic4.Top
                    MainForm.Pic42.Left = MainForm.Pic41.Left
                    MainForm.Pic42.Top = MainForm.Pic41.Top + MainForm.Pic41.Height + 1
                    MainForm.Pic43.Left = MainForm.Pic41.Left + MainForm.Pic41.Width + 1
                    MainForm.Pic43.Top = MainForm.Pic41.Top
                ElseIf LED_No = 5 Then
                    ' Group 5: same arrangement and centring sum as group 2, measured against
                    ' Pic5.
                    MainForm.Pic51.Image = Nothing : MainForm.Pic52.Image = Nothing : MainForm.Pic53.Image = Nothing        
                    MainForm.Pic51.Width = FX_Size(2) - FX_Size(0) + 2       
                    MainForm.Pic51.Height = FX_Size(3) - FX_Size(1) + 2
                    MainForm.Pic51.Visible = True
                    MainForm.Pic52.Width = FX_Size(6) - FX_Size(4) + 2      
                    MainForm.Pic52.Height = FX_Size(7) - FX_Size(5) + 2
                    MainForm.Pic52.Visible = True
                    MainForm.Pic53.Width = FX_Size(10) - FX_Size(8) + 2   
                    MainForm.Pic53.Height = FX_Size(11) - FX_Size(9) + 5
                    MainForm.Pic53.Visible = True
                    ' Centring in Pic5 reserves 4 between the two widths, as in group 2.
                    MainForm.Pic51.Left = (MainForm.Pic5.Width / 2 - (MainForm.Pic51.Width + 4 + MainForm.Pic53.Width) / 2) + MainForm.Pic5.Left
                    MainForm.Pic51.Top = (MainForm.Pic5.Height / 2 - (MainForm.Pic51.Height + MainForm.Pic52.Height) / 2) + MainForm.Pic5.Top
                    MainForm.Pic52.Left = MainForm.Pic51.Left
                    MainForm.Pic52.Top = MainForm.Pic51.Top + MainForm.Pic51.Height + 1
                    ' Pic53 is placed 1 pixel right of Pic51 and copies Pic51's Top, so Pic51's
                    ' final position must be set first.
                    MainForm.Pic53.Left = MainForm.Pic51.Left + MainForm.Pic51.Width + 1
                    MainForm.Pic53.Top = MainForm.Pic51.Top
                End If
        End Select
    End Function


End Class
