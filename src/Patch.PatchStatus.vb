' Shows and saves the channel and percentage lists for fifteen submasters: UpdateStatus lists each
' submaster's entries in txtStatus, then rewrites the matching sections of settings.ini in the
' application's base folder. After saving, it calls UpdateSubmasters on Main and empties the
' channel box. Each submaster N keeps two lists, SubArrN for channels and SubPercN for fractions,
' that are read in step by the same index. Every file path is built from App_Path, and the slider
' handler only changes the percent label.
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole status text and saves every submaster. Any change to a submaster list
    ''' should be followed by a call here so the display and the INI file stay in step.
    ''' </summary>
    Private Sub UpdateStatus()
        ' Clearing first means repeated calls replace the text rather than add to it.
        txtStatus.Text = ""
        txtStatus.Text &= "Submaster 1:"
        For i = 0 To SubArr1.Count - 1
            ' SubPercN must hold at least as many items as SubArrN, or Item(i) throws. The
            ' fraction is scaled by 100 for display, so channel 12 at 0.5 reads " [12 50%] ". Each
            ' entry adds a space on both sides, so neighbouring entries end up two spaces apart.
            ' An empty list leaves only the "Submaster N:" label on that line.
            txtStatus.Text &= " [" & SubArr1.Item(i) & " " & SubPerc1.Item(i) * 100 & "%] "
        Next
        ' The line break after each block puts each submaster on its own line of the status text.
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 2:"
        For i = 0 To SubArr2.Count - 1
            txtStatus.Text &= " [" & SubArr2.Item(i) & " " & SubPerc2.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 3:"
        For i = 0 To SubArr3.Count - 1
            txtStatus.Text &= " [" & SubArr3.Item(i) & " " & SubPerc3.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 4:"
        For i = 0 To SubArr4.Count - 1
            txtStatus.Text &= " [" & SubArr4.Item(i) & " " & SubPerc4.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 5:"
        For i = 0 To SubArr5.Count - 1
            txtStatus.Text &= " [" & SubArr5.Item(i) & " " & SubPerc5.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 6:"
        For i = 0 To SubArr6.Count - 1
            txtStatus.Text &= " [" & SubArr6.Item(i) & " " & SubPerc6.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 7:"
        For i = 0 To SubArr7.Count - 1
            txtStatus.Text &= " [" & SubArr7.Item(i) & " " & SubPerc7.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 8:"
        For i = 0 To SubArr8.Count - 1
            txtStatus.Text &= " [" & SubArr8.Item(i) & " " & SubPerc8.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 9:"
        For i = 0 To SubArr9.Count - 1
            txtStatus.Text &= " [" & SubArr9.Item(i) & " " & SubPerc9.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 10:"
        For i = 0 To SubArr10.Count - 1
            txtStatus.Text &= " [" & SubArr10.Item(i) & " " & SubPerc10.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 11:"
        For i = 0 To SubArr11.Count - 1
            txtStatus.Text &= " [" & SubArr11.Item(i) & " " & SubPerc11.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 12:"
        For i = 0 To SubArr12.Count - 1
            txtStatus.Text &= " [" & SubArr12.Item(i) & " " & SubPerc12.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 13:"
        For i = 0 To SubArr13.Count - 1
            txtStatus.Text &= " [" & SubArr13.Item(i) & " " & SubPerc13.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 14:"
        For i = 0 To SubArr14.Count - 1
            txtStatus.Text &= " [" & SubArr14.Item(i) & " " & SubPerc14.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= vbCrLf
        txtStatus.Text &= "Submaster 15:"
        For i = 0 To SubArr15.Count - 1
            txtStatus.Text &= " [" & SubArr15.Item(i) & " " & SubPerc15.Item(i) * 100 & "%] "
        Next
        txtStatus.Text &= ""

        ' Sections Submaster1 to Submaster15 are each passed to INIDelete before anything is
        ' written. The write loops below then add keys only for items the lists hold now.
        For i = 1 To 15
            INIDelete(App_Path() + "settings.ini", "Submaster" & i)
        Next
        For i = 0 To SubArr1.Count - 1

            ' Keys are numbered from 0 by list position, so Channel3 and Percent3 together
            ' describe the fourth entry. Code that reads these keys must use the same numbering to
            ' pair them correctly.
            INIWrite(App_Path() + "settings.ini", "Submaster1", "Channel" & i, SubArr1.Item(i))
            ' The percent is stored as the raw fraction, not multiplied by 100, so an entry shown
            ' as 50% is saved as 0.5.
            INIWrite(App_Path() + "settings.ini", "Submaster1", "Percent" & i, SubPerc1.Item(i))
        Next


        For i = 0 To SubArr2.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster2", "Channel" & i, SubArr2.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster2", "Percent" & i, SubPerc2.Item(i))
        Next


        For i = 0 To SubArr3.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster3", "Channel" & i, SubArr3.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster3", "Percent" & i, SubPerc3.Item(i))
        Next

        For i = 0 To SubArr4.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster4", "Channel" & i, SubArr4.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster4", "Percent" & i, SubPerc4.Item(i))
        Next


        For i = 0 To SubArr5.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster5", "Channel" & i, SubArr5.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster5", "Percent" & i, SubPerc5.Item(i))
        Next

        For i = 0 To SubArr6.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster6", "Channel" & i, SubArr6.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster6", "Percent" & i, SubPerc6.Item(i))
        Next


        For i = 0 To SubArr7.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster7", "Channel" & i, SubArr7.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster7", "Percent" & i, SubPerc7.Item(i))
        Next


        For i = 0 To SubArr8.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster8", "Channel" & i, SubArr8.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster8", "Percent" & i, SubPerc8.Item(i))
        Next


        For i = 0 To SubArr9.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster9", "Channel" & i, SubArr9.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster9", "Percent" & i, SubPerc9.Item(i))
        Next

        For i = 0 To SubArr10.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster10", "Channel" & i, SubArr10.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster10", "Percent" & i, SubPerc10.Item(i))
        Next


        For i = 0 To SubArr11.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster11", "Channel" & i, SubArr11.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster11", "Percent" & i, SubPerc11.Item(i))
        Next

        For i = 0 To SubArr12.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster12", "Channel" & i, SubArr12.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster12", "Percent" & i, SubPerc12.Item(i))
        Next


        For i = 0 To SubArr13.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster13", "Channel" & i, SubArr13.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster13", "Percent" & i, SubPerc13.Item(i))
        Next


        For i = 0 To SubArr14.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster14", "Channel" & i, SubArr14.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster14", "Percent" & i, SubPerc14.Item(i))
        Next


        ' Submaster 15 is the last block. Adding a sixteenth submaster would need its own display
        ' block, INI write loop and a higher bound in the delete loop.
        For i = 0 To SubArr15.Count - 1
            INIWrite(App_Path() + "settings.ini", "Submaster15", "Channel" & i, SubArr15.Item(i))
            INIWrite(App_Path() + "settings.ini", "Submaster15", "Percent" & i, SubPerc15.Item(i))
        Next

        ' Runs only after all fifteen sections have been written, so UpdateSubmasters is called
        ' after the INI file is complete.
        Main.UpdateSubmasters()
        ' Clearing the channel box after the save leaves it empty for the next entry.
        txtChannel.Clear()
    End Sub

    Private Sub trkValue_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles trkValue.Scroll
        ' The slider value is shown as a whole-number percentage, so a value of 75 reads "75%".
        lblPercent.Text = trkValue.Value & "%"
    End Sub

    ''' <summary>
    ''' Gives the folder that holds the application, which is joined directly with "settings.ini" to
    ''' build the settings path.
    ''' </summary>
    Public Function App_Path() As String
        ' AppDomain.BaseDirectory normally ends with a path separator, which lets the file name be
        ' appended with no extra separator.
        App_Path = AppDomain.CurrentDomain.BaseDirectory()
    End Function
End Class
