Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Resources
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.Office.Interop.Word


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form




#Region "Web Services"

    ''' <summary>
    ''' Registers this computer with the web server by sending the company id, host name, first
    ''' local address and decrypted network password in the query string. The first numeric reply
    ''' line that is not "0" becomes serverId, which disconnectFromWebServer later needs.
    ''' </summary>
    Private Sub connectToWebServer()

        Try


            Dim myIP As System.Net.IPHostEntry

            ' An empty AddressList makes ipAddresses(0) throw, and the Catch then reports the
            ' error in txtStatus.
            myIP = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())

            Dim ipAddresses() As System.Net.IPAddress = myIP.AddressList

            If ipAddresses(0).ToString <> "" Then

                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://" & webServer & "?operation=loginServer&company_id=" & company_id & "&computer_name=" & System.Net.Dns.GetHostName() & "&computer_ip=" & ipAddresses(0).ToString() & "&password=" & getDecrypted(networkPassword))

                Dim newProxy As New System.Net.WebProxy("myproxy", 80)

                newProxy.BypassProxyOnLocal = True

                request.Proxy = newProxy

                ' This later assignment replaces the WebProxy set just above, so the request goes
                ' through the system default proxy.
                request.Proxy = System.Net.WebRequest.DefaultWebProxy()

                Dim response As System.Net.WebResponse = request.GetResponse()

                Dim dataStream As IO.Stream = response.GetResponseStream()

                Dim reader As New IO.StreamReader(dataStream)

                Dim line As String = ""

                ' ReadLine returns Nothing at end of stream, which ends the loop, so serverId
                ' stays 0 when no usable line arrives.
                While Not line Is Nothing
                    line = reader.ReadLine()
                    ' Comparing Nothing with "0" in Visual Basic gives True, and
                    ' Convert.ToInt16(Nothing) gives 0, so the final end-of-stream pass leaves
                    ' serverId at 0 without throwing.
                    If line <> "0" Then


                        ' A non-numeric reply line throws a FormatException here, which the Catch
                        ' shows in txtStatus.
                        serverId = Convert.ToInt16(line)

                        If serverId <> 0 Then

                            ' Status text is only written while GaugeAcik is False, the same guard
                            ' used by every method in this region.
                            If GaugeAcik = False Then

                                sbpStatus.Text = LocRM.GetString("strWebServerCon")

                            End If

                            Exit While
                        End If
                    End If
                End While
                reader.Close()
            Else

                MsgBox(LocRM.GetString("errWebIpError"))

                sbr.CausesValidation = False

                If GaugeAcik = False Then

                    sbpStatus.Text = LocRM.GetString("errWebServerConErr")

                End If


            End If

        Catch ex As Exception


            If GaugeAcik = False Then

                txtStatus.Text = " Invalid parameter set in connectToWebServer: " + ex.Message

            End If


        End Try


    End Sub


    ''' <summary>
    ''' Logs this computer off the web server using the serverId obtained at login and does nothing
    ''' while serverId is 0. serverId is cleared only when a reply line is exactly "1", so a failed
    ''' or different reply leaves the session id in place.
    ''' </summary>
    Private Sub disconnectFromWebServer()


        Try


            If serverId <> 0 Then

                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://" & webServer & "?operation=logoutServer&id=" & serverId)


                Dim newProxy As New System.Net.WebProxy("myproxy", 80)

                newProxy.BypassProxyOnLocal = True

                request.Proxy = newProxy

                request.Proxy = System.Net.WebRequest.DefaultWebProxy()


                Dim response As System.Net.WebResponse = request.GetResponse()

                Dim dataStream As IO.Stream = response.GetResponseStream()

                Dim reader As New IO.StreamReader(dataStream)

                Dim line As String = ""

                While Not line Is Nothing

                    line = reader.ReadLine()

                    If line = "1" Then

                        serverId = 0

                        If GaugeAcik = False Then

                            sbpStatus.Text = LocRM.GetString("strDisconnectedServer")

                        End If

                        Exit While

                    End If


                End While

            End If

        Catch ex As Exception

            If GaugeAcik = False Then

                txtStatus.Text = "Invalid parameter set in disconnectFromWebServer: " + ex.Message

            End If


        End Try


    End Sub

    ''' <summary>
    ''' Asks the server which password belongs to the given company and computer, returning the text
    ''' before "|" and storing the text after it in remoteServerId. For a reply "abc|17", it returns
    ''' "abc" and sets remoteServerId to "17".
    ''' </summary>
    Private Function askForPassword(ByVal company_id As String, ByVal computer_name As String) As String


        Dim line As String = Nothing

        Try


            Dim myIP As System.Net.IPHostEntry

            myIP = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())

            Dim ipAddresses() As System.Net.IPAddress = myIP.AddressList

            ' The result is Nothing if the DNS lookup above throws, and "" if a failure happens
            ' after this point and before the reply is split.
            line = ""

            If ipAddresses(0).ToString <> "" Then


                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://" & webServer & "?operation=askForPassword&company_id=" & company_id & "&computer_name=" & computer_name)

                Dim newProxy As New System.Net.WebProxy("myproxy", 80)

                newProxy.BypassProxyOnLocal = True

                request.Proxy = newProxy

                request.Proxy = System.Net.WebRequest.DefaultWebProxy()

                Dim response As System.Net.WebResponse = request.GetResponse()

                Dim dataStream As IO.Stream = response.GetResponseStream()

                Dim reader As New IO.StreamReader(dataStream)

                Dim line2() As String
                Dim line_single As String = ""

                ' Only the first reply line is read, so any later lines are ignored.
                line_single = reader.ReadLine()

                line2 = Split(line_single, "|")
                line = line2(0)
                ' A reply with no "|" makes line2(1) throw after line has already been set, so the
                ' first part is still returned and remoteServerId keeps its old value.
                remoteServerId = line2(1)

            Else

                sbr.CausesValidation = False

                MsgBox(LocRM.GetString("errWebIpError"))

                If GaugeAcik = False Then

                    sbpStatus.Text = LocRM.GetString("errWebServerConErr")

                End If


            End If

        Catch ex As Exception

            If GaugeAcik = False Then

                txtStatus.Text = "Invalid parameter set in askForPassword: " + ex.Message

            End If


        End Try

        Return line

    End Function

    ''' <summary>
    ''' Sends data for a server id to the web server in a single GET request, with clear_table sent
    ''' as "True" or "False". The response body is not read, so nothing here confirms the write
    ''' succeeded.
    ''' </summary>
    Private Sub writeServerData(ByVal server_id As Integer, ByVal data As String, Optional ByVal clear_table As Boolean = False)

        Try


            Dim myIP As System.Net.IPHostEntry

            myIP = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())

            Dim ipAddresses() As System.Net.IPAddress = myIP.AddressList

            If ipAddresses(0).ToString <> "" Then


                ' The last character of data is dropped, so "a;b;" is sent as "a;b". An empty data
                ' string makes Substring throw, and the Catch reports it in txtStatus.
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://" & webServer & "?operation=writeData&server_id=" & server_id & "&data=" & data.Substring(0, data.Length - 1) & "&clear_table=" & clear_table & "&type=2")

                Dim newProxy As New System.Net.WebProxy("myproxy", 80)

                newProxy.BypassProxyOnLocal = True

                request.Proxy = newProxy

                request.Proxy = System.Net.WebRequest.DefaultWebProxy()

                Dim response As System.Net.WebResponse = request.GetResponse()

                Dim dataStream As IO.Stream = response.GetResponseStream()
                response.Close()

            Else

                sbr.CausesValidation = False

                MsgBox(LocRM.GetString("errWebIpError"))


                If GaugeAcik = False Then

                    sbpStatus.Text = LocRM.GetString("errWebServerConErr")

                End If


            End If

        Catch ex As Exception

            If GaugeAcik = False Then

                txtStatus.Text = "Invalid parameter set in writeServerData" + ex.Message

            End If


        End Try


    End Sub

    ''' <summary>
    ''' Downloads the stored data for a server id and returns every reply line except those that are
    ''' exactly "0", joined with no separator. For the lines "ab", "0", "cd" the result is "abcd".
    ''' </summary>
    Private Function askForData(ByVal server_id As Integer) As String


        Dim line As String = Nothing


        Try


            Dim myIP As System.Net.IPHostEntry

            myIP = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())

            Dim ipAddresses() As System.Net.IPAddress = myIP.AddressList

            ' The result stays "" when the server returns only "0" lines or nothing, and it is
            ' Nothing only if the DNS lookup throws.
            line = ""

            If ipAddresses(0).ToString <> "" Then


                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://" & webServer & "?operation=askForData&server_id=" & server_id & "&type=2")

                Dim newProxy As New System.Net.WebProxy("myproxy", 80)

                newProxy.BypassProxyOnLocal = True

                request.Proxy = newProxy

                request.Proxy = System.Net.WebRequest.DefaultWebProxy()

                Dim response As System.Net.WebResponse = request.GetResponse()

                Dim dataStream As IO.Stream = response.GetResponseStream()

                Dim reader As New IO.StreamReader(dataStream)

                Dim line_single As String = ""

                While Not line_single Is Nothing

                    line_single = reader.ReadLine()

                    If line_single <> "0" Then

                        ' On the final end-of-stream pass line_single is Nothing, which passes the
                        ' "0" test, but appending Nothing leaves line unchanged.
                        line += line_single

                    End If

                End While
                reader.Close()

            Else

                sbr.CausesValidation = False

                MsgBox(LocRM.GetString("errWebIpError"))

                If GaugeAcik = False Then

                    sbpStatus.Text = LocRM.GetString("errWebServerConErr")

                End If


            End If

        Catch ex As Exception

            If GaugeAcik = False Then

                txtStatus.Text = "Invalid parameter set in askForData: " + ex.Message

            End If


        End Try


        Return line

    End Function


