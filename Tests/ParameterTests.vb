''' <summary>
''' Issue 5: the parameter windows read the device's parameters into their tabs, and what is shown
''' goes back into the same bytes, edited or not.
''' </summary>
Public Class ParameterTests

    ''' <summary>The memory image the device stand-in starts with.</summary>
    Private Shared Function DeviceImage(ByVal model As String) As Byte()
        Dim stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs"))
        Dim python As Process = Process.Start(New ProcessStartInfo("python3", String.Format("-c ""import sys; sys.path.insert(0, '{0}'); import device; sys.stdout.buffer.write(device.make_image('{1}'))""", stubs, model)) With
            {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim image As New MemoryStream
        python.StandardOutput.BaseStream.CopyTo(image)
        python.WaitForExit()
        Return image.ToArray()
    End Function

    ''' <summary>The text boxes of a tab, in the order the window reads them back.</summary>
    Private Shared Function Boxes(ByVal window As Form, ByVal page As Integer) As TextBox()
        Dim tabs = CType(window.Controls.Find("TabControl1", True)(0), TabControl)
        Return tabs.TabPages(page).Controls.OfType(Of TextBox)().Where(Function(t) t.GetType() Is GetType(TextBox)).ToArray()
    End Function

    ''' <summary>The run hours (x100) that bytes 40 to 44 of the memory image hold.</summary>
    Private Shared Function RunHours() As Long
        Return CLng(CallPrivate(GetType(modFunctions), "readStat", CByte(40)))
    End Function

    ''' <summary>Bytes the program writes back to a 527 or 547: parts 2 to 4 and 6 to 63.</summary>
    Private Shared Function Written(ByVal image As Byte()) As Byte()
        Return image.Skip(16).Take(24).Concat(image.Skip(48).Take(464)).ToArray()
    End Function

    <Fact>
    Public Sub A527ReadEditedAndWrittenBackHoldsTheEdit()
        Dim image As Byte() = DeviceImage("527")
        Using link As New SerialLink(43)
            Dim form As frmMain = link.ConnectLocally("527")
            link.ServeImage(image)
            Try
                paramWindow = New frmParameters
                paramWindow.Show()
                paramWindow.MenuItem2.PerformClick()
                Assert.Equal(image, eepromBuf527.Take(512).ToArray())

                ' Shown and restored unchanged, the parameters keep their bytes.
                CallPrivate(paramWindow, "restoreParameters527")
                Assert.Equal(Written(image), Written(eepromBuf527))

                Dim box As TextBox = Boxes(paramWindow, 0)(0)
                Dim edited As String = CStr(CInt(box.Text) + 1)
                box.Text = edited
                paramWindow.MenuItem5.PerformClick()
                Assert.True(saveParametersToDevice)
                Assert.NotEqual(Written(image), Written(eepromBuf527))

                CallPrivate(form, "saveToDevice")
                Assert.Equal(Written(eepromBuf527), Written(image))

                paramWindow = New frmParameters
                paramWindow.Show()
                paramWindow.MenuItem2.PerformClick()
                Assert.Equal(edited, Boxes(paramWindow, 0)(0).Text)
                paramWindow.Close()
            Finally
                saveParametersToDevice = False
                SerialLink.CloseLocally(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub A547ReadAndSavedKeepsItsBytes()
        Dim image As Byte() = DeviceImage("547")
        Using link As New SerialLink(44)
            Dim form As frmMain = link.ConnectLocally("547")
            link.ServeImage(image)
            Try
                paramWindow547 = New frmParameters547
                paramWindow547.Show()
                paramWindow547.MenuItem2.PerformClick()
                Assert.Equal(image, eepromBuf527.Take(512).ToArray())
                paramWindow547.MenuItem6.PerformClick()
                Assert.True(saveParametersToFile)
                Assert.Equal(Written(image), Written(eepromBuf527))
            Finally
                saveParametersToFile = False
                SerialLink.CloseLocally(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ScaledValuesGoBackToTheStoredIntegerInEitherCulture()
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("tr-TR")
            Assert.Equal(15, CInt(formatDataValueReverse(formatDataValue(15, "x0.1"), "x0.1")))
            Assert.Equal(7, CInt(formatDataValueReverse("3.5", "x0.5")))
            Assert.Equal(12, CInt(formatDataValueReverse("120", "x10")))
            Assert.Equal(42, CInt(formatDataValueReverse("42", "1")))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    ''' <summary>
    ''' Reads a model's parameters, and again after the device's hours counter went up by 16 units,
    ''' which rebuilds the tabs. Then writes hours back to the image: 6 leaves a remainder below 16, 70
    ''' and 16000 divide with a fraction of one half or more, and 30 after them has no 4096 or 2^20
    ''' unit left. The hours go into the image only with parameterHoursModified.
    ''' </summary>
    Private Shared Sub RunHoursShowAReadAgainAndGoBackAsEntered(ByVal model As String, ByVal number As Integer, ByVal window As Form,
                                                               ByVal read As Action, ByVal page As Integer, ByVal box As Integer, ByVal restore As String)
        Dim image As Byte() = DeviceImage(model)
        Using link As New SerialLink(number)
            Dim form As frmMain = link.ConnectLocally(model)
            link.ServeImage(image)
            Try
                window.Show()
                read()
                Dim shown As Decimal = Decimal.Parse(Boxes(window, page)(box).Text, Globalization.CultureInfo.InvariantCulture)
                image(42) = CByte(image(42) + 1)
                read()
                Assert.Equal(shown + 0.16D, Decimal.Parse(Boxes(window, page)(box).Text, Globalization.CultureInfo.InvariantCulture))

                parameterHoursModified = True
                For Each hours As Integer In {6, 70, 16000, 30}
                    Boxes(window, page)(box).Text = CStr(hours)
                    CallPrivate(window, restore)
                    Assert.Equal(hours * 100L, RunHours())
                Next
                window.Close()
            Finally
                parameterHoursModified = False
                SerialLink.CloseLocally(form)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub A527RunHoursShowAReadAgainAndGoBackAsEntered()
        paramWindow = New frmParameters
        RunHoursShowAReadAgainAndGoBackAsEntered("527", 45, paramWindow, Sub() paramWindow.MenuItem2.PerformClick(), 5, 4, "restoreParameters527")
    End Sub

    <Fact>
    Public Sub A307RunHoursShowAReadAgainAndGoBackAsEntered()
        paramWindow = New frmParameters
        RunHoursShowAReadAgainAndGoBackAsEntered("307", 46, paramWindow, Sub() paramWindow.MenuItem2.PerformClick(), 5, 4, "restoreParameters307")
    End Sub

    <Fact>
    Public Sub A547RunHoursShowAReadAgainAndGoBackAsEntered()
        paramWindow547 = New frmParameters547
        RunHoursShowAReadAgainAndGoBackAsEntered("547", 47, paramWindow547, Sub() paramWindow547.MenuItem2.PerformClick(), 6, 0, "restoreParameters")
    End Sub

    <Fact>
    Public Sub TheParameterListingIsWrittenWhereTheEditorOpensIt()
        Dim listing As String = Path.Combine(Application.StartupPath, "parameters.txt")
        Dim elsewhere As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' The editor: a stand-in that returns at once.
        Dim editor As String = Directory.CreateDirectory(Path.Combine(elsewhere, "bin")).FullName
        File.Copy("/bin/true", Path.Combine(editor, "notepad.exe"), True)
        Dim searched As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", editor & ":" & searched)
        MainWindow()
        For Each window As Form In {New frmParameters, New frmParameters547}
            File.Delete(listing)
            ' Opening a parameter file through the dialog leaves the current directory there.
            Environment.CurrentDirectory = elsewhere
            Try
                MessagesOf(Sub() CallPrivate(window, "printToFile"))
            Finally
                Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            End Try
            Assert.True(File.Exists(listing))
            window.Dispose()
        Next
        Environment.SetEnvironmentVariable("PATH", searched)
        Directory.Delete(elsewhere, True)
    End Sub
End Class
