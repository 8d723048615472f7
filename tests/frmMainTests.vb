<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs against Mono's registry: MONO_REGISTRY_PATH must name a throw-away folder.
Public Class frmMainTests
    Private ReadOnly form As New frmMain()
    Private ReadOnly programFolder As String = IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a fresh form and first
    ''' deletes the keys any test writes; the False argument lets a key that is already absent pass
    ''' without an exception.
    ''' </summary>
    Public Sub New()
        For Each name As String In {".mp3", ".wav", ".wma", ".xyz", "ObdaTraPlayer"}
            Registry.ClassesRoot.DeleteSubKeyTree(name, False)
        Next
    End Sub

    Private Sub Tie(extension As String, progId As String)
        ' An extension key's default value, the one with the empty name, holds the ProgId it is
        ' tied to.
        Registry.ClassesRoot.CreateSubKey(extension).SetValue("", progId)
    End Sub

    Private Function Read(key As String) As Object
        Dim opened As RegistryKey = Registry.ClassesRoot.OpenSubKey(key)
        ' Returns Nothing for a missing key, so assertions can read keys that were never written
        ' without throwing.
        Return If(opened Is Nothing, Nothing, opened.GetValue(""))
    End Function

    Private ReadOnly Property List As CheckedListBox
        Get
            Return CType(form.Controls("lstFileFilter"), CheckedListBox)
        End Get
    End Property

    Private Sub Tick(extension As String, ticked As Boolean)
        ' IndexOf returns -1 for an extension not in the list, and SetItemChecked then throws, so
        ' tests tick only listed extensions.
        List.SetItemChecked(List.Items.IndexOf(extension), ticked)
    End Sub

    Private Sub Click(button As String)
        CType(form.Controls(button), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub StartTicksTheExtensionsTiedToThePlayer()
        Tie(".mp3", "obdatraplayer")
        Tie(".wav", "OtherPlayer")
        Tie(".xyz", "ObdaTraPlayer")
        form.Show()
        ' Only .mp3 ends up ticked: its ProgId differs from the player's only in case, .wav names
        ' another ProgId, and .xyz, though tied to the player, is not among the checked items.
        Assert.Equal({".mp3"}, List.CheckedItems.Cast(Of String)())
        Assert.Equal(programFolder & "\音频播放器.exe", form.Controls("txtFileAddress").Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub ApplyTiesTheTickedExtensionsAndWritesTheProgId()
        Tie(".wma", "ObdaTraPlayer")
        form.Show()
        Tick(".mp3", True)
        Tick(".wav", True)
        ' Unticking .wma still leaves it tied after Apply, as the loop below asserts for all three
        ' extensions.
        Tick(".wma", False)
        form.Controls("txtFileAddress").Text = "/opt/播放器/音频播放器.exe"
        Click("cmdApply")
        For Each extension As String In {".mp3", ".wav", ".wma"}
            Assert.Equal("ObdaTraPlayer", Read(extension))
        Next
        ' The icon path is the address's folder joined with a backslash, even though the address
        ' itself uses forward slashes.
        Assert.Equal("/opt/播放器\FileIcon.ico", Read("ObdaTraPlayer\DefaultIcon"))
        Assert.Equal("打开(&O)", Read("ObdaTraPlayer\Shell\Open"))
        Assert.Equal("""/opt/播放器/音频播放器.exe"" ""%1""", Read("ObdaTraPlayer\Shell\Open\Command"))
        ' Apply keeps the form open, unlike OK in the next test.
        Assert.False(form.IsDisposed)
        form.Close()
    End Sub

    <Fact>
    Public Sub OkAppliesAndCloses()
        form.Show()
        Tick(".mp3", True)
        Click("cmdOK")
        Assert.Equal("ObdaTraPlayer", Read(".mp3"))
        Assert.Equal("""" & programFolder & "\音频播放器.exe"" ""%1""", Read("ObdaTraPlayer\Shell\Open\Command"))
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelClosesAndWritesNothing()
        form.Show()
        Tick(".mp3", True)
        Click("cmdCancel")
        Assert.True(form.IsDisposed)
        Assert.Null(Registry.ClassesRoot.OpenSubKey(".mp3"))
        ' Cancel writes neither the extension key nor the ProgId key.
        Assert.Null(Registry.ClassesRoot.OpenSubKey("ObdaTraPlayer"))
    End Sub

    ' Answers the modal file dialog that cmdFind opens, from a timer started before the click.
    Private Sub Find(answer As Action(Of Form))
        ' The click blocks until the modal dialog closes, so the answer comes from a timer that
        ' the dialog's message loop fires; the first open form other than the main form is taken
        ' to be the dialog.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   answer(Application.OpenForms.Cast(Of Form)().First(Function(f) f IsNot form))
                               End Sub
        timer.Start()
        Click("cmdFind")
    End Sub

    <Fact>
    Public Sub FindPutsTheChosenPlayerInTheBoxAndCancelLeavesIt()
        Dim player As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName(), "音频播放器.exe")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(player))
        IO.File.WriteAllText(player, "")
        form.Show()
        Find(Sub(dialog)
                 ' The file name is typed into the dialog's editable combo box.
                 dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = player
                 dialog.AcceptButton.PerformClick()
             End Sub)
        Assert.Equal(player, form.Controls("txtFileAddress").Text)
        Find(Sub(dialog) dialog.CancelButton.PerformClick())
        ' Cancelling the dialog keeps the previously chosen path.
        Assert.Equal(player, form.Controls("txtFileAddress").Text)
        form.Close()
    End Sub
End Class