#End Region


    ''' <summary>
    ''' Starts a download of part 128 only, with downloadSta set to 3. It is skipped while
    ''' tmrCallModemShouldCont is True or while a state-2 or state-3 download is running. Any
    ''' exception is swallowed silently.
    ''' </summary>
    Public Sub saveRTC()

        Try


            If tmrCallModemShouldCont = False And downloadSta <> 2 And downloadSta <> 3 Then
                startTim = instantTmr()
                partNo = 128
                endPart = 129
                downloadSta = 3
                failCnt = 0
                totalFail = 0
                ' systemRTC is refreshed from the PC clock before sendMessage51 is called.
                getRTC()
                sendMessage51()
                message_sent = True

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fills systemRTC from the PC clock as packed BCD values held in decimal strings, using n +
    ''' 6*(n\10) for each field below 100. For a minute value of 45, this gives 45 + 24 = 69, which
    ''' is hexadecimal 45. For the year 2024, only 24 is kept, giving 36, which is hexadecimal 24.
    ''' </summary>
    Public Sub getRTC()

        Try

            systemRTC.Year = CStr(((Now.Year Mod 100) + 6 * ((Now.Year Mod 100) \ 10)))
            systemRTC.Month = CStr((Now.Month + 6 * (Now.Month \ 10)))
            systemRTC.Day = CStr((Now.Day + 6 * (Now.Day \ 10)))
            ' DayOfWeek is a single digit from 0 (Sunday) to 6, so it needs no conversion.
            systemRTC.DayOfWeek = CStr((Now.DayOfWeek))
            systemRTC.Hour = CStr((Now.Hour + 6 * (Now.Hour \ 10)))
            systemRTC.Minute = CStr((Now.Minute + 6 * (Now.Minute \ 10)))
            systemRTC.Second = CStr((Now.Second + 6 * (Now.Second \ 10)))

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Requests parts 3 through 7 with downloadSta set to 4. It uses the same guard as saveRTC, so
    ''' it will not interrupt a modem call or a state-2 or state-3 download.
    ''' </summary>
    Public Sub downloadCounters()
        If tmrCallModemShouldCont = False And downloadSta <> 2 And downloadSta <> 3 Then
            resetReadTimers()
            startTim = instantTmr()
            partNo = 3
            endPart = 7
            downloadSta = 4
            failCnt = 0
            totalFail = 0
            sendMessage51()
        End If
    End Sub

    ''' <summary>
    ''' Requests parts 30 through 32 with downloadSta set to 5, under the same guard as
    ''' downloadCounters.
    ''' </summary>
    Public Sub downloadCounters2()
        If tmrCallModemShouldCont = False And downloadSta <> 2 And downloadSta <> 3 Then
            resetReadTimers()
            startTim = instantTmr()
            partNo = 30
            endPart = 32
            downloadSta = 5
            failCnt = 0
            totalFail = 0
            sendMessage51()
        End If
    End Sub

    ''' <summary>
    ''' Requests parts 36 through 39 with downloadSta set to 2, without the busy guard the counter
    ''' downloads use. It then tunes the polling timers to the link and device type and blocks in
    ''' waitUntilDownloadComplete.
    ''' </summary>
    Public Sub downloadSITE_ID()

        startTim = instantTmr()
        partNo = 36
        endPart = 39
        downloadSta = 2
        failCnt = 0
        totalFail = 0
        sendMessage51()
        ' For modem, GPRS or landline links, devices 527, 537 and 547 poll at 50 ms receive and
        ' 100 ms RS232. Other devices use 1000 ms and 200 ms, and the landline option overrides
        ' these with 500 ms and 1000 ms.
        If btnModem.Checked = True Or btnGPRS.Checked = True Or btnLandMod.Checked = True Then
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                tmrRecieveData.Interval = 50
                tmrRS232.Interval = 100
            Else
                tmrRecieveData.Interval = 1000
                tmrRS232.Interval = 200
                If btnLandMod.Checked = True Then
                    tmrRecieveData.Interval = 500
                    tmrRS232.Interval = 1000
                End If
            End If
        Else
            ' On a direct link, the receive timer is always 1000 ms, and the RS232 interval
            ' changes only for devices 527, 537 and 547. Other devices keep their current
            ' interval.
            tmrRecieveData.Interval = 1000
            If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
                tmrRS232.Interval = 100
            End If
        End If

        message_sent = True
        ' ilerlePointer is seeded from receiveModemTimeOut, and stepstate is set to 1, before the
        ' wait begins.
        ilerlePointer = receiveModemTimeOut
        stepstate = 1

        waitUntilDownloadComplete()


    End Sub


    ''' <summary>
    ''' Requests parts 31 through the last part for the device type: 64 for devices 527, 537 and
    ''' 547, and 32 for all others. Like downloadParameters it has no busy guard and blocks in
    ''' waitUntilDownloadComplete.
    ''' </summary>
    Public Sub downloadLastPart()

        resetReadTimers()
        partNo = 31
        If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
            endPart = 64
        Else
            endPart = 32
        End If
        startTim = instantTmr()
        downloadSta = 2 ' download parameters first for a refresh (or hide the menu item)
        failCnt = 0
        totalFail = 0
        sendMessage51()
        message_sent = True

        waitUntilDownloadComplete()

    End Sub

    ''''''''''' FROM MODEM ROUTINES '''''''''''
    Public Sub downloadParameters() ' DOWNLOADS PROGRAM VARIABLE FOR GAUSS METER
        resetReadTimers()
        ' Starting at part 0 with endPart 64 or 32 fetches the whole parameter range for the
        ' device type.
        partNo = 0
        If chooseDevice = "527" Or chooseDevice = "537" Or chooseDevice = "547" Then
            endPart = 64
        Else
            endPart = 32
        End If
        startTim = instantTmr()
        downloadSta = 2 ' download parameters first for a refresh (or hide the menu item)
        failCnt = 0
        totalFail = 0
        sendMessage51()
        message_sent = True

        waitUntilDownloadComplete()

    End Sub


    ''' <summary>
    ''' Requests parts 0 through 4 with downloadSta set to 2, and only when no state-2 or state-3
    ''' download is already running. Unlike the counter downloads it does not check
    ''' tmrCallModemShouldCont. Exceptions are swallowed.
    ''' </summary>
    Private Sub downloadCalib()
        Try

            If downloadSta <> 2 And downloadSta <> 3 Then
                If GaugeAcik = False Then
                    txtStatus.Text = LocRM.GetString("strAskData")
                End If
                startTim = instantTmr()
                partNo = 0
                endPart = 4
                downloadSta = 2 ' download parameters first for a refresh (or hide the menu item)
                failCnt = 0
                totalFail = 0
                sendMessage51()
                message_sent = True

                waitUntilDownloadComplete()

            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub saveToDevice()


        writeParameters()


    End Sub

    ''' <summary>
    ''' Writes the EEPROM buffer for the current device type to a .prm file, waits, then reads the
    ''' file back and compares it byte by byte, reopening the dialog on any mismatch. It returns
    ''' True only after a full match. Cancelling, the fifth attempt, or any exception returns False.
    ''' </summary>
    Private Function saveToFile() As Boolean

        Try
