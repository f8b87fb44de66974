' Tests of what the program does for its user, each through the form that Sub Main opens.
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for every test and disposes it afterwards, so each test's window
    ''' is closed and its thread joined before the next test starts; the tests share Gui's module
    ''' state and current directory, so they run one at a time.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

    ''' <summary>
    ''' The order here fixes the order of Settings and Cfg; prefixing "txt" gives each text box's
    ''' name, e.g. "DecLoc" becomes "txtDecLoc".
    ''' </summary>
    Private Shared ReadOnly Keys As String() = {"DecLoc", "DecSet", "DecExt", "EncLoc", "EncSet", "EncExt"}

    Private Shared Function Values(ByVal form As Form) As String()
        Return Array.ConvertAll(Keys, Function(k) Field(form, "txt" & k).Text)
    End Function

    ''' <summary>
    ''' Writes the fields on the form's own thread; values(i) goes into the field for Keys(i), so at
    ''' least six values are needed.
    ''' </summary>
    Private Shared Sub SetValues(ByVal form As Form, ByVal ParamArray values As String())
        form.Invoke(New Action(Sub()
                                   For i As Integer = 0 To Keys.Length - 1
                                       Field(form, "txt" & Keys(i)).Text = values(i)
                                   Next
                               End Sub))
    End Sub

    Private Shared ReadOnly Settings As String() = {"/d/flac", "-d -c", ".flac", "/e/lame", "-V2 -", ".mp3"}
    Private Shared ReadOnly Cfg As String() = {"decoder_location = /d/flac", "decoder_settings = -d -c", "decoder_extension = .flac", "encoder_location = /e/lame", "encoder_settings = -V2 -", "encoder_extension = .mp3"}

    ''' <summary>
    ''' The folder is new and empty, so there is no Musepaxx.exe or Musepaxx.cfg to pick up and
    ''' every field starts blank.
    ''' </summary>
    <Fact> Sub StartOpensTheMainWindowWithItsIcon()
        Dim form As Form = Start(NewFolder())
        Assert.Equal(" Musepaxx GUI 0.1", form.Text)
        Assert.Equal(16, form.Icon.Width)
        Assert.Equal("", Field(form, "txtMusepaxx").Text)
        Assert.Equal({"", "", "", "", "", ""}, Values(form))
    End Sub

    <Fact> Sub StartPicksUpMusepaxxAndItsSettings()
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "Musepaxx.exe"), "")
        File.WriteAllLines(Path.Combine(folder, "Musepaxx.cfg"), Cfg)
        Dim form As Form = Start(folder)
        ' Start makes the folder current, and the expected path joins it with a backslash.
        Assert.Equal(folder & "\Musepaxx.exe", Field(form, "txtMusepaxx").Text)
        Assert.Equal(Settings, Values(form))
    End Sub

    ''' <summary>
    ''' In each pass, Open fills the field with the chosen file; Cancel must then leave that path in
    ''' place.
    ''' </summary>
    <Fact> Sub ProgramButtonsPutTheChosenPathIntoTheirField()
        Dim folder As String = NewFolder()
        Dim form As Form = Start(folder)
        For Each name As String In {"Musepaxx", "Dec", "Enc"}
            Dim chosen As String = Path.Combine(folder, name & ".exe")
            Dim pathField As Control = Field(form, If(name = "Musepaxx", "txtMusepaxx", "txt" & name & "Loc"))
            File.WriteAllText(chosen, "")
            Click(form, "btn" & name, chosen, "Open")
            Assert.Equal(chosen, pathField.Text)
            Click(form, "btn" & name, Nothing, "Cancel")
            Assert.Equal(chosen, pathField.Text)
        Next
    End Sub

    <Fact> Sub SaveSettingsWritesTheSixLines()
        Dim folder As String = NewFolder()
        Dim form As Form = Start(folder)
        SetValues(form, Settings)
        Click(form, "btnSaveSettings", Path.Combine(folder, "mine.cfg"), "Save")
        Assert.Equal(Cfg, File.ReadAllLines(Path.Combine(folder, "mine.cfg")))
    End Sub

    <Fact> Sub LoadSettingsFillsTheSixFields()
        Dim folder As String = NewFolder()
        File.WriteAllLines(Path.Combine(folder, "mine.cfg"), Cfg)
        Dim form As Form = Start(folder)
        ' Cancelling first shows that the dialog alone changes nothing; only Open loads the file.
        Click(form, "btnLoadSettings", Path.Combine(folder, "mine.cfg"), "Cancel")
        Assert.Equal({"", "", "", "", "", ""}, Values(form))
        Click(form, "btnLoadSettings", Path.Combine(folder, "mine.cfg"), "Open")
        Assert.Equal(Settings, Values(form))
    End Sub

    ''' <summary>
    ''' ".APE" and ".mp3" are both turned away, so the comparison with ".ape" is case-sensitive; the
    ''' queue keeps drop order. The encoder extension plays no part here.
    ''' </summary>
    <Fact> Sub DropQueuesOnlyFilesWithTheDecoderExtension()
        Dim form As Form = Start(NewFolder())
        SetValues(form, "", "", ".ape", "", "", ".mpc")
        Drop(form, "/m/one.ape", "/m/two.APE", "/m/three.mp3", "/m/four.ape")
        Assert.Equal({"/m/one.ape", "/m/four.ape"}, CType(Field(form, "lbFiles"), ListBox).Items.Cast(Of String)())
    End Sub

    <Fact> Sub OutputFolderTickEnablesTheFieldAndAsksForAFolder()
        Dim form As Form = Start(NewFolder())
        Dim tick As CheckBox = Field(form, "chDir")
        Dim folderField As Control = Field(form, "txtDir")
        ' "Personal" picks the tree node of that name under the dialog's first root, which should
        ' yield the Personal special folder's path.
        Answer(form, Sub() tick.Checked = True, "Personal", "OK")
        Assert.True(folderField.Enabled)
        Dim chosen As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Assert.Equal(chosen, folderField.Text)
        form.Invoke(New Action(Sub() tick.Checked = False))
        Assert.False(folderField.Enabled)
        ' A cancelled folder dialog still enables the field but keeps the folder chosen before.
        Answer(form, Sub() tick.Checked = True, Nothing, "Cancel")
        Assert.True(folderField.Enabled)
        Assert.Equal(chosen, folderField.Text)
    End Sub

    ' Starts the program beside the Musepaxx stand-in, with rev as decoder and cp as encoder.
    Private Shared Function StartTranscoding(ByVal folder As String) As Form
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Musepaxx.exe"), Path.Combine(folder, "Musepaxx.exe"))
        Dim form As Form = Start(folder)
        SetValues(form, "/usr/bin/rev", "", ".flac", "/usr/bin/cp", "/dev/stdin", ".mpc")
        Return form
    End Function

    Private Shared Sub Transcode(ByVal form As Form)
        ' Invoke returns only once the click handler ends, so the emptied list and the Normal
        ' window state are checked after the whole job.
        form.Invoke(New Action(AddressOf CType(Field(form, "btnTrans"), Button).PerformClick))
        Assert.Empty(CType(Field(form, "lbFiles"), ListBox).Items)
        Assert.Equal(FormWindowState.Normal, form.WindowState)
    End Sub

    <Fact> Sub TranscodeRunsMusepaxxOnEachFileBesideIt()
        Dim folder As String = NewFolder()
        Dim form As Form = StartTranscoding(folder)
        File.WriteAllText(Path.Combine(folder, "one.flac"), "abc" & vbLf)
        File.WriteAllText(Path.Combine(folder, "two songs.flac"), "xyz" & vbLf)
        Drop(form, Path.Combine(folder, "one.flac"), Path.Combine(folder, "two songs.flac"))
        Transcode(form)
        Assert.Equal("cba" & vbLf, File.ReadAllText(Path.Combine(folder, "one.mpc")))
        Assert.Equal("zyx" & vbLf, File.ReadAllText(Path.Combine(folder, "two songs.mpc")))
        ' The fields must be written to Musepaxx.cfg before it runs; the empty decoder settings
        ' give a line ending in " = ".
        Assert.Equal({"decoder_location = /usr/bin/rev", "decoder_settings = ", "decoder_extension = .flac", "encoder_location = /usr/bin/cp", "encoder_settings = /dev/stdin", "encoder_extension = .mpc"}, File.ReadAllLines(Path.Combine(folder, "Musepaxx.cfg")))
    End Sub

    <Fact> Sub TranscodeWritesIntoTheOutputFolder()
        Dim folder As String = NewFolder()
        Dim output As String = NewFolder()
        Dim form As Form = StartTranscoding(folder)
        File.WriteAllText(Path.Combine(folder, "one.flac"), "abc" & vbLf)
        ' The folder dialog is cancelled, and the output folder is typed into the enabled field
        ' instead.
        Answer(form, Sub() CType(Field(form, "chDir"), CheckBox).Checked = True, Nothing, "Cancel")
        form.Invoke(New Action(Sub() Field(form, "txtDir").Text = output))
        Drop(form, Path.Combine(folder, "one.flac"))
        Transcode(form)
        Assert.Equal("cba" & vbLf, File.ReadAllText(Path.Combine(output, "one.mpc")))
        Assert.False(File.Exists(Path.Combine(folder, "one.mpc")))
    End Sub

End Class
