Partial Public Class FXForm
    Inherits System.Windows.Forms.Form

    Private Sub Radi1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radi1.CheckedChanged
        If Radi1.Checked Then
            ini_FX = False
            TraX.Enabled = True
            TraY.Enabled = False

            ' Ranges are reset before any Value is set, because a NumericUpDown throws if Value
            ' falls outside Minimum to Maximum. Each branch's stored FX_Size entries must fit the
            ' range that branch sets.
            TraY.Maximum = LED_Y
            TraX.Minimum = 16
            TraX.Maximum = LED_X

            If FX_Now = 2 Or FX_Now = 6 Then '右上角XY位置
                TraX.Maximum = LED_X - 16
                TraX.Value = FX_Size(2)
                TraY.Value = LED_Y
            ElseIf FX_Now = 4 Then
                TraX.Maximum = FX_Size(8) - 16
                TraX.Value = FX_Size(2)
                TraY.Value = LED_Y
            ElseIf FX_Now = 7 Then
                TraX.Maximum = LED_X - 16 '右下角XY位置
                TraY.Enabled = True
                TraY.Maximum = LED_Y - 8
                TraY.Minimum = 8
                TraX.Value = FX_Size(2)
                TraY.Value = FX_Size(3)
            ElseIf FX_Now = 3 Then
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
            ini_FX = True
        End If
    End Sub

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
                TraY.Value = FX_Size(7) - FX_Size(5)
            End If
            If FX_Seting Then TraY.Enabled = False
            ini_FX = True
        End If
    End Sub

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
        If ini_FX Then
            If Radi1.Checked Then '参照右上角
                If FX_Now = 2 Or FX_Now = 4 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 6 Then
                    FX_Size(2) = Convert.ToInt16(TraX.Value)
                    FX_Size(4) = Convert.ToInt16(TraX.Value)
                    FX_Size(8) = Convert.ToInt16(TraX.Value)
                ElseIf FX_Now = 7 Then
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
                    FX_Size(3) = Convert.ToInt16(TraY.Value)
                    FX_Size(5) = Convert.ToInt16(TraY.Value)
                End If
            ElseIf Radi2.Checked Then
                If FX_Now = 3 Or FX_Now = 7 Then
                    FX_Size(3) = Convert.ToInt16(TraY.Value)
                    FX_Size(5) = Convert.ToInt16(TraY.Value)
                ElseIf FX_Now = 5 Then
                    FX_Size(7) = FX_Size(5) + Convert.ToInt16(TraY.Value)
                    FX_Size(9) = FX_Size(7)
                ElseIf FX_Now = 6 Then
                    FX_Size(7) = Convert.ToInt16(TraY.Value)
                    FX_Size(9) = Convert.ToInt16(TraY.Value)
                End If
            ElseIf Radi3.Checked Then
                If FX_Now = 5 Or FX_Now = 6 Then
                    FX_Size(7) = Convert.ToInt16(TraY.Value)
                    FX_Size(9) = Convert.ToInt16(TraY.Value)
                End If
            End If
            FX_Data(FX_Now)
        End If
    End Sub

End Class

