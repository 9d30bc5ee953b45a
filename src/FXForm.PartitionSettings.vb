Partial Public Class FXForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs both when this button is checked and when it is unchecked, but only the check path does
    ''' anything. It loads TraX and TraY with the ranges and stored FX_Size values for layout FX_Now
    ''' under this reference. Any other FX_Now value keeps the default setup: X from 16 to LED_X, Y
    ''' disabled, and both values as they were.
    ''' </summary>
    Private Sub Radi1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radi1.CheckedChanged
        If Radi1.Checked Then
            ' While ini_FX is False, the TraX and TraY ValueChanged handlers ignore the range and
            ' value changes below. Without this, they would write them back into FX_Size and call
            ' FX_Data. If a Value assignment below throws, the flag stays False.
            ini_FX = False
            TraX.Enabled = True
            ' Y starts disabled, and only the branches that let Y be edited enable it.
            TraY.Enabled = False

            ' Ranges are reset before any Value is set, because a NumericUpDown throws if Value
            ' falls outside Minimum to Maximum. Each branch's stored FX_Size entries must fit the
            ' range that branch sets.
            TraY.Maximum = LED_Y
            TraX.Minimum = 16
            TraX.Maximum = LED_X

            If FX_Now = 2 Or FX_Now = 6 Then '右上角XY位置
                ' Leaves at least 16 columns beyond X. With LED_X 64, the X range is 16 to 48.
                TraX.Maximum = LED_X - 16
                TraX.Value = FX_Size(2)
                ' Y shows the full height and stays disabled in this layout.
                TraY.Value = LED_Y
            ElseIf FX_Now = 4 Then
                ' X must stay at least 16 below FX_Size(8). With FX_Size(8) at 48, the upper limit
                ' is 32.
                TraX.Maximum = FX_Size(8) - 16
                TraX.Value = FX_Size(2)
                TraY.Value = LED_Y
            ElseIf FX_Now = 7 Then
                TraX.Maximum = LED_X - 16 '右下角XY位置
                TraY.Enabled = True
                ' Y keeps 8 rows on each side. With LED_Y 32, its range is 8 to 24.
                TraY.Maximum = LED_Y - 8
                TraY.Minimum = 8
                TraX.Value = FX_Size(2)
                TraY.Value = FX_Size(3)
            ElseIf FX_Now = 3 Then
                ' Only Y can be edited here, and X is pinned to the full width LED_X.
                TraX.Enabled = False
                TraY.Enabled = True
                TraY.Maximum = LED_Y - 8
                TraY.Minimum = 8
                TraX.Value = LED_X
                TraY.Value = FX_Size(3)
            ElseIf FX_Now = 5 Then
                TraX.Enabled = False
                TraY.Enabled = True
                ' The upper limit shrinks by the span between FX_Size(11) and FX_Size(9). For
                ' example, LED_Y 32, FX_Size(11) 20 and FX_Size(9) 12 give 32 - (8 + 8) = 16.
                TraY.Maximum = LED_Y - (8 + FX_Size(11) - FX_Size(9))
                TraY.Minimum = 8
                TraX.Value = LED_X
                TraY.Value = FX_Size(3)
            End If
            ' FX_Seting locks Y in every layout, overriding whatever the branch above enabled.
            If FX_Seting Then TraY.Enabled = False
            ' Edits are accepted again. FX_Data is not called here; it runs only from the value
            ' handlers.
            ini_FX = True
        End If
    End Sub

    ''' <summary>
    ''' Same setup as Radi1_CheckedChanged, but with different sources. In layout 4, X reads
    ''' FX_Size(6). In layout 6, Y reads FX_Size(7). In layout 5, Y reads the difference between
    ''' FX_Size(7) and FX_Size(5).
    ''' </summary>
    Private Sub Radi2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radi2.CheckedChanged
        If Radi2.Checked Then '中间数据方式
            ini_FX = False
            TraY.Maximum = LED_Y
            TraX.Enabled = True
            TraY.Enabled = False
            TraX.Minimum = 16
            TraX.Maximum = LED_X
            If FX_Now = 2 Then
                TraX.Maximum = LED_X - 16
                TraX.Value = FX_Size(2)
                TraY.Value = LED_Y
            ElseIf FX_Now = 4 Then
                TraX.Maximum = LED_X - 16
                ' Minimum is set after Maximum, so X stays 16 past FX_Size(4) and 16 short of
                ' LED_X. With LED_X 64 and FX_Size(4) 20, the range is 36 to 48.
                TraX.Minimum = FX_Size(4) + 16
                TraX.Value = FX_Size(6)
                TraY.Value = LED_Y
            ElseIf FX_Now = 6 Then
                TraX.Maximum = LED_X - 16
                TraY.Enabled = True
                TraY.Minimum = 8
                TraY.Maximum = LED_Y - 8
                TraX.Value = FX_Size(2)
                TraY.Value = FX_Size(7)
            ElseIf FX_Now = 7 Then
                TraX.Maximum = LED_X - 16
                TraY.Enabled = True
                TraY.Minimum = 8
                TraY.Maximum = LED_Y - 8
                TraX.Value = FX_Size(2)
                TraY.Value = FX_Size(3)
            ElseIf FX_Now = 3 Then
                TraX.Enabled = False
                TraY.Enabled = True
                TraY.Minimum = 8
                TraY.Maximum = LED_Y - 8
                TraX.Value = LED_X
                TraY.Value = FX_Size(3)
            ElseIf FX_Now = 5 Then
                TraX.Enabled = False
                TraY.Enabled = True
                TraY.Minimum = 8
                ' Y is the middle band's height here. For example, LED_Y 32, FX_Size(3) 14 and
                ' FX_Size(1) 6 give 32 - (8 + 8) = 16.
                TraY.Maximum = LED_Y - (8 + FX_Size(3) - FX_Size(1))
                TraX.Value = LED_X
                ' TraY_ValueChanged adds FX_Size(5) back to turn this difference into an end
                ' position. With FX_Size(5) 10 and FX_Size(7) 26, Y shows 16.
                TraY.Value = FX_Size(7) - FX_Size(5)
            End If
            If FX_Seting Then TraY.Enabled = False
            ini_FX = True
        End If
    End Sub

    ''' <summary>
    ''' This reference has no branch for layouts 2 and 3. They keep the default ranges, with Y
    ''' disabled and both values unchanged.
    ''' </summary>
    Private Sub Radi3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radi3.CheckedChanged
        If Radi3.Checked Then
            ini_FX = False
            TraY.Maximum = LED_Y
            TraX.Enabled = True
            TraY.Enabled = False
            TraX.Minimum = 16
            TraX.Maximum = LED_X
            If FX_Now = 4 Then
                TraX.Minimum = FX_Size(4) + 16
                TraX.Maximum = LED_X - 16
                TraX.Value = FX_Size(6)
                TraY.Value = LED_Y
            ElseIf FX_Now = 5 Then
                TraX.Enabled = False
                TraY.Enabled = True
                ' Keeps Y at least 8 past FX_Size(3). With FX_Size(3) at 10, the range is 18 to
                ' LED_Y - 8.
                TraY.Minimum = 8 + FX_Size(3)
                TraY.Maximum = LED_Y - 8
                TraX.Value = LED_X
                TraY.Value = FX_Size(7)
            ElseIf FX_Now = 6 Then
                TraY.Enabled = True
                TraY.Minimum = 8
                TraY.Maximum = LED_Y - 8
                TraX.Maximum = LED_X - 16
                TraX.Value = FX_Size(2)
                ' Y reads FX_Size(9) here, while Radi2 reads FX_Size(7) in the same layout.
                ' TraY_ValueChanged writes both, so they match after any Y edit in layout 6.
                TraY.Value = FX_Size(9)
            ElseIf FX_Now = 7 Then
                ' In layout 7 this reference leaves Y disabled and does not change its value.
                TraY.Maximum = LED_Y
                TraX.Maximum = LED_X - 16
                TraX.Value = FX_Size(2)
            End If
            If FX_Seting Then TraY.Enabled = False
            ini_FX = True
        End If
    End Sub

    ''' <summary>
    ''' Copies X into each FX_Size entry that shares it for the current reference and layout. The
    ''' value must fit a Short, or Convert.ToInt16 throws.
    ''' </summary>
    Private Sub TraX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraX.ValueChanged
        ' Changes made while a radio handler is setting up the controls are skipped here.
        If ini_FX Then
            If Radi1.Checked Then '参照右上角
                ' In layout 4 under this reference, X writes FX_Size(2) and FX_Size(4). The other
                ' two references write FX_Size(6) and FX_Size(8) in that layout, matching the
                ' entry each one loads.
                If FX_Now = 2 Or FX_Now = 4 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 6 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 7 Then
                    ' Layout 7 writes FX_Size(6) where the other layouts write FX_Size(4). Layouts
                    ' 3 and 5 have no branch because X is disabled there.
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(6) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                End If
            ElseIf Radi2.Checked Then '参照中间
                If FX_Now = 2 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 4 Then
                    FX_Size(6) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 6 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 7 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(6) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                End If
            ElseIf Radi3.Checked Then '参照左上角
                If FX_Now = 4 Then
                    FX_Size(6) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 6 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 7 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(6) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                End If
            End If
            ' Runs after every edit, whether or not a branch above matched.
            FX_Data(FX_Now)
        End If
    End Sub

    Private Sub TraY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraY.ValueChanged
        If ini_FX Then
            If Radi1.Checked Then
                ' Y edits reach FX_Size only in layouts 3, 5 and 7.
                If FX_Now = 3 Or FX_Now = 5 Or FX_Now = 7 Then
                    ' Both entries take the same Y value.
                    FX_Size(3) = Convert.ToInt16(TraY.Value)
                    FX_Size(5) = Convert.ToInt16(TraY.Value)
                End If
            ElseIf Radi2.Checked Then
                If FX_Now = 3 Or FX_Now = 7 Then
                    FX_Size(3) = Convert.ToInt16(TraY.Value)
                    FX_Size(5) = Convert.ToInt16(TraY.Value)
                ElseIf FX_Now = 5 Then
                    ' Stores the end as the start FX_Size(5) plus Y, which reverses the difference
                    ' Radi2_CheckedChanged loads. With FX_Size(5) 10 and Y 18, FX_Size(7) and
                    ' FX_Size(9) both become 28. The sum is a Short, so it must fit one.
                    FX_Size(7) = FX_Size(5) + Convert.ToInt16(TraY.Value)
                    FX_Size(9) = FX_Size(7)
                ElseIf FX_Now = 6 Then
                    FX_Size(7) = Convert.ToInt16(TraY.Value)
                    FX_Size(9) = Convert.ToInt16(TraY.Value)
                End If
            ElseIf Radi3.Checked Then
                ' Layout 7 has no Y branch under this reference, since Y stays disabled there.
                If FX_Now = 5 Or FX_Now = 6 Then
                    FX_Size(7) = Convert.ToInt16(TraY.Value)
                    FX_Size(9) = Convert.ToInt16(TraY.Value)
                End If
            End If
            FX_Data(FX_Now)
        End If
    End Sub

End Class
