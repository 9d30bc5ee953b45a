''' <summary>
''' Lists the ready removable drives as text lines and supplies two string helpers. Getustring walks
''' DriveInfo.GetDrives, formats each drive's size, finds the drive's value under
''' SYSTEM\MountedDevices in the registry and turns its bytes into text, which Cutstring then cuts
''' into pieces. Each listed drive becomes one line in the caller's array. Delblank tidies comma
''' lists by dropping spaces and merging repeated commas.
''' </summary>
Module GetUinfo
    Public intX As Short '字符截取
    Public uinfoarray(22), uinfoarray1(22) As String
    Public udisknum, udisknum1 As Short
    ''' <summary>
    ''' Spaces go first, so ", ," becomes ",," and is merged too; longer runs are merged before
    ''' shorter ones. Example: "a, ,,b" becomes "a,,,b", then "a,b".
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
    ''' Returns the text after the first occurrence of firststring and before the last occurrence of
    ''' secondstring. An empty marker skips its cut, and a marker that is not found, or is longer
    ''' than the text, gives "". Example: ("abVen_XY&amp;Prod_Z", "Ven_", "&amp;Prod") keeps
    ''' "XY&amp;Prod_Z", then "XY".
    ''' </summary>
    Public Function Cutstring(ByVal strname As String, ByVal firststring As String, ByVal secondstring As String) As String
        Dim strnamelen, firststringlen, secondstringlen, i, j As Integer
        If firststring <> "" Then
            strnamelen = Len(strname)
            firststringlen = Len(firststring)

            If firststringlen <= strnamelen Then
                j = strnamelen

                ' i is the end position of the candidate match, so the first hit is the earliest
                ' occurrence; with no hit the loop leaves i at length + 1.
                For i = firststringlen To j
                    If Right(Left(strname, i), firststringlen) = firststring Then Exit For
                Next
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

                ' Here i counts back from the end, so the first hit is the occurrence nearest the
                ' end.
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
        ' Opened for reading values only. If the key cannot be opened, varkey is Nothing, the
        ' lookup in the Try below fails and the name pieces are set to "".
        varkey = My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\MountedDevices\", Microsoft.Win32.RegistryKeyPermissionCheck.Default, System.Security.AccessControl.RegistryRights.QueryValues)
        For Each d As System.IO.DriveInfo In fs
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
                    ' TotalSize is kept as text and compared as a number; the largest unit it
                    ' exceeds is used, with one decimal. Example: 16000000000 bytes is over
                    ' 1073741824, and 16000000000 / 1073741824 = 14.9 gives "14.9GB".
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
                Try
                    subkeys = varkey.GetValueNames
                    For Each t As String In subkeys
                        ' Left(usc, 2) turns "E:\" into "E:", to match the value name
                        ' "\DosDevices\E:".
                        If t = "\DosDevices\" + Left(usc, 2) Then
                            ustemp4 = ""
                            aa = varkey.GetValue(t)
                            For i = 0 To UBound(aa)
                                ' Zero bytes are dropped, so two-byte characters whose high byte
                                ' is zero read as one-byte text.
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
                ' A drive with no size text is not listed. k counts the lines written from index
                ' 0, so strarray must hold one entry per listed drive; a line reads like "E:\
                ' [14.9GB FAT32] - DATA".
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
