''' <summary>
''' The program's jobs, in the order a user takes them, through frmMy and the StartUp module as
''' Main joins them, with the stand-in receiver's log read back.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, but Start returns at once after the first call,
    ''' so Main runs only once for the whole class.
    ''' </summary>
    Public Sub New()
        Start()
    End Sub

    ''' <summary>
    ''' Runs FindTheHid on the window's thread against whatever list Plug last set, and draws the
    ''' found or fail message to match.
    ''' </summary>
    Private Shared Sub Detect()
        OnUi(Sub()
                 If FindTheHid() Then DrawFoundMessage() Else DrawFailMessage()
             End Sub)
    End Sub

    Private Shared Function Status() As String
        Return OnUi(Function() frmMy.RichTextBox2.Text)
    End Function

    Private Shared Function Profiles() As String()
        Return OnUi(Function() frmMy.ComboBox5.Items.Cast(Of String).ToArray())
    End Function

    Private Shared Sub Choose(ByVal profile As String)
        OnUi(Sub() frmMy.ComboBox5.SelectedItem = profile)
    End Sub

    ''' <summary>Selects the remotes, clicks the Jade and chooses one of its profiles.</summary>
    Private Shared Sub ChooseForJade(ByVal profile As String)
        OnUi(Sub() frmMy.Button2.PerformClick())
        OnUi(Sub() ClickOn(frmMy.PictureBox2))
        Choose(profile)
    End Sub

    ''' <summary>
    ''' Gathers the four button codes in order, so that one Assert.Equal checks a whole profile.
    ''' </summary>
    Private Shared Function Codes() As Integer()
        Return {ButtonCode1, ButtonCode2, ButtonCode3, ButtonCode4}
    End Function

    ''' <summary>
    ''' Assert.Equal compares arrays element by element, so these lists also fix the order of the
    ''' combo box items.
    ''' </summary>
    ReadOnly JadeProfiles As String() = {"Presentation PC-PPT", "Presentation MAC-Keynote", "Presentation MAC-PPT", "MediaCenter", "Custom"}
    ReadOnly VP4450Profiles As String() = {"Presentation PC-US", "Presentation PC-EURO", "Presentation MAC-Keynote", "Presentation MAC-PPT", "Custom"}

    <Fact>
    Public Sub StartShowsWhichReceiverIsAttached()
        ' As Main left it: the Jade, listed after another HID.
        Assert.StartsWith("Dongle detected", Status())
        Assert.Equal(Jade, CurrentJadeDetected)
        Assert.True(OnUi(Function() frmMy.Button7.Enabled))

        ' Each row gives the Plug list, the expected CurrentJadeDetected, the status prefix and
        ' whether Button7 is enabled. The value is reset before each Detect, so a value left over
        ' from the previous row cannot pass the check.
        For Each Attached In {("1247:847", Bjade, "Dongle detected", True),
                              ("1247:99", 0, "Unknown Device detected", True),
                              ("", 0, "Device not detected", False)}
            Plug(Attached.Item1)
            CurrentJadeDetected = 0
            Detect()
            Assert.Equal(Attached.Item2, CurrentJadeDetected)
            Assert.StartsWith(Attached.Item3, Status())
            Assert.Equal(Attached.Item4, OnUi(Function() frmMy.Button7.Enabled))
        Next

        ' The Jade comes second in this list, so the search must go past a HID that does not
        ' match.
        Plug(JadeAndAnother)
        Detect()
        Assert.Equal(Jade, CurrentJadeDetected)
    End Sub

    <Fact>
    Public Sub SecondStartEndsItself()
        ' The only copy goes on with the form's own handling of its new handle.
        Dim Created As Boolean
        OnUi(Sub()
                 Using Another As New Form1
                     AddHandler Another.HandleCreated, Sub() Created = True
                     Dim Handle As IntPtr = Another.Handle
                 End Using
             End Sub)
        Assert.True(Created)

        ' Both processes share one environment, so they see the same device list and write to the
        ' same log.
        Dim FirstLog As String = Path.GetFullPath("first.log")
        Dim Info As New ProcessStartInfo(Path.GetFullPath("SeldaNex"), "SeldaNex.exe") With {.UseShellExecute = False}
        Info.EnvironmentVariables("SELDANEX_HID_LOG") = FirstLog
        Info.EnvironmentVariables("SELDANEX_HID_DEVICES") = "1247:52"
        File.WriteAllText(FirstLog, "")

        Using First As Process = Process.Start(Info)
            Try
                ' Waiting until the log shows "register" ensures the first copy is fully up before
                ' the second one starts.
                WaitFor(Function() File.ReadAllText(FirstLog).Contains("register"), 60000)
                Using Second As Process = Process.Start(Info)
                    Assert.True(Second.WaitForExit(60000))
                End Using
                Assert.False(First.HasExited)
            Finally
                ' Runs in Finally, so a failed assertion does not leave the first copy running.
                First.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SelectTheRemoteShowsBothRemotesAndAllProfiles()
        OnUi(Sub() ClickOn(frmMy.PictureBox3))
        Assert.False(OnUi(Function() frmMy.PictureBox3.Visible))

        OnUi(Sub() frmMy.Button2.PerformClick())
        ' The two remotes' lists share three names, so their union is 5 + 5 - 3 = 7 profiles.
        Assert.Equal(7, Profiles().Length)
        Assert.True(OnUi(Function() frmMy.PictureBox3.Visible))
        Assert.NotNull(OnUi(Function() frmMy.PictureBox3.Image))
    End Sub

    <Fact>
    Public Sub ClickingARemoteListsItsProfiles()
        OnUi(Sub() frmMy.Button2.PerformClick())

        ' Each click on PictureBox2 switches between the Jade list and the VP4450 list. A click on
        ' PictureBox3 after that leaves the VP4450 list in place.
        OnUi(Sub() ClickOn(frmMy.PictureBox2))
        Assert.Equal(JadeProfiles, Profiles())
        OnUi(Sub() ClickOn(frmMy.PictureBox2))
        Assert.Equal(VP4450Profiles, Profiles())
        OnUi(Sub() ClickOn(frmMy.PictureBox2))
        OnUi(Sub() ClickOn(frmMy.PictureBox3))
        Assert.Equal(VP4450Profiles, Profiles())
    End Sub

    <Fact>
    Public Sub ChoosingAProfileSetsTheButtonCodes()
        ChooseForJade("Presentation PC-PPT")
        Assert.Equal({79, 80, 62, 5}, Codes())

        Choose("MediaCenter")
        Assert.Equal({118, 119, 233, 234}, Codes())
        ' This is the same function code that a media key sets in CustomisingAButton.
        Assert.Equal({&H80, &H80, &H80, &H80}, {ButtonFunctionCode1, ButtonFunctionCode2, ButtonFunctionCode3, ButtonFunctionCode4})

        Choose("Custom")
        For Each Box In OnUi(Function() {frmMy.comboBox1, frmMy.ComboBox2, frmMy.ComboBox3, frmMy.ComboBox4})
            Assert.Equal("Custom ===>", OnUi(Function() Box.SelectedItem))
            Assert.False(OnUi(Function() Box.Enabled))
        Next
    End Sub

    <Fact>
    Public Sub EachProfileOfTheSevenProfileListReachesItsOwnRow()
        OnUi(Sub() frmMy.Button2.PerformClick())

        Choose("Presentation PC-US")
        ' The expected codes differ from those of the Jade's entry at the same position, so the
        ' choice is made by name within the seven-item list.
        Assert.Equal({80, 79, 0, 5}, Codes())

        Choose("Presentation MAC-Keynote")
        Assert.Equal({80, 79, 19, 5}, Codes())
    End Sub

    <Fact>
    Public Sub CustomisingAButton()
        ChooseForJade("Presentation PC-PPT")

        ' Choosing this item shows the modifier box and the key box for button 1.
        OnUi(Sub() frmMy.comboBox1.SelectedItem = "Custom ===>")
        Assert.True(OnUi(Function() frmMy.ComboBox6.Visible AndAlso frmMy.ComboBox10.Visible))

        OnUi(Sub()
                 frmMy.ComboBox6.SelectedItem = "Ctl+Alt"
                 frmMy.ComboBox10.SelectedItem = "F5"
             End Sub)
        Assert.Equal(5, ButtonFunctionCode1)
        Assert.Equal(62, ButtonCode1)

        ' A media key takes no modifier.
        OnUi(Sub() frmMy.ComboBox10.SelectedItem = "Mute")
        Assert.False(OnUi(Function() frmMy.ComboBox6.Enabled))
        Assert.Equal(&H80, ButtonFunctionCode1)
    End Sub

    <Fact>
    Public Sub ProgramWritesTheCodesToTheReceiver()
        ChooseForJade("Presentation PC-PPT")
        File.WriteAllText(LogFile, "")

        OnUi(Sub() frmMy.Button7.PerformClick())

        ' The middle report carries 4F 50 3E 05, which is 79, 80, 62 and 5 in hex: the PC-PPT
        ' codes chosen above. Every report begins with report ID 02.
        Assert.Equal({"feature 02 00 00 00 00 00 00 00",
                      "feature 02 0B 00 00 4F 50 3E 05",
                      "feature 02 0B 00 01 00 00 00 00"}, LogLines())
        Assert.StartsWith("Button codes loaded.", Status())
    End Sub

    <Fact>
    Public Sub UnplugAndPlugTheReceiver()
        Dim JadePath As String = MyDevicePathName

        ' Another device's removal changes nothing.
        DeviceChange(DeviceManagement.DBT_DEVICEREMOVECOMPLETE, JadePath.Replace("pid_0034", "pid_0035"))
        Assert.True(MyDeviceDetected)

        ' Plugged back in: the receiver's own arrival, or any other change that starts a search.
        For Each Arrival In {(DeviceManagement.DBT_DEVICEARRIVAL, JadePath), (7, "")}
            ' Unplugging first makes the search that follows the removal find nothing.
            Plug("")
            ' The path is upper-cased, yet it still matches, because DeviceNameMatch ignores case.
            DeviceChange(DeviceManagement.DBT_DEVICEREMOVECOMPLETE, JadePath.ToUpperInvariant())
            Assert.StartsWith("Device not detected", Status())
            Assert.False(OnUi(Function() frmMy.Button7.Enabled))

            Plug(JadeAndAnother)
            DeviceChange(Arrival.Item1, Arrival.Item2)
            Assert.StartsWith("Dongle detected", Status())
            Assert.True(OnUi(Function() frmMy.Button7.Enabled))
        Next
    End Sub

    <Fact>
    Public Sub PollingShowsTheReceiversReports()
        File.WriteAllText(LogFile, "")
        Dim FilledOffTheWindowsThread As Boolean
        ' Records whether any text change ran while InvokeRequired was true, that is, off the
        ' window's thread.
        Dim Note As EventHandler = Sub(box, e) FilledOffTheWindowsThread = FilledOffTheWindowsThread Or frmMy.InvokeRequired
        AddHandler frmMy.TextBox1.TextChanged, Note
        AddHandler frmMy.TextBox16.TextChanged, Note

        OnUi(Sub() frmMy.CheckBox1.Checked = True)
        WaitFor(Function() LogLines().Contains("feature 02 0C 00 01 80 80 80 80"))
        ' One tick's four reads now wait for the receiver; no further tick starts.
        OnUi(Sub() frmMy.CheckBox1.Checked = False)
        ' File.Replace swaps each report in whole, so it is never read half written. The loop
        ' moves on only once the file is empty again.
        For Each Report In {"00 81 A1 A2 A3 A4", "00 82 B1 B2 B3 B4", "00 84 C1 C2 C3 C4", "00 83 D1 D2 D3 D4"}
            File.WriteAllText(InputFile & ".new", Report)
            File.Replace(InputFile & ".new", InputFile, Nothing)
            WaitFor(Function() File.ReadAllText(InputFile) = "")
            Thread.Sleep(20)
        Next
        WaitFor(Function() OnUi(Function() frmMy.TextBox16.Text) <> "")

        Assert.Equal("0xA1 0xA2 0xA3 0xA4 0xB2 0xC3", OnUi(Function() frmMy.TextBox1.Text))
        Assert.Equal("0xC1 0xC2 0xC3 0xC4 0xD1 0xD2 0xD3 0xD4 ", OnUi(Function() frmMy.TextBox16.Text))
        Assert.False(FilledOffTheWindowsThread)

        ' A read that gets nothing in time fails, and the receiver stays detected.
        rReport = True
        OnUi(Sub() ReadHidReport())
        WaitFor(Function() Not rReport, 5000)
        Assert.True(MyDeviceDetected)
    End Sub

    <Fact>
    Public Sub WritingReportsReachesOnlyAnAttachedReceiver()
        File.WriteAllText(LogFile, "")
        Assert.True(OnUi(Function() WriteHidReport()))
        Assert.Equal({"output 01 01 02 04 05"}, LogLines())
        File.WriteAllText(LogFile, "")
        Assert.True(OnUi(Function() WriteFeatureHidReport()))
        Assert.Equal(2, LogLines().Length)

        Plug("")
        File.WriteAllText(LogFile, "")
        Assert.False(OnUi(Function() WriteHidReport()))
        Assert.Empty(LogLines())
        ' The tests run in the order they are written, so the receiver is plugged back in for the
        ' ones that follow.
        Plug(JadeAndAnother)
    End Sub

    <Fact>
    Public Sub ClosingReleasesTheReceiver()
        File.WriteAllText(LogFile, "")

        OnUi(Sub() Shutdown())

        Dim Lines As String() = LogLines()
        ' Both device handles are closed, and the notification registration is undone last.
        Assert.Equal(2, Lines.Count(Function(l) l.StartsWith("close ")))
        Assert.Equal("unregister", Lines.Last())
    End Sub

End Class