Retry:

            dlgSave.Filter = "PRM " + LocRM.GetString("strFiles") + "(*.prm)|*.prm"

            dlgSave.ShowDialog()

            saveFileName = dlgSave.FileName

            ' A cancelled dialog leaves FileName empty and exits with the default False, without
            ' resetting sayac.
            If saveFileName = "" Then

                Exit Function

            End If

            If File.Exists(saveFileName) Then

                ' The existing file is deleted first, so the append flag in WriteAllBytes below
                ' still produces a file holding exactly one copy of the buffer.
                File.Delete(saveFileName)

            End If


            If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then

                My.Computer.FileSystem.WriteAllBytes(saveFileName, eepromBuf, True)

            Else

                My.Computer.FileSystem.WriteAllBytes(saveFileName, eepromBuf527, True)

            End If


            Dim i As Short

            ' sayac counts attempts across retries. On the fifth attempt the method returns False
            ' right after writing, without verifying the file.
            sayac = sayac + 1

            If sayac = 5 Then

                dlgSave.Dispose()

                sayac = 0

                Exit Function

            End If

            ' Waits 1.5 seconds between writing the file and reading it back.
            System.Threading.Thread.Sleep(1500)

            If chooseDevice <> "527" And chooseDevice <> "537" And chooseDevice <> "547" Then

                eepromCheck = My.Computer.FileSystem.ReadAllBytes(saveFileName)

                ' Each matching byte sets its flag in saveToFileCheck. If the file read back is
                ' shorter than the buffer, indexing eepromCheck throws and the Catch returns
                ' False.
                For i = 0 To UBound(eepromBuf)

                    If eepromBuf(i) = eepromCheck(i) Then

                        saveToFileCheck(i) = True

                    End If

                Next

                ' Any byte whose flag is still False shows the failure message and jumps back to
                ' Retry, which reopens the save dialog.
                For i = 0 To UBound(eepromBuf)

                    If saveToFileCheck(i) = False Then

                        MsgBox(LocRM.GetString("paramWriteFailFile"))

                        GoTo Retry

                    End If

                Next

            Else

                ' Devices 527, 537 and 547 use the eepromBuf527 buffer and its own check arrays,
                ' with the same verify-and-retry steps as the branch above.
                eepromCheck527 = My.Computer.FileSystem.ReadAllBytes(saveFileName)

                For i = 0 To UBound(eepromBuf527)

                    If eepromBuf527(i) = eepromCheck527(i) Then

                        saveToFileCheck527(i) = True

                    End If

                Next

                For i = 0 To UBound(eepromBuf527)

                    If saveToFileCheck527(i) = False Then
                        MsgBox(LocRM.GetString("paramWriteFailFile"))

                        GoTo Retry
                    End If

                Next

            End If


            ' On success, the file name and attempt counter are cleared so the next save starts
            ' fresh.
            saveFileName = ""
            sayac = 0

            Return True

        Catch ex As Exception

        End Try

    End Function


End Class
