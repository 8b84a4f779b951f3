''' <summary>Issue 3: the settings window saves the settings, and the main window opens from them.</summary>
Public Class StartTests

    ''' <summary>
    ''' Save is driven through the real form: ports are seeded, every field is filled, and the click
    ''' is simulated, then the settings file and the registry flags are checked.
    ''' </summary>
    <Fact>
    Public Sub SaveWritesTheSettingsAndTheLanguageFlags()
        ' KeptFiles puts settings.ini back when this Using block ends, so the save below leaves
        ' nothing behind for later tests. SeedRegistry makes sure the key with the language flags
        ' exists.
        Using New KeptFiles("settings.ini")
            SeedRegistry()
            Dim settings As New frmSettings
            ' The system's port list, as Mono names a serial port.
            settings.cmbComPort.Items.Add(New Mylist("/dev/ttyUSB7", "0"))
            settings.cmbGSMport.Items.Add(New Mylist("/dev/ttyUSB8", "0"))
            settings.Show()
            ' The test expects the saved port to be the number that ends the shown name:
            ' "/dev/ttyUSB7" is stored as "7" and "/dev/ttyUSB8" as "8".
            settings.cmbComPort.SelectedIndex = 0
            settings.cmbGSMport.SelectedIndex = 0
            settings.cmbDevice.SelectedItem = "307m"
            ' Index 0 is expected to save language "tr", set l_tr and clear l_en.
            settings.cmbLanguages.SelectedIndex = 0
            settings.cmdSave.PerformClick()

            Assert.True(saveOptions)
            Assert.Equal("307m", chooseDevice)
            Dim ini As New IniFile(Application.StartupPath & "\settings.ini")
            Assert.Equal("7", ini.GetString("Settings", "serialport", ""))
            Assert.Equal("8", ini.GetString("Settings", "GSMserialport", ""))
            Assert.Equal("307m", ini.GetString("Settings", "choosedDevice", ""))
            Assert.Equal("tr", ini.GetString("Settings", "language", ""))
            Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307")
                Assert.True(CBool(key.GetValue("l_tr")))
                Assert.False(CBool(key.GetValue("l_en")))
            End Using
            ' KeptFiles restores only files, and SeedRegistry writes the flags only while s_ver is
            ' missing. The flags are therefore reset by hand to the seeded English values, or
            ' later tests would start in Turkish.
            Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307", True)
                key.SetValue("l_tr", False)
                key.SetValue("l_en", True)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SaveWithAFieldEmptyAsksForItAndStays()
        Using New KeptFiles("settings.ini")
            SeedRegistry()
            ' The file is read now so the test can check that a refused save leaves it byte for
            ' byte unchanged.
            Dim before As String = File.ReadAllText(Path.Combine(Application.StartupPath, "settings.ini"))
            Dim settings As New frmSettings
            settings.Show()
            ' No port is selected, so the save has an empty field to complain about.
            settings.cmbComPort.SelectedIndex = -1
            ' The message box is modal and would block the click. MessagesOf closes it while the
            ' click runs and collects its text.
            Dim messages = MessagesOf(Sub() settings.cmdSave.PerformClick())
            ' Single requires that exactly one box opened. Trim is needed because the box's string
            ' fields are joined with spaces.
            Assert.Equal(LocRM.GetString("strChoosePorts"), messages.Single().Trim())
            Assert.False(saveOptions)
            Assert.False(settings.IsDisposed)
            Assert.Equal(before, File.ReadAllText(Path.Combine(Application.StartupPath, "settings.ini")))
            ' The refused save leaves the window open, so the test closes it itself.
            settings.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheMainWindowOpensWithItsVersionLogAndReportFile()
        ' The main window is shared with the other tests and is made only once.
        Dim form As frmMain = MainWindow()
        Assert.EndsWith("v.2.026", form.Text)
        ' The relative path resolves against the current directory, which MainWindow sets to the
        ' base directory.
        Assert.True(File.Exists("J89W01.LOG"))
        Assert.Equal("data_name|data_value|data_date", File.ReadAllLines(reportFile)(0))
        Assert.Same(form.MainMenu1, form.Menu)
        Assert.Equal("Connected", LocRM.GetString("strConnected").Split(" "c)(0))
    End Sub
End Class
