''' <summary>
''' Runs Form1 over a scratch copy of stubs/registry (copied beside the tests at build time),
''' which Mono's registry reads through MONO_REGISTRY_PATH.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Const KeyName = "System\CurrentControlSet\Control\GraphicsDrivers"
    Const Restart = "You must restart the computer for the changes to take effect"
    Shared ReadOnly Boxes() As String = {"ComboBox1", "ComboBox2", "ComboBox3", "ComboBox4", "ComboBox5"}
    Private form As WindowsApplication1.Form1

    Shared Sub New()
        ' A shared constructor runs before any test touches Registry, so every key these tests
        ' open comes from the scratch copy beside the test binaries.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registry"))
    End Sub

    ''' <summary>Leaves the given values as the only Tdr* values of the key.</summary>
    Private Shared Sub Store(ParamArray values() As Object)
        Using key = Registry.LocalMachine.OpenSubKey(KeyName, True)
            For Each name In key.GetValueNames()
                ' The prefix match ignores case, so values that an earlier test stored in other
                ' casings (such as TDRDELAY) are removed too, while non-Tdr values such as
                ' DxgKrnlVersion stay.
                If name.ToLower.StartsWith("tdr") Then key.DeleteValue(name)
            Next
            ' The arguments are read as name/value pairs, and each value is written as a DWord; an
            ' odd count fails on values(i + 1).
            For i = 0 To values.Length - 1 Step 2
                key.SetValue(values(i), values(i + 1), RegistryValueKind.DWord)
            Next
        End Using
    End Sub

    Private Shared Function Stored(name As String) As Object
        Using key = Registry.LocalMachine.OpenSubKey(KeyName)
            ' A missing value comes back as Nothing, which is what the removal asserts check with
            ' Assert.Null.
            Return key.GetValue(name)
        End Using
    End Function

    ''' <summary>Runs the action and returns the text of each message box it shows, closing each.</summary>
    Private Shared Function Messages(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' The timer ticks on the UI thread while a modal message box runs its own loop; each tick
        ' reads the first modal form's non-public msgbox_text field and closes that form, so
        ' several boxes are collected one per tick.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms
                        If f.Modal Then
                            texts.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                            f.Close()
                            Exit For
                        End If
                    Next
                End Sub
            timer.Start()
            ' The timer is disposed once the action returns, so only boxes shown during the action
            ' are collected.
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Shows a new Form1 as the program does, which loads the boxes, and returns its messages.</summary>
    Private Function Show() As List(Of String)
        ' The previous form is disposed so that a test calling Show twice never leaves two forms
        ' open.
        If form IsNot Nothing Then form.Dispose()
        form = New WindowsApplication1.Form1()
        Return Messages(AddressOf form.Show)
    End Function

    Private Function Box(name As String) As ComboBox
        Return form.Controls(name)
    End Function

    Private Function Shown() As String()
        Return Array.ConvertAll(Boxes, Function(name) Box(name).Text)
    End Function

    Private Function Press(button As String) As List(Of String)
        Return Messages(AddressOf CType(form.Controls(button), Button).PerformClick)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
    End Sub

    <Fact>
    Public Sub Load_ShowsStoredValues()
        Store("TdrLevel", 0, "TdrDelay", 10, "TdrDdiDelay", 7, "TdrLimitTime", 90, "TdrLimitCount", 8)
        Assert.Empty(Show())
        Assert.Equal({"Disabled", "10", "7", "90", "8"}, Shown())
    End Sub

    <Fact>
    Public Sub Apply_WritesChoicesAndRemovesDefaults()
        ' TdrDelay is set to 2 and TdrDdiDelay stays at 5, which both match the defaults, so Apply
        ' must leave neither value stored. TdrLimitCount keeps its loaded 8 and is written back.
        Store("TdrDelay", 10, "TdrLimitCount", 8)
        Show()
        Box("ComboBox1").SelectedItem = "Disabled"
        Box("ComboBox2").SelectedItem = "2"
        Box("ComboBox4").SelectedItem = "90"
        Assert.Equal({Restart}, Press("Button1"))
        Assert.Equal(0, Stored("TdrLevel"))
        Assert.Null(Stored("TdrDelay"))
        Assert.Null(Stored("TdrDdiDelay"))
        Assert.Equal(90, Stored("TdrLimitTime"))
        Assert.Equal(8, Stored("TdrLimitCount"))
    End Sub

    <Fact>
    Public Sub Default_RemovesEveryTdrValueAndKeepsTheOthers()
        Store("TdrLevel", 0, "TdrDelay", 10, "TdrDdiDelay", 7, "TdrLimitTime", 90, "TdrLimitCount", 8)
        Show()
        Assert.Equal({Restart}, Press("Button2"))
        ' The boxes return to their defaults, and the key keeps only its non-Tdr value.
        Assert.Equal({"Enabled", "2", "5", "60", "5"}, Shown())
        Using key = Registry.LocalMachine.OpenSubKey(KeyName)
            Assert.Equal({"DxgKrnlVersion"}, key.GetValueNames())
        End Using
    End Sub

    <Fact>
    Public Sub Load_ValueOutsideTheListWarnsAndShowsTheDefault()
        ' A stored TdrDelay of 100 is not in the list, so it causes exactly one warning and its
        ' box falls back to 2. The in-list values 7 and 90 still load.
        Store("TdrDelay", 100, "TdrDdiDelay", 7, "TdrLimitTime", 90)
        Assert.NotEmpty(Assert.Single(Show()))
        Assert.Equal({"Enabled", "2", "7", "90", "5"}, Shown())
    End Sub

    <Fact>
    Public Sub Load_MatchesNamesWithoutCaseAndKeepsTheDelaysApart()
        ' A tdrlevel of 3 shows as Enabled. TDRDELAY fills only the delay box, so the DDI delay
        ' box stays at 5. The next Store clears it, so the delay box falls back to 2.
        Store("TDRDELAY", 7, "tdrlevel", 3)
        Assert.Empty(Show())
        Assert.Equal({"Enabled", "7", "5", "60", "5"}, Shown())
        Store("TdrDdiDelay", 9)
        Assert.Empty(Show())
        Assert.Equal({"Enabled", "2", "9", "60", "5"}, Shown())
    End Sub
End Class
