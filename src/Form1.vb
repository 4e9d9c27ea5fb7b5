Imports Microsoft.Win32
Public Class Form1
    Dim regkey As Microsoft.Win32.RegistryKey
    Dim osversion As Version
    ''' <summary>
    ''' Runs once when the form loads, before any button handler. It rejects systems older than
    ''' Vista SP1. It then makes five independent passes over the values under HKLM GraphicsDrivers,
    ''' one per combo box. A failure in one pass resets only that box to index 0 and reports the
    ''' error, so the later passes still run.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The version is compared part by part with Vista SP1's 6.0.6001. If it can't be read,
            ' the Catch below only warns and loading carries on.
            osversion = New Version(My.Computer.Info.OSVersion)
            If osversion < New Version(6, 0, 6001) Then
                ' Application.Exit does not stop this handler by itself, so Exit Sub is what keeps
                ' the registry reads below from running on an unsupported system.
                MsgBox("Windows Vista SP1 is the minimum Requirement")
                Application.Exit()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Note: This application Required Windows Vista SP1 or Higher.")
        End Try
        Try
            ' OpenSubKey returns Nothing when the key is absent. That raises a
            ' NullReferenceException, which the Catch turns into index 0 plus a message. The key
            ' is opened read-only because this pass only reads.
            Dim names() As String = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
            ' Every non-matching name sets index 0, but Exit For stops at the first match. The box
            ' therefore ends at index 0 unless a matching name is found. With an empty names
            ' array, nothing is assigned here.
            For Each I In names
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    ' Index 1 is chosen only when a value whose name contains "tdrlevel" holds
                    ' exactly "0". A TdrLevel with any other value falls to the Else branch, and
                    ' the loop keeps scanning.
                    If I.ToLower.Contains("tdrlevel") And Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValue(I).ToString() = "0" Then
                        ComboBox1.SelectedIndex = 1
                        Exit For
                    Else
                        ComboBox1.SelectedIndex = 0
                    End If
                Else
                    ComboBox1.SelectedIndex = 0
                End If
            Next
        Catch ex As Exception
            ComboBox1.SelectedIndex = 0
            MsgBox(ex.Message)
        End Try
        Try
            Dim names() As String = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
            For Each I In names
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    ' "tdrddidelay" does not contain "tdrdelay", so this test picks up TdrDelay
                    ' and not TdrDdiDelay.
                    If I.ToLower.Contains("tdrdelay") Then
                        ' The stored number becomes an item index by subtracting 2, using implicit
                        ' string-to-number conversion. For example, a stored 5 selects Items(3). A
                        ' value below 2 or beyond the list makes Items throw, and the Catch resets
                        ' the box to 0.
                        ComboBox2.SelectedItem = ComboBox2.Items(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValue(I).ToString() - 2)
                        Exit For
                    Else
                        ComboBox2.SelectedIndex = 0
                    End If
                Else
                    ComboBox2.SelectedIndex = 0
                End If
            Next
        Catch ex As Exception
            ComboBox2.SelectedIndex = 0
            MsgBox(ex.Message)
        End Try
        Try
            Dim names() As String = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
            For Each I In names
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrddidelay") Then
                        ' Same mapping with an offset of 5. A stored 8 selects Items(3).
                        ComboBox3.SelectedItem = ComboBox3.Items(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValue(I).ToString() - 5)
                        Exit For
                    Else
                        ComboBox3.SelectedIndex = 0
                    End If
                Else
                    ComboBox3.SelectedIndex = 0
                End If
            Next
        Catch ex As Exception
            ComboBox3.SelectedIndex = 0
            MsgBox(ex.Message)
        End Try
        Try
            Dim names() As String = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
            For Each I In names
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrlimittime") Then
                        ' Offset 60: a stored 62 selects Items(2). A non-numeric value fails the
                        ' conversion and lands in the Catch.
                        ComboBox4.SelectedItem = ComboBox4.Items(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValue(I).ToString() - 60)
                        Exit For
                    Else
                        ComboBox4.SelectedIndex = 0
                    End If
                Else
                    ComboBox4.SelectedIndex = 0
                End If
            Next
        Catch ex As Exception
            ComboBox4.SelectedIndex = 0
            MsgBox(ex.Message)
        End Try
        Try
            Dim names() As String = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
            For Each I In names
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrlimitcount") Then
                        ' Offset 5 again, for the count. A stored 7 selects Items(2).
                        ComboBox5.SelectedItem = ComboBox5.Items(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValue(I).ToString - 5)
                        Exit For
                    Else
                        ComboBox5.SelectedIndex = 0
                    End If
                Else
                    ComboBox5.SelectedIndex = 0
                End If
            Next
        Catch ex As Exception
            ComboBox5.SelectedIndex = 0
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the five settings in a fixed order: level, delay, DDI delay, limit time, limit count.
    ''' Any failure shows the message and leaves at once. Settings already written earlier in the
    ''' sequence stay changed, and the restart prompt at the end is skipped.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' "Enabled" is stored by removing TdrLevel. Any other choice writes TdrLevel as the DWord
        ' 0, which is the exact case Load maps back to index 1.
        If ComboBox1.Text = "Enabled" Then
            ' The key is enumerated read-only, then reopened with write access only for the
            ' delete. A missing TdrLevel means the loop finds nothing and no delete is attempted.
            For Each I In Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrlevel") Then
                        Try

                            ' Registry value names are case-insensitive, so the fixed name
                            ' "TdrLevel" removes the value that the lowercase match found.
                            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).DeleteValue("TdrLevel")
                        Catch ex As Exception
                            MsgBox(ex.Message & "You need administrator provilege")
                            Exit Sub
                        End Try
                    End If
                End If
            Next
        Else
            Try
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).SetValue("TdrLevel", "0", Microsoft.Win32.RegistryValueKind.DWord)
            Catch ex As Exception
                MsgBox(ex.Message & "You need administrator provilege")
                Exit Sub
            End Try
        End If

        ' Picking "2" removes TdrDelay instead of writing 2. The same rule holds below: "5" for
        ' DDI delay, "60" for limit time and "5" for limit count remove their values. Load's
        ' offsets map each of these picks to index 0.
        If ComboBox2.Text = "2" Then
            For Each I In Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrdelay") Then
                        Try
                            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).DeleteValue("TdrDelay")
                        Catch ex As Exception
                            MsgBox(ex.Message & "You need administrator provilege")
                            Exit Sub
                        End Try
                    End If
                End If
            Next
        Else
            Try
                ' The combo text is passed as the data and stored with DWord kind. A choice of
                ' "10" is written as the number 10, which Load later maps to Items(8).
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).SetValue("TdrDelay", ComboBox2.Text, Microsoft.Win32.RegistryValueKind.DWord)
            Catch ex As Exception
                MsgBox(ex.Message & "You need administrator provilege")
                Exit Sub
            End Try
        End If

        If ComboBox3.Text = "5" Then
            For Each I In Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrddidelay") Then
                        Try
                            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).DeleteValue("TdrDdiDelay")
                        Catch ex As Exception
                            MsgBox(ex.Message & "You need administrator provilege")
                            Exit Sub
                        End Try
                    End If
                End If
            Next
        Else
            Try
                ' Same write rule, so a DDI delay choice of "8" becomes the DWord 8.
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).SetValue("TdrDdiDelay", ComboBox3.Text, Microsoft.Win32.RegistryValueKind.DWord)
            Catch ex As Exception
                MsgBox(ex.Message & "You need administrator provilege")
                Exit Sub
            End Try
        End If
        If ComboBox4.Text = "60" Then
            For Each I In Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrlimittime") Then
                        Try
                            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).DeleteValue("TdrLimitTime")
                        Catch ex As Exception
                            MsgBox(ex.Message & "You need administrator provilege")
                            Exit Sub
                        End Try
                    End If
                End If
            Next
        Else
            Try
                ' Same write rule, so a limit time choice of "120" becomes the DWord 120.
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).SetValue("TdrLimitTime", ComboBox4.Text, Microsoft.Win32.RegistryValueKind.DWord)
            Catch ex As Exception
                MsgBox(ex.Message & "You need administrator provilege")
                Exit Sub
            End Try
        End If
        If ComboBox5.Text = "5" Then
            For Each I In Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers").GetValueNames
                If Not String.IsNullOrEmpty(Trim(I)) Then
                    If I.ToLower.Contains("tdrlimitcount") Then
                        Try
                            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).DeleteValue("TdrLimitCount")
                        Catch ex As Exception
                            MsgBox(ex.Message & "You need administrator provilege")
                            Exit Sub
                        End Try
                    End If
                End If
            Next
        Else
            Try
                ' Same write rule, so a limit count choice of "7" becomes the DWord 7.
                Microsoft.Win32.Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\GraphicsDrivers", True).SetValue("TdrLimitCount", ComboBox5.Text, Microsoft.Win32.RegistryValueKind.DWord)
            Catch ex As Exception
                MsgBox(ex.Message & "You need administrator provilege")
                Exit Sub
            End Try
        End If
        ' Reached only when all five steps completed without an exception.
        MsgBox("You must restart the computer for the changes to take effect")
    End Sub

    ''' <summary>
    ''' Moves every box to index 0 and then runs the save handler. Index 0 is the same choice Load
    ''' falls back to when a value is missing or unreadable.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        ComboBox3.SelectedIndex = 0
        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 0
        ' PerformClick goes through Button1_Click unchanged, so the same failure rule applies. The
        ' first write that fails stops the reset part-way.
        Button1.PerformClick()
    End Sub
End Class