Module GetUinfo
    Public intX As Short '字符截取
    ''' <summary>
    ''' Each array has indices 0 to 22, which is 23 entries.
    ''' </summary>
    Public uinfoarray(22), uinfoarray1(22) As String
    Public udisknum, udisknum1 As Short
    ''' <summary>
    ''' Removes every space, then folds runs of commas. For example, "a, ,,b" becomes "a,b".
    ''' </summary>
    Public Function Delblank(ByVal strname As String) As String
        Dim str As String
        str = Replace(strname, " ", "")
        str = Replace(str, ",,,,,", ",")
        str = Replace(str, ",,,,", ",")
        str = Replace(str, ",,,", ",")
        str = Replace(str, ",,", ",")
        Return str
    End Function

    ''' <summary>
    ''' Returns the text after the first firststring and before the last secondstring. An empty
    ''' delimiter leaves that side open, and a delimiter that is not found gives "". For example,
    ''' ("a[b]c[d]e", "[", "]") gives "b]c[d".
    ''' </summary>
    Public Function Cutstring(ByVal strname As String, ByVal firststring As String, ByVal secondstring As String) As String
        Dim strnamelen, firststringlen, secondstringlen, i, j As Integer
        If firststring <> "" Then
            strnamelen = Len(strname)
            firststringlen = Len(firststring)

            If firststringlen <= strnamelen Then
                j = strnamelen

                For i = firststringlen To j
                    If Right(Left(strname, i), firststringlen) = firststring Then Exit For
                Next
                ' When no match is found, the loop ends with i one past the length.
                If i > strnamelen Then
                    strname = ""
                Else
                    strname = Right(strname, strnamelen - i)
                End If
            Else
                strname = ""
            End If
        End If

        If strname <> "" And secondstring <> "" Then
            strnamelen = Len(strname)
            secondstringlen = Len(secondstring)

            If secondstringlen <= strnamelen Then
                j = strnamelen

                For i = secondstringlen To j
                    If Left(Right(strname, i), secondstringlen) = secondstring Then Exit For
                Next

                If i > strnamelen Then
                    strname = ""
                Else
                    strname = Left(strname, strnamelen - i)
                End If
            Else
                strname = ""
            End If
        End If

        Return strname

    End Function

    ''' <summary>
    ''' Fills strarray from index 0 and returns the count. strarray needs a slot for each ready
    ''' removable drive, or the write throws. Entries look like "E:\ [14.9GB FAT32] - LABEL".
    ''' </summary>
    Public Function Getustring(ByRef strarray() As String) As Short
        Dim usc, usc1 As String
        Dim ustemp, ustemp1, ustemp2, ustemp3, ustemp5 As String
        Dim aa As Array
        Dim i As Integer
        Dim ustemp4 As String
        Dim k As Short
        Dim fs() As System.IO.DriveInfo
        Dim varkey As Microsoft.Win32.RegistryKey
        Dim subkeys() As String

        k = 0
        fs = System.IO.DriveInfo.GetDrives()
        ustemp4 = ""
        varkey = My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\MountedDevices\", Microsoft.Win32.RegistryKeyPermissionCheck.Default, System.Security.AccessControl.RegistryRights.QueryValues)
        For Each d As System.IO.DriveInfo In fs
            ' Drives that are not ready are skipped, because their format, label and size cannot
            ' be read.
            If d.IsReady = True And d.DriveType = System.IO.DriveType.Removable Then
                Try
                    usc = d.Name
                Catch
                    usc = ""
                End Try
                Try
                    usc1 = d.DriveFormat
                Catch
                    usc1 = ""
                End Try
                Try
                    ustemp = d.VolumeLabel
                Catch
                    ustemp = ""
                End Try
                Try
                    ustemp3 = d.TotalSize
                    ' Uses binary units with strict comparisons, so exactly 1 GiB is shown in MB.
                    ' 16,000,000,000 bytes is about 14.9GB.
                    If ustemp3 > 1099511627776.0# Then
                        ustemp3 = Str(Format(ustemp3 / 1099511627776.0#, "0.0")).Trim + "TB"
                    ElseIf ustemp3 > 1073741824.0# Then
                        ustemp3 = Str(Format(ustemp3 / 1073741824.0#, "0.0")).Trim + "GB"
                    ElseIf ustemp3 > 1048576.0# Then
                        ustemp3 = Str(Format(ustemp3 / 1048576.0#, "0.0")).Trim + "MB"
                    ElseIf ustemp3 > 1024.0# Then
                        ustemp3 = Str(Format(ustemp3 / 1024.0#, "0.0")).Trim + "KB"
                    ElseIf ustemp3 > 0.0# Then
                        ustemp3 = Str(Format(ustemp3, "0.0")).Trim + "B"
                    Else
                        ustemp3 = ""
                    End If
                Catch
                    ustemp3 = ""
                End Try
                ' If the key could not be opened, varkey is Nothing and the Catch blanks these
                ' fields. The drive is still listed.
                Try
                    subkeys = varkey.GetValueNames
                    For Each t As String In subkeys
                        If t = "\DosDevices\" + Left(usc, 2) Then
                            ustemp4 = ""
                            aa = varkey.GetValue(t)
                            For i = 0 To UBound(aa)
                                ' Zero bytes are dropped, and each remaining byte becomes one
                                ' character.
                                If aa(i) <> 0 Then ustemp4 = ustemp4 + Chr(aa(i)).ToString
                            Next
                        End If
                    Next

                    ustemp4 = Cutstring(ustemp4, "Ven_", "&0#{")
                    ustemp1 = Cutstring(ustemp4, "", "&Prod")
                    ustemp2 = Cutstring(ustemp4, "&Prod_", "&Rev")
                    ustemp5 = Cutstring(ustemp4, "#", "")
                Catch
                    ustemp1 = ""
                    ustemp2 = ""
                    ustemp5 = ""
                End Try
                ' A drive is listed only when its name and a nonzero size were both read.
                If usc <> "" And ustemp3 <> "" Then
                    strarray(k) = usc & " [" & ustemp3 & " " & usc1 & "] - " & ustemp
                    k = k + 1
                End If
            End If
        Next
        If varkey IsNot Nothing Then varkey.Close()
        Return k
    End Function

End Module
