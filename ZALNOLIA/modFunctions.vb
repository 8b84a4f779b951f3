' Keeps the shared state and helper routines for a monitor that reads and writes parameter images
' of a controller: byte and word conversions, a 256-byte image in eepromBuf and a 512-byte image
' in eepromBuf527, report queries through ADODB, XOR text scrambling, XML flattening, form fades
' and the entry point. Data moves in a loop: a downloaded image is unpacked by formatEEPROMMessage
' or formatEEPROMMessage527 into the public fields, the fields are edited, and
' overWriteProgramMessage307 or overWriteProgramMessage527 packs them back into the same buffer
' before sending. The shared chooseDevice string decides which buffer the table, counter and
' journal helpers touch, so it must be set before any of them runs. Unpacking before packing
' matters because the packers rewrite only known positions and leave every other byte as it was.
Imports ZALNOLIA.My.Resources
Imports ADODB
Imports Microsoft.Office
Imports Scripting
Imports System.IO
Imports System.Threading
Imports System.Xml

Module modFunctions
    ''' <summary>
    ''' reportFile names the same relative path that getReport and getReportTXT write out in their
    ''' own connection strings, so changing this constant alone does not move those queries.
    ''' </summary>
    Public Const ggsFile As String = "J33Y01A.xml"
    Public Const parametersFile As String = "parameters.txt"
    Public Const reportFile As String = "reports/report.txt"
    Public Const softwareVersion As String = "2.026"

    Public OpenLog As Boolean
    Public LocRM As System.Resources.ResourceManager
    Public reg_language As String
    Public wakeUp As Boolean
    Public maxDataSize As Integer
    Public autoAdjust As Boolean
    Public audibleWarning As Boolean
    Public soundFile As String
    Public language As String
    Public serialport As Integer
    Public updateTime As Integer
    Public networkEnable As Boolean
    Public lastUpDate As String
    Public webServer As String
    Public serverId As String
    Public swVersion As String
    Public swVersion2 As String
    Public internetUpdate As Boolean
    Public saveContinue As Boolean
    Public useSameGSM As Integer
    Public showGaugesInDesignMode As Boolean
    Public saveParametersToDevice As Boolean
    Public saveParametersToFile As Boolean
    Public saveAsParametersToFile As Boolean
    ''' <summary>
    ''' Device code tested by every buffer helper: "527", "537" or "547" selects the 512-byte
    ''' eepromBuf527, and any other value selects the 256-byte eepromBuf.
    ''' </summary>
    Public chooseDevice As String
    ''' <summary>
    ''' Inclusive upper bound for the journal loops. The unpackers set it to 11 and then to 19, so
    ''' after formatEEPROMMessage527 it holds 19.
    ''' </summary>
    Public journalCount As Integer
    Public devicePassword As String
    Public passwordForDevice As Boolean
    Public userPassword As String
    Public networkPassword As String
    Public remoteNetworkPassword As String
    Public clientIP As String
    Public remoteServerId As Integer
    Public company_id As String
    Public isGaugeFromOpen As Boolean
    Public isDeviceConnected As Boolean
    Public gaugeForm As Form
    Public chartForm As Form
    Public saveOptions As Boolean
    Public gaugeNames As Scripting.Dictionary
    Public gaugeVariables As Scripting.Dictionary
    Public gaugeControls As Scripting.Dictionary
    Public gaugeValues As Scripting.Dictionary
    Public gaugeUnits As Scripting.Dictionary
    Public lanComputerName As String
    Public internetComputerIP As String
    Public internetComputerName As String
    ''' <summary>
    ''' Module-level scratch control that getGauge1 uses as its loop variable and resets to Nothing.
    ''' GetControl declares its own local with the same name.
    ''' </summary>
    Private ctl As Control
    Private ctl2 As Control
    Public GaugeAcik As Boolean

    Public networkVoltagePhaseR As Double
    Public networkVoltagePhaseS As Double
    Public networkVoltagePhaseT As Double
    Public networkVoltagePhaseRS As Double
    Public networkVoltagePhaseST As Double
    Public networkVoltagePhaseTR As Double
    Public networkCurrentPhaseR As Double
    Public networkCurrentPhaseS As Double
    Public networkCurrentPhaseT As Double
    Public networkFrequency As Double
    Public networkKWPhaseR As Double
    Public networkKWPhaseS As Double
    Public networkKWPhaseT As Double
    Public networkKVAPhaseR As Double
    Public networkKVAPhaseS As Double
    Public networkKVAPhaseT As Double
    Public networkKVArPhaseR As Double
    Public networkKVArPhaseS As Double
    Public networkKVArPhaseT As Double
    Public networkCosPhiPhaseR As Double
    Public networkCosPhiPhaseS As Double
    Public networkCosPhiPhaseT As Double
    Public networkKW As Double
    Public networkKVA As Double
    Public networkKVAr As Double
    Public networkCosPhi As Double
    Public generatorVoltagePhaseU As Double
    Public generatorVoltagePhaseV As Double
    Public generatorVoltagePhaseW As Double
    Public generatorVoltagePhaseUV As Double
    Public generatorVoltagePhaseVW As Double
    Public generatorVoltagePhaseWU As Double
    Public generatorCurrentPhaseU As Double
    Public generatorCurrentPhaseV As Double
    Public generatorCurrentPhaseW As Double
    Public generatorFrequency As Double
    Public generatorKWPhaseU As Double
    Public generatorKWPhaseV As Double
    Public generatorKWPhaseW As Double
    Public generatorKVAPhaseU As Double
    Public generatorKVAPhaseV As Double
    Public generatorKVAPhaseW As Double
    Public generatorKVArPhaseU As Double
    Public generatorKVArPhaseV As Double
    Public generatorKVArPhaseW As Double
    Public generatorCosPhiPhaseU As Double
    Public generatorCosPhiPhaseV As Double
    Public generatorCosPhiPhaseW As Double
    Public generatorKW As Double
    Public generatorKVA As Double
    Public generatorKVAr As Double
    Public generatorCosPhi As Double
    Public synchronoscopePhaseAngle As Double
    Public voltageHarmony As Double
    Public ADC_OIL As Double
    Public ADC_TEMP As Double
    Public ADC_SPARE As Double
    Public ADC_BATT As Double
    Public oilPressure As Double
    Public waterTemperature As Double
    Public fuelLevel As Double
    Public batteryVoltage As Double
    Public OIL As Double
    Public TEMP As Double
    Public LEVEL As Double
    Public RECTIFIER As Double
    Public EMERG_STOP As Double
    Public SPARE1 As Double
    Public SPARE2 As Double
    Public PGM As Double
    Public CHARGE As Double
    Public LED1 As Byte
    Public LED2 As Byte
    Public LED3 As Byte
    Public LED4 As Byte
    Public Blink1 As Byte
    Public Blink2 As Byte
    Public Steady1 As Byte
    Public Steady2 As Byte
    Public RELAY1 As Byte
    Public RELAY2 As Byte
    Public RELAY3 As Byte
    Public INPUT1 As Byte
    Public INPUT2 As Byte
    Public INPUT3 As Byte

    Public TELNO1 As String
    Public TELNO2 As String
    Public TELNO3 As String
    ''' <summary>
    ''' Filled by formatCounters. The unpackers write the matching fields that lack the TEMP_
    ''' prefix.
    ''' </summary>
    Public TEMP_ENG_CRANK As Double
    Public TEMP_GEN_RUN As Double
    Public TEMP_GEN_LOAD As Double
    Public TEMP_HOURS_RUN As Double
    Public TEMP_SERV_ENG As Double
    Public TEMP_SERV_TIME As Double
    Public TEMP_SERV_HOURS As Double
    Public TEMP_SERV_PER As Double
    Public TEMP_CLK_ADJ As Double
    Public TEMP_MAX_RUNTIM As Double

    ''' <summary>
    ''' Source values for image bytes 40–44. Both packers copy them only when parameterHoursModified
    ''' is True.
    ''' </summary>
    Public HOURS_Byte40 As Byte
    Public HOURS_Byte41 As Byte
    Public HOURS_Byte42 As Byte
    Public HOURS_Byte43 As Byte
    Public HOURS_Byte44 As Byte

    Public internalAlarm527 As String()
    Public modemRutinAraSaat As String
    Public modemRutinAraDakika As String

    Public mainForm As frmMain
    ''' <summary>
    ''' Constructed by the module initializer before main runs. main passes this instance to
    ''' Application.Run as the first window.
    ''' </summary>
    Public mainSettings As New frmSettings
    ''' <summary>
    ''' main replaces this instance with a new frmParameters twice, once at start-up and again
    ''' before the main form opens.
    ''' </summary>
    Public paramWindow As New frmParameters
    Public paramWindow547 As New frmParameters547
    Private ctlTestGauge1 As New AxdtkmGauge1.AxctlGauge
    Private ctlTestGauge2 As New AxdtkmGauge2.AxctlGauge
    Private ctlTestGauge3 As New AxdtkmGauge3.AxctlGauge
    Private ctlTestGauge5 As New AxdtkmGauge5.AxctlGauge
    Private ctlTestGauge6 As New AxdtkmGauge6.AxctlGauge
    Private ctlTestGauge7 As New AxdtkmGauge7.AxctlGauge ''additional

    Public cmbworkOut(27) As ComboBox
    Public SITE_IDefinitions(19) As Byte

    Public activeChildForm As New Form
    Public activeChildForm2 As New Form
    Public activeChildForm3 As New Form
    Public tempItemDataPort As New Mylist("COM1", 0)
    Public tempGSMDataPort As New Mylist("COM1", 0)

    ''' <summary>
    ''' Thirty-two comma-separated names in two groups of sixteen. Split cuts only at commas and
    ''' keeps surrounding blanks, so the third entry begins with a space.
    ''' </summary>
    Public intAlarm527 As String = "LOW OIL PR.,HIGH TEMP., FREQUENCY,START FAIL,ECU ALARM,OVERLOAD,GEN VOLTAGE,FUEL LEVEL,COOL.LEVEL,BAT.HI.VOLT,CHARGE FAIL,RECTIFIER,EMERG.STOP,SPARE-1 ALM,SERVICE REQ,SPARE-2 ALM,LOW OIL PR.,HIGH TEMP.,FREQUENCY,STOP FAIL,ECU WARN.,OVERLOAD,GEN VOLTAGE,FUEL LEVEL,COOL.LEVEL,BAT.VOLTAGE,CHARGE FAIL,RECTIFIER,EMERG.STOP,SPARE-1,SERVICE REQ,SPARE-2"
    ''' <summary>
    ''' Set True at the end of both unpackers; nothing in this module sets it back to False.
    ''' </summary>
    Public downloaded As Boolean = False

    'Gelen binary formatini desimal formata cevirir.
    Public Structure byteType
        ''' <summary>
        ''' LowByte and HighByte are the stored form. Value is the combined word that the unpackers
        ''' rebuild with CWord. The packers copy only the two bytes, so editing Value alone changes
        ''' nothing in the image.
        ''' </summary>
        Dim LowByte As Byte
        Dim HighByte As Byte
        Dim BytesLength As Double
        Dim Value As Double
    End Structure

    Public Structure byteTypeWorkout
        Dim LowByte As String
        Dim HighByte As String
        Dim BytesLength As String
        Dim Value As String
    End Structure

    ''' <summary>
    ''' One point of a sensor table: a resistor word and a value word, stored as four consecutive
    ''' low-byte-first bytes by the sensor-array helpers.
    ''' </summary>
    Public Structure sensorType
        Public Resistor As Double
        Public Value As Double
    End Structure

    'hex to desimal
    Public Function HexToDec(ByVal hexVal As String) As Long
        Dim decVal As Long
        ' The "&H" prefix makes CLng parse the text as hexadecimal, so "1F" gives 31. Text that is
        ' not valid hex makes the conversion throw InvalidCastException.
        decVal = CLng("&H" & hexVal)
        HexToDec = decVal
    End Function

    'desimal to hex
    Public Function DecToHex(ByVal decVal As Integer) As String
        Dim hexVal As String
        ' The result has no padding, so 10 gives "A". formatHexData adds the leading zero where
        ' two digits are needed.
        hexVal = Hex(CLng(decVal))
        DecToHex = hexVal
    End Function

    'verilen wordun lowByte degeri
    Public Function loByte(ByVal data As Integer) As Byte
        ' Keeps the lowest eight bits, so &H1234 gives &H34.
        loByte = CByte(data And &HFF&)
    End Function

    'verilen wordun highByte degeri
    Public Function hiByte(ByVal data As Integer) As Byte
        ' Integer-divides by 256 and then masks, so &H1234 gives &H12.
        hiByte = CByte((data \ 256) And &HFF&)
    End Function

    'verilen byte'ın lowNibble değeri
    Public Function loNibble(ByVal data As Integer) As Integer
        Dim temp As String

        ' Left-pads the binary text and keeps its last eight characters, so only the low byte
        ' counts. 167 (&HA7) becomes "10100111", and its right-hand four characters "0111" give 7.
        temp = "00000000" & cBIN(data)
        temp = temp.Substring(temp.Length - 8, 8)
        loNibble = Convert.ToInt16(temp.Substring(4, 4), 2)
    End Function

    'verilen byte'ın highNibble degeri
    Public Function hiNibble(ByVal data As Integer) As Integer
        Dim temp As String

        ' Builds the same eight-character string as loNibble but parses the left-hand four
        ' characters, so 167 gives "1010", which is 10.
        temp = "00000000" & cBIN(data)
        temp = temp.Substring(temp.Length - 8, 8)
        hiNibble = Convert.ToInt16(temp.Substring(0, 4), 2)
    End Function

    'gelen iki byte'ı birleştirip word döndürür.
    Public Function CWord(ByVal lowByte As Byte, ByVal highByte As Byte) As Integer
        ' Unsigned combination: (&H34, &H12) gives &H1234, which is 4660. The result stays within
        ' 0–65535 because both inputs are bytes.
        CWord = CInt(highByte * 256) Or lowByte
    End Function

    'gelen iki byte'ı birleştirip word döndürür.
    Public Function CWord(ByVal lowByte As Byte, ByVal highByte As Byte, ByVal signed As Boolean) As Integer
        ' Signed variant: BitConverter reads the pair as a 16-bit two's-complement number, with
        ' element 0 as the low byte on little-endian machines. So (&HFF, &HFF) gives -1 and (&H00,
        ' &H80) gives -32768. The signed argument only selects this overload; its value is never
        ' read.
        Dim data(1) As Byte
        data(0) = lowByte
        data(1) = highByte
        CWord = BitConverter.ToInt16(data, 0)
    End Function

    'synchroscope angle hesaplamak için gerekli işlem
    Public Function CWordSync(ByVal lowByte As Byte, ByVal highByte As Byte) As Integer
        ' The low byte is the magnitude, and a high byte of exactly 128 makes it negative. (30,
        ' 128) gives -30, and (30, 1) or any other high byte gives 30.
        CWordSync = lowByte
        If highByte = 128 Then
            CWordSync = CWordSync * -1
        End If
    End Function

    'Integeri binary formatında donduruyor.
    Public Function cBIN(ByVal data As Integer) As String
        ' Produces base-2 text with no leading zeros: 5 gives "101" and 0 gives "0". Callers pad
        ' it when they need a fixed width.
        cBIN = Convert.ToString(data, 2)
    End Function

    'gelen iki wordu birleştirip double tipinde tek veri (dword) oluşturur.
    Public Function CDouble(ByVal loWord As Integer, ByVal hiWord As Integer) As Long
        Dim hiHex, loHex As String
        ' Each word becomes hex, is left-padded and is cut to its last four digits, so only its
        ' low 16 bits count. The high word's digits come first: CDouble(&H1234, &H56) builds
        ' "00561234", which CLng reads as 5640756.
        hiHex = ("0000" & Hex(hiWord)).Substring(("0000" & Hex(hiWord)).Length - 4, 4)
        loHex = ("0000" & Hex(loWord)).Substring(("0000" & Hex(loWord)).Length - 4, 4)
        CDouble = CLng("&H" & hiHex & loHex)
    End Function

    'cBIN methodu sonucuna 8bit uzunluk ve soldan zero-filling yapar
    'test yapılmamıştır !!!
    Public Function make8BitString(ByVal data As Integer) As String
        ' Same pad-and-cut as loNibble: 5 gives "00000101", and 300 (&H12C) keeps only "00101100".
        make8BitString = "00000000" & cBIN(data)
        make8BitString = make8BitString.Substring(make8BitString.Length - 8, 8)
    End Function

    'NOTE: dcShiftDirection reverses Left and Right. BitWise Shifting is a Right-Shift.
    ' It extends itself to the right; BitMath Shifting is a Left-Shift. It extends itself to the left. 
    ' I named this class by means of BitMath Shists, not Bitwise Shifting.

    Public Enum dcShiftDirection
        Left = -1
        Right = 0
    End Enum

    Public Function Shift(ByVal lValue As Byte, ByVal lNumberOfBitsToShift As Byte, ByVal lDirectionToShift As dcShiftDirection) As Byte
        'lDirectionToShift should be imported from Enumeration.
        'Enumeration is used for an ease of deciding while coding, and it prevents 
        'unwanted values to be entered as paramater.(i.e. vbVariant).

        On Error GoTo ErrMsg1
        Dim iReturn As Long
        ' Both directions scale by a power of two and then keep only the low eight bits.
        ' Shift(&H81, 1, Left) computes 258 and keeps 2; Shift(&H81, 1, Right) computes 129 \ 2 =
        ' 64.
        If lDirectionToShift = dcShiftDirection.Left Then
            iReturn = loByte(lValue * (2 ^ lNumberOfBitsToShift))
        Else
            iReturn = loByte(lValue \ (2 ^ lNumberOfBitsToShift))
        End If
1:
        Shift = iReturn
        Exit Function

ErrMsg1:
        ' Re-raises the error with this routine's name as its source, so the caller can see where
        ' the shift failed.
        Err.Raise(Err.Number, "Shift", Err.Description, Err.HelpFile, Err.HelpContext)
        Resume 1

    End Function

    Public Function ShiftWord(ByVal lValue As Double, ByVal lNumberOfBitsToShift As Double, ByVal lDirectionToShift As dcShiftDirection) As Double
        'lDirectionToShift should be imported from Enumeration.
        'Enumeration is used for an ease of deciding while coding, and it prevents 
        'unwanted values to be entered as paramater.(i.e. vbVariant).

        On Error GoTo ErrMsg1
        Dim iReturn As Long
        ' Accepts wider input than Shift but still passes the result through loByte, so it stays
        ' within 0–255. Right-shifting 2016 by 5 gives 63; a quotient above 255 keeps only its low
        ' byte.
        If lDirectionToShift = dcShiftDirection.Left Then
            iReturn = loByte(lValue * (2 ^ lNumberOfBitsToShift))
        Else
            iReturn = loByte(CLng(lValue) \ (2 ^ lNumberOfBitsToShift))
        End If
1:
        ShiftWord = iReturn
        Exit Function

ErrMsg1:
        Err.Raise(Err.Number, "Shift", Err.Description, Err.HelpFile, Err.HelpContext)
        Resume 1

    End Function

    ''' <summary>
    ''' LShift, RShift and RShiftWord only fix the direction. Each has its own handler that
    ''' re-raises any error under a source name it supplies.
    ''' </summary>
    Public Function LShift(ByVal lValue As Byte, ByVal lNumberOfBitsToShift As Byte) As Byte
        On Error GoTo ErrMsg1
        LShift = Shift(lValue, lNumberOfBitsToShift, dcShiftDirection.Left)
1:
        Exit Function
ErrMsg1:
        Err.Raise(Err.Number, "LShift", Err.Description, Err.HelpFile, Err.HelpContext)
        Resume 1

    End Function

    Public Function RShift(ByVal lValue As Byte, ByVal lNumberOfBitsToShift As Byte) As Byte
        On Error GoTo ErrMsg1
        RShift = Shift(lValue, lNumberOfBitsToShift, dcShiftDirection.Right)
1:
        Exit Function
ErrMsg1:
        Err.Raise(Err.Number, "RShift", Err.Description, Err.HelpFile, Err.HelpContext)
        Resume 1

    End Function

    Public Function RShiftWord(ByVal lValue As Double, ByVal lNumberOfBitsToShift As Double) As Double
        On Error GoTo ErrMsg1
        RShiftWord = ShiftWord(lValue, lNumberOfBitsToShift, dcShiftDirection.Right)
1:
        Exit Function
ErrMsg1:
        Err.Raise(Err.Number, "RShift", Err.Description, Err.HelpFile, Err.HelpContext)
        Resume 1

    End Function

    Public Function convBCD(ByVal B As Byte) As Byte
        Dim n1, n2, m As Byte
        ' Turns each nibble into an ASCII hex digit. Or 48 gives codes 48–57 ("0"–"9") for nibbles
        ' 0–9; for 10–15 it gives 58–63, and adding 7 moves those to 65–70 ("A"–"F"). For &H3C, 3
        ' becomes 51 ("3") and 12 becomes 60, then 67 ("C").
        m = (B \ 16) Or 48
        If m > 57 Then m = m + 7
        n1 = m
        m = (B Mod 16) Or 48
        If m > 57 Then m = m + 7
        n2 = m
        convBCD = Chr(n1) & Chr(n2)
    End Function

    Public Function getNthBit(ByVal value As Byte, ByVal startBit As Byte, Optional ByVal stopBit As Byte = 0) As Byte
        Dim temp As String

        ' temp lists the most significant bit first, so bit n is at index 7 - n. A stopBit of 0
        ' asks for one bit; otherwise bits startBit to stopBit are read as one number. For &HB4
        ' ("10110100"), bits 2 to 4 are the three characters from index 3, "101", which gives 5.
        temp = make8BitString(value)
        '0 en sa etaki bit
        If stopBit = 0 Then
            getNthBit = Convert.ToInt16(temp.Substring((7 - startBit), 1), 2)
        Else
            getNthBit = Convert.ToInt16(temp.Substring((7 - stopBit), (stopBit - startBit) + 1), 2)
        End If
    End Function

    Public Function LongToBinary(ByVal long_value As Long, Optional ByVal separate_bytes As Boolean = True) As String
        ' Convert the number into 8 hex digits.
        Dim hex_str As String
        Dim bin_str As String
        Dim i As Integer
        Dim j As Integer
        Dim nibble As Integer ' A hex digit.
        Dim bit_value As Integer

        ' ToString("X") gives up to 16 hex digits, and negatives appear in two's-complement form.
        ' Padding to 16 digits makes every result exactly 64 bits long.
        hex_str = long_value.ToString("X")
        ' Add leading 0s.
        hex_str = New String("0"c, 16 - hex_str.Length) & hex_str

        bin_str = ""
        For i = 0 To 15
            ' Get the next nibble.
            nibble = Integer.Parse( _
                hex_str.Substring(i, 1), _
                Globalization.NumberStyles.HexNumber)
            ' Convert the nibble into binary.
            bit_value = &H8
            ' Tests the nibble against 8, 4, 2 and 1 in that order, so bits come out most
            ' significant first.
            For j = 0 To 3
                If (nibble And bit_value) <> 0 Then
                    bin_str &= "1"
                Else
                    bin_str &= "0"
                End If
                bit_value \= 2
            Next j
        Next i

        ' Insert blanks between the bytes if desired.
        If separate_bytes Then
            Dim result As String = ""
            ' Cuts the 64 characters into eight groups of eight and drops the trailing blank. 5
            ' therefore becomes "&B00000000 ... 00000101", with seven separating spaces.
            For i = 0 To bin_str.Length - 8 Step 8
                result &= bin_str.Substring(i, 8) & " "
            Next i
            bin_str = result.Substring(0, result.Length - 1)
        End If

        ' BinaryToLong strips this "&B" prefix, so the two functions round-trip.
        Return "&B" & bin_str
    End Function

    Public Function BinaryToLong(ByVal binary_value As String) As Long
        Dim hex_value As String
        Dim nibble As Integer
        Dim bit_test As Integer
        Dim i As Integer
        Dim j As Integer

        ' Strip leading &B and blanks.
        binary_value = binary_value.Trim().ToUpper()
        ' Accepts the exact output of LongToBinary, a prefix in either case, and blanks anywhere
        ' in the text.
        If binary_value.StartsWith("&B") _
            Then binary_value = binary_value.Substring(2)
        ' After the blanks are removed, the text is left-padded to 64 characters. Input with more
        ' than 64 digits makes the pad count negative, and New String then throws.
        binary_value = binary_value.Replace(" ", "")

        ' Pad to 64 bits.
        binary_value = New String("0"c, 64 - binary_value.Length) _
            & binary_value

        ' Convert into hex.
        hex_value = ""
        ' Each of the 16 groups of four characters becomes one hex digit.
        For i = 0 To 15
            bit_test = 1
            nibble = 0
            ' j runs from right to left, so weights 1, 2, 4 and 8 match a group's last character
            ' through its first. Any character other than "1" counts as 0, and "0101" gives 5.
            For j = 3 To 0 Step -1
                If binary_value.Substring(i * 4 + j, 1).Equals("1") _
                    Then nibble += bit_test
                bit_test *= 2
            Next j
            hex_value = hex_value & nibble.ToString("X")
        Next i

        ' Parsing all 16 digits with HexNumber gives the two's-complement Long, so a leading 1 bit
        ' produces a negative result, matching LongToBinary.
        Return Int64.Parse(hex_value, _
            Globalization.NumberStyles.HexNumber)
    End Function

    Public Function formatHexData(ByVal value As String) As String
        ' Pads to at least two characters and keeps the last two: "A" gives "0A", and "123" is cut
        ' to "23".
        formatHexData = ("00" & value).Substring(Len("00" & value) - 2, 2)
    End Function

    <STAThread()> _
    Public Sub main()
        ' LocRM is set first, so it exists before any form is constructed or shown.
        LocRM = New System.Resources.ResourceManager("ZALNOLIA.strResources", GetType(frmMain).Assembly)
        paramWindow = New frmParameters
        ' Application.Run blocks until the settings form closes. Whatever that run leaves in
        ' saveOptions and saveContinue decides what happens next.
        Application.Run(mainSettings)

        ' When saveOptions is set, a fresh main form and parameter window are built and
        ' saveOptions is cleared. The main form then runs modally, and the application exits once
        ' that dialog closes.
        If saveOptions Then
            mainForm = New frmMain
            paramWindow = New frmParameters
            saveOptions = False
            mainForm.ShowDialog()
            Application.Exit()
        Else
            ' Otherwise the program ends. A reinstall message appears first only when saveContinue
            ' is set and the language is "en" or "tr"; any other language exits without a message.
            If saveContinue Then
                If language = "en" Then
                    MsgBox("Read config file error. Uninstall the RAINBOW from Start-Control Panel-Add/Remove program. If exist, desktop shortcut and 'C:\Program Files\RAINBOW\RAINBOW' directory must be deleted ! After than install the RAINBOW within new directory 'C:\Program Files\MONITOR'.")
                ElseIf language = "tr" Then
                    MsgBox("Ayar dosyası okunamıyor. RAINBOW'u program ekleden kaldırınız, varsa RAINBOW dizinini ve kısayolunu siliniz, daha sonra RAINBOW'u başka bir yere yeniden kurunuz.")
                End If
            End If
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' objForm is late-bound, so Name and Controls are resolved at run time. For a form named
    ''' frmParameters, only the direct children of TabPage1 inside TabControl1 are searched; for any
    ''' other form, only its top-level controls are searched. Deeper controls are never reached, and
    ''' the result is Nothing when no name matches.
    ''' </summary>
    Public Function GetControl(ByVal objForm As Object, ByVal name As String) As Control
        Dim ctl As Control

        If objForm.name = "frmParameters" Then
            For Each ctl In objForm.controls
                If ctl.Name = "TabControl1" Then
                    With CType(ctl, TabControl)
                        For Each item As TabPage In .TabPages
                            If item.Name = "TabPage1" Then
                                For Each subCtl As Control In item.Controls
                                    If subCtl.Name = name Then
                                        GetControl = subCtl
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End With
                End If
            Next
        Else
            For Each ctl In objForm.Controls
                If ctl.Name = name Then
                    GetControl = ctl
                    Exit Function
                End If
            Next
        End If
    End Function

    Public Sub ShowForm(ByVal Form As Form)
        ' Show the form with it's opacity set to 0.
        Dim sngVal As Single
        Dim tmrTimer As Single
        Dim increment As Single

        ' Fades the form in by busy-waiting on DateAndTime.Timer without DoEvents, so the calling
        ' thread is occupied until Opacity reaches 1. Every pass of the inner loop adds 0.003, so
        ' the fade speed depends on loop speed and Timer resolution, not on a fixed duration.
        With Form
            .Opacity = 0
            increment = 0.003
            tmrTimer = 0.0001

            Do While .Opacity < 1
                sngVal = DateAndTime.Timer 'Timer is pegged to the fraction of a second
                Do While DateAndTime.Timer < sngVal + tmrTimer
                    .Opacity = .Opacity + increment
                Loop
            Loop
        End With
    End Sub

    Public Sub HideForm(ByVal Form As Form)
        ' Hide the form by stepping down it's opacity
        Dim sngVal As Single
        Dim tmrTimer As Single
        Dim increment As Single

        ' Fades only down to 0.16, so the form stays faintly visible and is not hidden. DoEvents
        ' runs once per outer pass, so queued messages are handled during the fade.
        With Form
            increment = 0.003
            tmrTimer = 0.0001

            Do While .Opacity > 0.16
                System.Windows.Forms.Application.DoEvents()
                sngVal = DateAndTime.Timer 'Timer is pegged to the fraction of a second
                Do While DateAndTime.Timer < sngVal + tmrTimer
                    .Opacity = .Opacity - increment
                Loop
            Loop
        End With
    End Sub

    Public Function getGauge1(ByVal frmCtl As Control, ByVal gaugeName As String)
        ' Returns the child of frmCtl with the given name only if its runtime type is one of the
        ' three listed gauge classes, fetched again through GetControl. Otherwise the result stays
        ' the empty string, so the untyped result is either a gauge or "".
        getGauge1 = ""
        ' The loop variable is the module-level ctl, which is why it is cleared after the loop.
        For Each ctl In frmCtl.Controls
            If ctl.Name = gaugeName Then
                If ctl.GetType().ToString() = "AxdtkmGauge1.AxctlGauge" Then
                    Dim ctlTestGauge As AxdtkmGauge1.AxctlGauge
                    ctlTestGauge = GetControl(frmCtl, ctl.Name)
                    getGauge1 = ctlTestGauge
                End If

                If ctl.GetType().ToString() = "AxdtkmGauge2.AxctlGauge" Then
                    Dim ctlTestGauge As AxdtkmGauge2.AxctlGauge
                    ctlTestGauge = GetControl(frmCtl, ctl.Name)
                    getGauge1 = ctlTestGauge
                End If

                If ctl.GetType().ToString() = "AxdtkmGauge3.AxctlGauge" Then
                    Dim ctlTestGauge As AxdtkmGauge3.AxctlGauge
                    ctlTestGauge = GetControl(frmCtl, ctl.Name)
                    getGauge1 = ctlTestGauge
                End If
            End If
        Next
        ctl = Nothing
    End Function

    Public Function countZeros(ByVal data As String) As Integer
        ' Starts at index 1 and skips the first character. In cBIN output for a positive number
        ' that character is always "1", so no zero is missed: "10100" gives 3, and "0" gives 0
        ' because the loop does not run.
        countZeros = 0
        For i = 1 To Len(data) - 1 'data as string length
            If data.Substring(i, 1) = 0 Then
                countZeros = countZeros + 1
            End If
        Next
    End Function

    ''' <summary>
    ''' Counts changes in DateAndTime.Timer rounded to a whole second. lastSecond starts at 0, so
    ''' the first pass counts at once, and the loop ends when the count exceeds delaySeconds.
    ''' Delay(2) counts 1 immediately and returns after two more changes, roughly two seconds.
    ''' DoEvents keeps the UI responsive, so other handlers can run during the wait.
    ''' </summary>
    Public Sub Delay(ByVal delaySeconds As Integer)
        Dim currentTime As Integer
        Dim secondsCounted As Integer
        Dim lastSecond As Integer

        secondsCounted = 0
        lastSecond = 0

        Do Until secondsCounted > (delaySeconds)
            System.Windows.Forms.Application.DoEvents()
            currentTime = DateAndTime.Timer
            If currentTime <> lastSecond Then
                lastSecond = DateAndTime.Timer
                secondsCounted = secondsCounted + 1
            End If
        Loop
    End Sub

    Public Function ExtractNumbers(ByVal p_sNumericString As String) As String
        ' This Function returns all numerical places on a string

        ExtractNumbers = ""

        ' Recursive: each call keeps the first character if IsNumeric accepts it, then recurses on
        ' the rest, so "a1b2" gives "12". The empty string ends the recursion, and the depth
        ' equals the string length.
        If p_sNumericString <> "" Then ' If there are numbers, work

            Trim(p_sNumericString)

            If IsNumeric(Left(p_sNumericString, 1)) Then
                ExtractNumbers = ExtractNumbers & Left(p_sNumericString, 1) & ExtractNumbers(Right(p_sNumericString, Len(p_sNumericString) - 1))

            Else
                ExtractNumbers = ExtractNumbers & ExtractNumbers(Right(p_sNumericString, Len(p_sNumericString) - 1))
            End If
        End If
    End Function

    Public Sub updateStatus(ByVal flashCommand As String)
        ' partNo is set before SendMessage, so the memory-write message goes out with part number
        ' 129. mainForm must already exist, and main creates it only on the saveOptions path.
        mainForm.partNo = 129
        mainForm.SendMessage(frmMain.messageTypes.message_307_memory_write, flashCommand)
        mainForm.Log("update'ten geliyo")
    End Sub

    Public Function getReport(ByVal data_name As String, ByVal data_date As String, ByVal count As Integer) As ADODB.Recordset
        Dim dbCon As New ADODB.Connection
        Dim rs As ADODB.Recordset
        ' The ODBC string names the .mdb driver with reports/report.txt as its file, resolved
        ' against the current directory. The client-side cursor is what lets the recordset be
        ' detached below.
        With dbCon
            .Open("Driver={Microsoft Access Driver (*.mdb)};Dbq=reports/report.txt;")
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
        End With
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = dbCon
        ' Single quotes in both inputs are doubled before the values go into the SQL text.
        ' data_date is compared with the first eight characters of each stored data_date, so a day
        ' prefix selects all of that day's rows for the name, oldest first.
        cmd.CommandText = "SELECT * FROM tbl_data WHERE data_name = '" & Replace(data_name, "'", "''") & "' AND LEFT(data_date,8) = '" & Replace(data_date, "'", "''") & "' ORDER BY data_date ASC"
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        rs = New ADODB.Recordset
        Try
            rs = cmd.Execute
            ' An empty result, with EOF and BOF both true, is returned as it is. Otherwise the
            ' cursor moves count rows past the first record.
            If rs.EOF And rs.BOF Then
            Else
                rs.MoveFirst()
                rs.Move(count)
            End If
            ' Detaching the recordset lets it outlive the connection that Finally closes. If
            ' Execute throws, the connection is still closed and the exception reaches the caller.
            rs.ActiveConnection = Nothing
        Finally
            dbCon.Close()
        End Try
        Return rs
    End Function

    Public Enum dateTypes
        dateStr
        hourStr
        minStr
    End Enum

    Public Function formatDateStr(ByVal dateStr As String, ByVal type As dateTypes) As String
        Dim result As String
        Dim minStr As String
        ' Reads fixed positions of a YYYYMMDDhhmm-style string: year 0–3, month 4–5, day 6–7, hour
        ' 8–9, minute 10–11. Substring(10, 2) runs before the type is checked, so any string
        ' shorter than 12 characters throws ArgumentOutOfRangeException whatever the type.
        minStr = dateStr.Substring(10, 2)
        result = minStr
        If type = dateTypes.dateStr Then
            ' The dateStr type reorders the parts into "DD.MM.YYYY".
            result = dateStr.Substring(6, 2) + "." + dateStr.Substring(4, 2) + "." + dateStr.Substring(0, 4)
        ElseIf type = dateTypes.hourStr Then
            result = dateStr.Substring(8, 2)
        ElseIf type = dateTypes.minStr Then
            result = dateStr.Substring(10, 2)
        End If
        Return result
    End Function

    Public Function getReportTXT(ByVal data_name As String, ByVal data_date As String) As ADODB.Recordset
        Dim dbCon As New ADODB.Connection
        Dim rs As ADODB.Recordset
        With dbCon
            ' The text driver treats the reports directory as the database and report.txt as a
            ' table, so the file must supply the three columns the query names. Unlike getReport,
            ' this leaves the cursor at the start and does not check for an empty result.
            .Open("Driver={Microsoft Text Driver (*.txt; *.csv)};Dbq=reports; Extensions=asc,csv,tab,txt")
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
        End With
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = dbCon
        cmd.CommandText = "SELECT data_name,data_date,data_value FROM report.txt WHERE data_name = '" & Replace(data_name, "'", "''") & "' AND LEFT(data_date,8) = '" & Replace(data_date, "'", "''") & "' ORDER BY data_date ASC"
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        rs = New ADODB.Recordset
        Try
            rs = cmd.Execute
            rs.ActiveConnection = Nothing
        Finally
            dbCon.Close()
        End Try
        Return rs
    End Function

    Public Function getEncrypted(ByVal Text As String) As String
        Dim l_Key As String
        ' The key is the fixed key string cut to the text's length. XOR output is as long as its
        ' input, so getDecrypted derives the same key prefix for the scrambled text. Text longer
        ' than the key string leaves Mid returning nothing for the later positions, and Asc then
        ' throws.
        l_Key = Mid("ENCRYPTION_KEY_PLACEHOLDER", 1, Len(Text))

        Dim strResult As String
        strResult = EnCrypt(Text, l_Key)

        Return strResult
    End Function

    Public Function getDecrypted(ByVal Text As String) As String
        Dim l_Key As String
        l_Key = Mid("ENCRYPTION_KEY_PLACEHOLDER", 1, Len(Text))

        Dim strResult As String
        strResult = DeCrypt(Text, l_Key)

        Return strResult
    End Function

    Public Function EnCrypt(ByVal strCryptThis As String, ByVal g_Key As String) As String
        Dim lKeyChar, lStrChar, CryptResult As String
        Dim lInt2 As Integer
        Dim strReturn As String
        strReturn = ""
        ' XORs each character code with the key character at the same position, and applying the
        ' same key again restores the text. With key "B" (66), "A" (65) becomes Chr(3), and Chr(3)
        ' becomes "A" again. Asc and Chr use the ANSI code page, and a character equal to its key
        ' character becomes Chr(0).
        For lInt2 = 1 To Len(strCryptThis)
            lKeyChar = Asc(Mid(g_Key, lInt2, 1))
            lStrChar = Asc(Mid(strCryptThis, lInt2, 1))
            CryptResult = CLng(lKeyChar) Xor CLng(lStrChar)
            strReturn = strReturn + Chr(CryptResult)
        Next
        EnCrypt = strReturn
    End Function

    Public Function DeCrypt(ByVal strEncrypted As String, ByVal g_Key As String) As String
        Dim lKeyChar, lStrChar, CryptResult As String
        Dim lInt2 As Integer
        Dim strReturn As String
        strReturn = ""
        ' Same body as EnCrypt because XOR is its own inverse. The key must be at least as long as
        ' the input.
        For lInt2 = 1 To Len(strEncrypted)
            lKeyChar = Asc(Mid(g_Key, lInt2, 1))
            lStrChar = Asc(Mid(strEncrypted, lInt2, 1))
            CryptResult = CLng(lKeyChar) Xor CLng(lStrChar)
            strReturn = strReturn + Chr(CryptResult)
        Next
        DeCrypt = strReturn
    End Function

    Private Declare Function InternetAttemptConnect Lib "wininet" (ByVal dwReserved As Integer) As Integer
    Public Function InternetConnectionExists() As Boolean
        ' InternetAttemptConnect from wininet returns 0 (ERROR_SUCCESS) when the attempt succeeds,
        ' so any other code maps to False.
        Return InternetAttemptConnect(0) = 0
    End Function

    'word uzunlugu 4 byte dır. iki word arttıkça adres 4 er artmaktadır.
    '. 14. byte'tan basla
    '1. word -> 14. byte
    '2. word -> 14. byte
    '3. word -> 18. byte
    '4. word -> 22. byte
    Public Function formatSixByteData(ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal byte3 As Byte, ByVal byte4 As Byte, _
                                      ByVal byte5 As Byte, ByVal byte6 As Byte) As Double
        Dim loWord As Double
        Dim hiWord As Double

        ' Bytes 1–3 form one low-byte-first value, which is then replaced by the count of zero
        ' digits in its binary text after the first digit. Bytes 4–6 form a second value the same
        ' way, and the result is 24 times the second plus that count. Bytes (4, 0, 0) give 4,
        ' written "100" with two zeros; with bytes (2, 0, 0) after them, the result is 24 × 2 + 2
        ' = 50.
        loWord = CDouble(CWord(byte1, byte2), CWord(byte3, 0))
        loWord = countZeros(cBIN(loWord))
        hiWord = CDouble(CWord(byte4, byte5), CWord(byte6, 0))
        formatSixByteData = (24 * hiWord) + loWord
    End Function

    Public Sub getProgramParamArray(ByVal arrName() As byteType, ByVal startIndex As Integer, ByVal length As Integer, _
                                    ByVal bytesLength As Integer)
        ' Loads length + 1 words, because the bound is inclusive, from startIndex onward, two
        ' bytes each combined with CWord. WORKOUT at 116 with length 6 reads seven words from
        ' bytes 116–129. Arrays are references, so the caller's elements are filled even though
        ' arrName is ByVal.
        Dim i As Integer = 0
        For i = 0 To length
            ' "527", "537" or "547" selects eepromBuf527 and anything else selects eepromBuf. All
            ' the table, counter and journal helpers use this same test.
            If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
                arrName(i).LowByte = eepromBuf527(startIndex + (i * 2))
                arrName(i).HighByte = eepromBuf527(startIndex + (i * 2) + 1)
            Else
                arrName(i).LowByte = eepromBuf(startIndex + (i * 2))
                arrName(i).HighByte = eepromBuf(startIndex + (i * 2) + 1)
            End If
            arrName(i).Value = CWord(arrName(i).LowByte, arrName(i).HighByte)
            arrName(i).BytesLength = bytesLength
        Next
    End Sub

    Public Sub splitProgramParamArray(ByVal arrName() As byteType, ByVal startIndex As Integer, ByVal length As Integer, _
                                      ByVal bytesLength As Integer)
        ' Reverse of getProgramParamArray: writes LowByte and HighByte back at startIndex + 2i for
        ' length + 1 entries. Value and BytesLength are not written, so an edited word must be
        ' split into its two bytes first.
        Dim i As Integer = 0
        For i = 0 To length
            If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
                eepromBuf527(startIndex + (i * 2)) = arrName(i).LowByte
                eepromBuf527(startIndex + (i * 2) + 1) = arrName(i).HighByte
            Else
                eepromBuf(startIndex + (i * 2)) = arrName(i).LowByte
                eepromBuf(startIndex + (i * 2) + 1) = arrName(i).HighByte
            End If
        Next
    End Sub

    Public Sub getProgramSensorArray(ByVal arrName() As sensorType, ByVal startIndex As Integer, ByVal length As Integer)
        ' Each entry takes four bytes: the resistor word, then the value word, each low byte
        ' first. With length 5 it reads six entries, so OIL_TBL at 130 covers 130–153 and TEMP_TBL
        ' at 154 covers 154–177, just before INDEF at 178.
        Dim i As Integer = 0
        For i = 0 To length
            If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
                arrName(i).Resistor = CWord(eepromBuf527(startIndex + (i * 4)), eepromBuf527(startIndex + (i * 4) + 1))
                arrName(i).Value = CWord(eepromBuf527(startIndex + (i * 4) + 2), eepromBuf527(startIndex + (i * 4) + 3))
            Else
                arrName(i).Resistor = CWord(eepromBuf(startIndex + (i * 4)), eepromBuf(startIndex + (i * 4) + 1))
                arrName(i).Value = CWord(eepromBuf(startIndex + (i * 4) + 2), eepromBuf(startIndex + (i * 4) + 3))
            End If
        Next
    End Sub

    Public Sub splitProgramSensorArray(ByVal arrName() As sensorType, ByVal startIndex As Integer, ByVal length As Integer)
        ' Writes each entry's four bytes back with loByte and hiByte. The Double fields pass
        ' through an Integer conversion, and anything above 16 bits is dropped, so 70000 is stored
        ' as 4464.
        Dim i As Integer = 0
        For i = 0 To length
            If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
                eepromBuf527(startIndex + (i * 4)) = loByte(arrName(i).Resistor)
                eepromBuf527(startIndex + (i * 4) + 1) = hiByte(arrName(i).Resistor)
                eepromBuf527(startIndex + (i * 4) + 2) = loByte(arrName(i).Value)
                eepromBuf527(startIndex + (i * 4) + 3) = hiByte(arrName(i).Value)
            Else
                eepromBuf(startIndex + (i * 4)) = loByte(arrName(i).Resistor)
                eepromBuf(startIndex + (i * 4) + 1) = hiByte(arrName(i).Resistor)
                eepromBuf(startIndex + (i * 4) + 2) = loByte(arrName(i).Value)
                eepromBuf(startIndex + (i * 4) + 3) = hiByte(arrName(i).Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes two sets of passes over indices first to last, each comparing entry x with x + 1, so
    ''' the entry at last + 1 also takes part. The first set is a bubble sort by Resistor in
    ''' ascending order; the second moves every entry whose Resistor is 0 towards the end.
    ''' </summary>
    Private Sub sortMyArray(ByVal sortarray() As sensorType, ByVal first As Integer, ByVal last As Integer)
        Dim sortVariable As sensorType
        Dim x As Integer
        Dim y As Integer

        For y = first To last Step 1
            For x = first To last Step 1
                If sortarray(x).Resistor > sortarray(x + 1).Resistor Then
                    sortVariable.Resistor = sortarray(x).Resistor
                    sortVariable.Value = sortarray(x).Value
                    sortarray(x).Resistor = sortarray(x + 1).Resistor
                    sortarray(x).Value = sortarray(x + 1).Value
                    sortarray(x + 1).Resistor = sortVariable.Resistor
                    sortarray(x + 1).Value = sortVariable.Value
                End If
            Next
        Next y

        ' Example: with resistors 0, 30, 10, 0, 20, 5, 0 in indices 0–6 and last = 5, the first
        ' set gives 0, 0, 0, 5, 10, 20, 30. This set then turns that into 5, 10, 20, 30, 0, 0, 0,
        ' so zero points follow the others.
        For y = first To last Step 1
            For x = first To last Step 1
                If sortarray(x).Resistor = 0 Then 'resistor yerine value olsa da ona göre yapıyor.
                    sortVariable.Resistor = sortarray(x).Resistor
                    sortVariable.Value = sortarray(x).Value
                    sortarray(x).Resistor = sortarray(x + 1).Resistor
                    sortarray(x).Value = sortarray(x + 1).Value
                    sortarray(x + 1).Resistor = sortVariable.Resistor
                    sortarray(x + 1).Value = sortVariable.Value
                End If
            Next
        Next y
    End Sub

    Public Function overWriteProgramMessage307() As String
        Dim i As Integer
        Dim outstring As String
        outstring = ""
        ' Packs the edited fields back into the 256-byte image. The table helpers choose their
        ' buffer from chooseDevice, while every direct assignment below writes eepromBuf.
        splitProgramParamArray(WORKOUT, 116, 6, 2)
        '5'swap betwen sensor1,5, 4'swap beetwen sensor2,4.
        sortMyArray(OIL_TBL, 0, 5)
        ' Both tables are sorted by resistor before they are written, so the stored order can
        ' differ from the order they were edited in.
        sortMyArray(TEMP_TBL, 0, 5)

        splitProgramSensorArray(OIL_TBL, 130, 5)
        splitProgramSensorArray(TEMP_TBL, 154, 5)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        eepromBuf(22) = MTR_SPEED
        ' CByte rounds the Double address and throws OverflowException for values outside 0–255.
        eepromBuf(23) = CByte(MOD_ADDRESS)
        eepromBuf(24) = IDLE_TIM

        ' The five run-hour bytes are written only when parameterHoursModified is True; otherwise
        ' the bytes already in the buffer stay.
        If parameterHoursModified = True Then
            eepromBuf(40) = HOURS_Byte40                    'TOTAL RUN HOURS LOW BYTE
            eepromBuf(41) = HOURS_Byte41                    'TOTAL RUN HOURS LOW MIDDLE BYTE
            eepromBuf(42) = HOURS_Byte42                    'TOTAL RUN HOURS HIGH MIDDLE BYTE
            eepromBuf(43) = HOURS_Byte43                    'TOTAL RUN HOURS HIGH BYTE
            eepromBuf(44) = HOURS_Byte44                    'total run  te & acc minutes
        End If

        ' INDEF 0–7 fill bytes 178–185 and RELAY_CNF 0–17 fill bytes 186–203, the same positions
        ' the unpacker reads.
        For i = 0 To 7
            eepromBuf(178 + i) = INDEF(i)
        Next

        For i = 0 To 17
            eepromBuf(186 + i) = RELAY_CNF(i)
        Next

        ' Word settings are stored low byte first from their byteType halves; their Value fields
        ' are not used here.
        eepromBuf(204) = RATIO.LowByte
        eepromBuf(205) = RATIO.HighByte
        eepromBuf(206) = OIL_SENSOR
        eepromBuf(207) = TEMP_SENSOR
        eepromBuf(208) = HOLDOFF

        eepromBuf(209) = OIL_STOP
        eepromBuf(210) = OIL_WARN
        eepromBuf(211) = TEMP_STOP
        eepromBuf(212) = TEMP_WARN
        eepromBuf(213) = FR_H_STOP
        eepromBuf(214) = FR_H_WARN
        eepromBuf(215) = FR_L_STOP
        eepromBuf(216) = FR_L_WARN
        eepromBuf(217) = GEN_HIGH
        eepromBuf(218) = GEN_LOW
        eepromBuf(219) = MAINS_HIGH
        eepromBuf(220) = MAINS_LOW
        eepromBuf(221) = VOLT_HYST
        eepromBuf(222) = BAT_STOP
        eepromBuf(223) = BAT_WARN

        eepromBuf(224) = BAT_LOW
        eepromBuf(225) = OVERCURR.LowByte
        eepromBuf(226) = OVERCURR.HighByte
        eepromBuf(227) = EXC_POWER.LowByte
        eepromBuf(228) = EXC_POWER.HighByte
        eepromBuf(229) = OVL_TIMOUT
        eepromBuf(230) = STARTS
        eepromBuf(231) = HEAT_TEMP

        eepromBuf(232) = STOP_TIM
        eepromBuf(233) = START_TIM
        eepromBuf(234) = PREH_TIM
        eepromBuf(235) = ST_WT_TIM

        eepromBuf(236) = FUEL_TIM
        eepromBuf(237) = COOL_TIM
        eepromBuf(238) = LINE_TIM
        eepromBuf(239) = GC_TIM

        eepromBuf(240) = MC_TIM
        eepromBuf(241) = HEAT_TIM
        eepromBuf(242) = HORN_TIM

        eepromBuf(243) = OPMODE_1
        eepromBuf(244) = OPMODE_2

        eepromBuf(245) = SERV_HOURS
        eepromBuf(246) = SERV_PER
        eepromBuf(247) = CLK_ADJ
        eepromBuf(248) = MAX_RUNTIM
        eepromBuf(249) = PASS.LowByte
        eepromBuf(250) = PASS.HighByte
        eepromBuf(251) = ExerStartDay


        eepromBuf(252) = ExerDuration


        eepromBuf(244) = OPMODE_2

        eepromBuf(253) = OPMODE_3

        ' Byte 254 is not written by this packer; the 512-byte packer puts CANSEL there.
        eepromBuf(255) = SerialLetter

        ' The returned string is always empty; the call's effect is the updated buffer.
        overWriteProgramMessage307 = outstring
    End Function

    ''' <summary>
    ''' Uses the same positions as overWriteProgramMessage307 up to byte 253, but writes the
    ''' 512-byte eepromBuf527, then adds bytes 254–255 and the region from 257 onward.
    ''' </summary>
    Public Function overWriteProgramMessage527() As String
        Dim i As Integer
        Dim outstring As String
        outstring = ""
        splitProgramParamArray(WORKOUT, 116, 6, 2)
        '5'swap betwen sensor1,5, 4'swap beetwen sensor2,4.
        sortMyArray(OIL_TBL, 0, 5)
        sortMyArray(TEMP_TBL, 0, 5)

        splitProgramSensorArray(OIL_TBL, 130, 5)
        splitProgramSensorArray(TEMP_TBL, 154, 5)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        eepromBuf527(22) = MTR_SPEED
        eepromBuf527(23) = CByte(MOD_ADDRESS)
        eepromBuf527(24) = IDLE_TIM

        If parameterHoursModified = True Then
            eepromBuf527(40) = HOURS_Byte40                    'TOTAL RUN HOURS LOW BYTE
            eepromBuf527(41) = HOURS_Byte41                    'TOTAL RUN HOURS LOW MIDDLE BYTE
            eepromBuf527(42) = HOURS_Byte42                    'TOTAL RUN HOURS HIGH MIDDLE BYTE
            eepromBuf527(43) = HOURS_Byte43                    'TOTAL RUN HOURS HIGH BYTE
            eepromBuf527(44) = HOURS_Byte44                    'total run  te & acc minutes
        End If

        For i = 0 To 7
            eepromBuf527(178 + i) = INDEF(i)
        Next

        For i = 0 To 17
            eepromBuf527(186 + i) = RELAY_CNF(i)
        Next

        eepromBuf527(204) = RATIO.LowByte
        eepromBuf527(205) = RATIO.HighByte
        eepromBuf527(206) = OIL_SENSOR
        eepromBuf527(207) = TEMP_SENSOR
        eepromBuf527(208) = HOLDOFF

        eepromBuf527(209) = OIL_STOP
        eepromBuf527(210) = OIL_WARN
        eepromBuf527(211) = TEMP_STOP
        eepromBuf527(212) = TEMP_WARN
        eepromBuf527(213) = FR_H_STOP
        eepromBuf527(214) = FR_H_WARN
        eepromBuf527(215) = FR_L_STOP
        eepromBuf527(216) = FR_L_WARN
        eepromBuf527(217) = GEN_HIGH
        eepromBuf527(218) = GEN_LOW
        eepromBuf527(219) = MAINS_HIGH
        eepromBuf527(220) = MAINS_LOW
        eepromBuf527(221) = VOLT_HYST
        eepromBuf527(222) = BAT_STOP
        eepromBuf527(223) = BAT_WARN

        eepromBuf527(224) = BAT_LOW
        eepromBuf527(225) = OVERCURR.LowByte
        eepromBuf527(226) = OVERCURR.HighByte
        eepromBuf527(227) = EXC_POWER.LowByte
        eepromBuf527(228) = EXC_POWER.HighByte
        eepromBuf527(229) = OVL_TIMOUT
        eepromBuf527(230) = STARTS
        eepromBuf527(231) = HEAT_TEMP

        eepromBuf527(232) = STOP_TIM
        eepromBuf527(233) = START_TIM
        eepromBuf527(234) = PREH_TIM
        eepromBuf527(235) = ST_WT_TIM

        eepromBuf527(236) = FUEL_TIM
        eepromBuf527(237) = COOL_TIM
        eepromBuf527(238) = LINE_TIM
        eepromBuf527(239) = GC_TIM

        eepromBuf527(240) = MC_TIM
        eepromBuf527(241) = HEAT_TIM
        eepromBuf527(242) = HORN_TIM

        eepromBuf527(243) = OPMODE_1
        eepromBuf527(244) = OPMODE_2

        eepromBuf527(245) = SERV_HOURS
        eepromBuf527(246) = SERV_PER
        eepromBuf527(247) = CLK_ADJ
        eepromBuf527(248) = MAX_RUNTIM
        eepromBuf527(249) = PASS.LowByte
        eepromBuf527(250) = PASS.HighByte
        eepromBuf527(251) = ExerStartDay

        eepromBuf527(252) = ExerDuration

        eepromBuf527(253) = OPMODE_3

        ' CANSEL and GAS_TIM are Doubles, so these assignments convert them to Byte, which throws
        ' outside 0–255.
        eepromBuf527(254) = CANSEL
        eepromBuf527(255) = GAS_TIM

        'writing telno of 1
        For i = 0 To 15
            ' Each number takes 16 bytes, one digit per byte stored as its numeric value, with 255
            ' filling unused places. An empty number or "0" writes sixteen 255s. "123" becomes 1,
            ' 2, 3 followed by thirteen 255s, and a non-digit character makes CByte throw.
            If TELNO1 = "" Or TELNO1 = "0" Then
                eepromBuf527(257 + i) = 255

            ElseIf i < TELNO1.Length Then
                eepromBuf527(257 + i) = CByte(TELNO1.Substring(i, 1))

            Else
                eepromBuf527(257 + i) = 255
            End If
        Next

        ' writing telno of 2
        For i = 0 To 15
            If TELNO2 = "" Or TELNO2 = "0" Then
                eepromBuf527(273 + i) = 255

            ElseIf i < TELNO2.Length Then
                eepromBuf527(273 + i) = CByte(TELNO2.Substring(i, 1))

            Else
                eepromBuf527(273 + i) = 255
            End If
        Next

        ' siid writing
        For i = 0 To 19
            ' The site id is 20 character codes at 289–308, padded with 32 (space) and cut after
            ' 20 characters. The unpacker trims that padding.
            If i < SIID.Length Then
                eepromBuf527(289 + i) = Asc(SIID.Substring(i, 1))
            Else
                eepromBuf527(289 + i) = 32
            End If
        Next

        ' writing telno of 3
        For i = 0 To 15
            ' The third number follows the site id at 309–324, with the same 16-byte rule as the
            ' first two.
            If TELNO3 = "" Or TELNO3 = "0" Then
                eepromBuf527(309 + i) = 255

            ElseIf i < TELNO3.Length Then
                eepromBuf527(309 + i) = CByte(TELNO3.Substring(i, 1))

            Else
                eepromBuf527(309 + i) = 255
            End If
        Next

        eepromBuf527(325) = low_fuel_warning
        ' Bytes 326–340 are written only for "547". Bytes 328–330 and 338 keep their current
        ' contents, and the three words are written low byte first.
        If chooseDevice = "547" Then
            eepromBuf527(326) = low_fuel_shutdown
            eepromBuf527(327) = lcd_contrast
            eepromBuf527(331) = OPMODE_4
            eepromBuf527(332) = secondaryLang
            eepromBuf527(333) = loByte(shed_low)
            eepromBuf527(334) = hiByte(shed_low)
            eepromBuf527(335) = loByte(shed_high)
            eepromBuf527(336) = hiByte(shed_high)
            eepromBuf527(337) = crank_teeth_count
            eepromBuf527(339) = loByte(engine_start_delay)
            eepromBuf527(340) = hiByte(engine_start_delay)
        End If
        overWriteProgramMessage527 = outstring
    End Function

    'bu fonksiyon aslinda manual modification tarafindan kullaniliyor
    Private Function readStat(ByVal B As Byte) As Long
        Dim i As Integer
        Dim temp As String
        Dim pad As Integer

        pad = 0

        If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
            temp = make8BitString(eepromBuf527(B + 1)) & make8BitString(eepromBuf527(B))

            For i = 0 To temp.Length - 1
                ' Rem bitleri kontrol ediyoruz hove mi degil mi die.
                If temp.Substring(i, 1) = 0 Then
                    pad = pad + 1
                End If
            Next

            pad = pad + (16 * eepromBuf527(B + 2)) + (4096 * eepromBuf527(B + 3)) + (1048576 * eepromBuf527(B + 4))
        Else
            temp = make8BitString(eepromBuf(B + 1)) & make8BitString(eepromBuf(B))

            For i = 0 To temp.Length - 1
                ' Rem bitleri kontrol ediyoruz hove mi degil mi die.
                If temp.Substring(i, 1) = 0 Then
                    pad = pad + 1
                End If
            Next

            pad = pad + (16 * eepromBuf(B + 2)) + (4096 * eepromBuf(B + 3)) + (1048576 * eepromBuf(B + 4))
        End If

        readStat = pad
    End Function

    ''' <summary>
    ''' Decodes the six counters at 25, 30, 35, 40, 45 and 50 into the TEMP_ fields only, dividing
    ''' the fourth and fifth by 100 and the sixth by 60. The returned string is empty.
    ''' </summary>
    Public Function formatCounters() As String
        Dim outstring As String
        outstring = ""
        TEMP_ENG_CRANK = readStat(25)
        TEMP_GEN_RUN = readStat(30)
        TEMP_GEN_LOAD = readStat(35)
        TEMP_HOURS_RUN = readStat(40) / 100
        TEMP_SERV_ENG = readStat(45) / 100
        TEMP_SERV_TIME = readStat(50) / 60

        formatCounters = outstring
    End Function

    ''' <summary>
    ''' Unpacks the 256-byte image in eepromBuf into the public fields; it is the reverse of
    ''' overWriteProgramMessage307. The direct reads use eepromBuf, but readStat, Extract,
    ''' ExtractDate and the array helpers follow chooseDevice, so that field must not be a 512-byte
    ''' code when this runs.
    ''' </summary>
    Public Function formatEEPROMMessage() As String
        Dim outstring As String
        outstring = ""
        CALIB_R = CWord(eepromBuf(0), eepromBuf(1))
        Debug.WriteLine(CALIB_R)
        CALIB_S = CWord(eepromBuf(2), eepromBuf(3))
        CALIB_T = CWord(eepromBuf(4), eepromBuf(5))
        CALIB_U = CWord(eepromBuf(6), eepromBuf(7))
        CALIB_V = CWord(eepromBuf(8), eepromBuf(9))
        CALIB_W = CWord(eepromBuf(10), eepromBuf(11))
        CALIB_A1 = CWord(eepromBuf(12), eepromBuf(13))
        CALIB_A2 = CWord(eepromBuf(14), eepromBuf(15))
        CALIB_A3 = CWord(eepromBuf(16), eepromBuf(17))
        CALIB_KW = CWord(eepromBuf(18), eepromBuf(19))
        CALIB_KVA = eepromBuf(20)
        CALIB_BAT = eepromBuf(21)
        MTR_SPEED = eepromBuf(22)
        MOD_ADDRESS = eepromBuf(23)
        IDLE_TIM = eepromBuf(24)
        ENG_CRANK = readStat(25)
        GEN_RUN = readStat(30)
        GEN_LOAD = readStat(35)
        HOURS_RUN = readStat(40) / 100
        SERV_ENG = readStat(45) / 100
        SERV_TIME = readStat(50) / 60
        LAST_JR = eepromBuf(55)
        ' With the inclusive bound, the loop below covers 12 journal entries.
        journalCount = 11

        Dim i As Integer
        Dim defIndex As Integer
        Dim address As Integer
        Dim journalType As Double
        For i = 0 To journalCount
            ' Journal entries are five bytes each from byte 56, so entries 0–11 span 56–115.
            ' Offset 4 holds the type; 255 marks an empty slot, and that JOURNALS entry is then
            ' left unchanged.
            address = 56 + (i * 5)
            journalType = eepromBuf(address + 4)
            If journalType <> 255 Then
                ' Date and time come from bit fields in the first four bytes. Month uses mask 480
                ' (bits 5–8) and minute uses mask 2016 (bits 5–10), each shifted right by 5;
                ' seconds are the low five bits doubled.
                JOURNALS(i).Day = Extract(address + 2, 0, 31, 1)
                JOURNALS(i).Month = ExtractDate(address + 2, 5, 480, 1)
                JOURNALS(i).Year = Extract(address + 3, 1, 127, 1)
                JOURNALS(i).Hour = Extract(address + 1, 3, 31, 1)
                JOURNALS(i).Minute = ExtractDate(address, 5, 2016, 1)
                JOURNALS(i).Second = Extract(address, 0, 31, 2)
                ' Types 128 and 129 map to alarmTypes 0 and 1, types 0–15 to alarmTypes 2, and
                ' types 16–31 to alarmTypes 3. The definition index is type Mod 8: types 0–7 and
                ' 16–23 use indefDefinitions, 8–15 the STOP list and 24–31 the WARN list. Type 26
                ' therefore gives alarmTypes(3) and internalAlarmDefinitions_WARN(2).
                If journalType = 128 Then
                    JOURNALS(i).Type = alarmTypes(0).ToString()
                ElseIf journalType = 129 Then
                    JOURNALS(i).Type = alarmTypes(1).ToString()
                Else
                    If journalType >= 0 And journalType <= 15 Then
                        JOURNALS(i).Type = alarmTypes(2).ToString()
                    ElseIf journalType >= 16 And journalType <= 31 Then
                        JOURNALS(i).Type = alarmTypes(3).ToString()
                    Else
                        JOURNALS(i).Type = "(?)"
                    End If
                    defIndex = CInt(journalType Mod 8)
                    If journalType >= 0 And journalType <= 7 Then
                        JOURNALS(i).Definition = indefDefinitions(defIndex).ToString()
                    ElseIf journalType >= 8 And journalType <= 15 Then
                        JOURNALS(i).Definition = internalAlarmDefinitions_STOP(defIndex).ToString()
                    ElseIf journalType >= 16 And journalType <= 23 Then
                        JOURNALS(i).Definition = indefDefinitions(defIndex).ToString()
                    ElseIf journalType >= 24 And journalType <= 31 Then
                        JOURNALS(i).Definition = internalAlarmDefinitions_WARN(defIndex).ToString()
                    Else
                        JOURNALS(i).Definition = "(?)"
                    End If
                End If
            End If
        Next

        getProgramParamArray(WORKOUT, 116, 6, 2)
        getProgramSensorArray(OIL_TBL, 130, 5)
        getProgramSensorArray(TEMP_TBL, 154, 5)

        For i = 0 To 7
            INDEF(i) = eepromBuf(178 + i)
        Next

        For i = 0 To 17
            RELAY_CNF(i) = eepromBuf(186 + i)
        Next

        RATIO.LowByte = eepromBuf(204)
        RATIO.HighByte = eepromBuf(205)
        ' Value is rebuilt here from the two bytes; the packers write back only the bytes.
        RATIO.Value = CWord(RATIO.LowByte, RATIO.HighByte)
        OIL_SENSOR = eepromBuf(206)
        TEMP_SENSOR = eepromBuf(207)
        HOLDOFF = eepromBuf(208)

        OIL_STOP = eepromBuf(209)
        OIL_WARN = eepromBuf(210)
        TEMP_STOP = eepromBuf(211)
        TEMP_WARN = eepromBuf(212)
        FR_H_STOP = eepromBuf(213)
        FR_H_WARN = eepromBuf(214)
        FR_L_STOP = eepromBuf(215)
        FR_L_WARN = eepromBuf(216)
        GEN_HIGH = eepromBuf(217)
        GEN_LOW = eepromBuf(218)
        MAINS_HIGH = eepromBuf(219)
        MAINS_LOW = eepromBuf(220)
        VOLT_HYST = eepromBuf(221)
        BAT_STOP = eepromBuf(222)
        BAT_WARN = eepromBuf(223)

        BAT_LOW = eepromBuf(224)
        OVERCURR.LowByte = eepromBuf(225)
        OVERCURR.HighByte = eepromBuf(226)
        OVERCURR.Value = CWord(OVERCURR.LowByte, OVERCURR.HighByte)
        EXC_POWER.LowByte = eepromBuf(227)
        EXC_POWER.HighByte = eepromBuf(228)
        EXC_POWER.Value = CWord(EXC_POWER.LowByte, EXC_POWER.HighByte)
        OVL_TIMOUT = eepromBuf(229)
        STARTS = eepromBuf(230)
        HEAT_TEMP = eepromBuf(231)

        STOP_TIM = eepromBuf(232)
        START_TIM = eepromBuf(233)
        PREH_TIM = eepromBuf(234)
        ST_WT_TIM = eepromBuf(235)

        FUEL_TIM = eepromBuf(236)
        COOL_TIM = eepromBuf(237)
        LINE_TIM = eepromBuf(238)
        GC_TIM = eepromBuf(239)

        MC_TIM = eepromBuf(240)
        HEAT_TIM = eepromBuf(241)
        HORN_TIM = eepromBuf(242)

        OPMODE_1 = eepromBuf(243)
        OPMODE_2 = eepromBuf(244)

        SERV_HOURS = eepromBuf(245)
        SERV_PER = eepromBuf(246)
        CLK_ADJ = eepromBuf(247)
        MAX_RUNTIM = eepromBuf(248)
        PASS.LowByte = eepromBuf(249)
        PASS.HighByte = eepromBuf(250)
        PASS.Value = CWord(PASS.LowByte, PASS.HighByte)
        ExerStartDay = eepromBuf(251)

        ExerDuration = eepromBuf(252)

        OPMODE_2 = eepromBuf(244)

        OPMODE_3 = eepromBuf(253)

        SerialLetter = eepromBuf(255)

        ' Marks that a full image has been unpacked into the fields.
        downloaded = True
        formatEEPROMMessage = outstring
    End Function

    Public Function formatEEPROMMessage527() As String
        Dim outstring As String
        Dim i As Integer
        Dim defIndex As Integer
        Dim address As Integer
        Dim journalType As Double
        Dim address2 As Integer
        Dim journalType2 As Double

        ' intAlarm527 is split again on every call, giving 32 entries.
        internalAlarm527 = intAlarm527.Split(","c)
        outstring = ""
        CALIB_R = CWord(eepromBuf527(0), eepromBuf527(1))
        Debug.WriteLine(CALIB_R)
        CALIB_S = CWord(eepromBuf527(2), eepromBuf527(3))
        CALIB_T = CWord(eepromBuf527(4), eepromBuf527(5))
        CALIB_U = CWord(eepromBuf527(6), eepromBuf527(7))
        CALIB_V = CWord(eepromBuf527(8), eepromBuf527(9))
        CALIB_W = CWord(eepromBuf527(10), eepromBuf527(11))
        CALIB_A1 = CWord(eepromBuf527(12), eepromBuf527(13))
        CALIB_A2 = CWord(eepromBuf527(14), eepromBuf527(15))
        CALIB_A3 = CWord(eepromBuf527(16), eepromBuf527(17))
        CALIB_KW = CWord(eepromBuf527(18), eepromBuf527(19))
        CALIB_KVA = eepromBuf527(20)
        CALIB_BAT = eepromBuf527(21)
        MTR_SPEED = eepromBuf527(22)
        MOD_ADDRESS = eepromBuf527(23)
        IDLE_TIM = eepromBuf527(24)
        ENG_CRANK = readStat(25)
        GEN_RUN = readStat(30)
        GEN_LOAD = readStat(35)
        HOURS_RUN = readStat(40) / 100
        SERV_ENG = readStat(45) / 100
        SERV_TIME = readStat(50) / 60
        LAST_JR = eepromBuf527(55)
        journalCount = 11

        For i = 0 To journalCount
            address = 56 + (i * 5)
            journalType = eepromBuf527(address + 4)
            ' Unlike the 256-byte version, an empty slot (255) gets the Definition "NOT RECORDED".
            ' Its date and type fields keep whatever they held before.
            If journalType <> 255 Then
                JOURNALS(i).Day = Extract(address + 2, 0, 31, 1)
                JOURNALS(i).Month = ExtractDate(address + 2, 5, 480, 1)
                JOURNALS(i).Year = Extract(address + 3, 1, 127, 1)
                JOURNALS(i).Hour = Extract(address + 1, 3, 31, 1)
                JOURNALS(i).Minute = ExtractDate(address, 5, 2016, 1)
                JOURNALS(i).Second = Extract(address, 0, 31, 2)
                If journalType = 128 Then
                    JOURNALS(i).Type = alarmTypes(0).ToString()
                ElseIf journalType = 129 Then
                    JOURNALS(i).Type = alarmTypes(1).ToString()
                Else
                    If journalType >= 0 And journalType <= 15 Then
                        JOURNALS(i).Type = alarmTypes(2).ToString()
                    ElseIf journalType >= 16 And journalType <= 31 Then
                        JOURNALS(i).Type = alarmTypes(3).ToString()
                    Else
                        JOURNALS(i).Type = "(?)"
                    End If
                    defIndex = CInt(journalType Mod 8)
                    If journalType >= 0 And journalType <= 7 Then
                        JOURNALS(i).Definition = indefDefinitions(defIndex).ToString()
                    ElseIf journalType >= 8 And journalType <= 15 Then
                        JOURNALS(i).Definition = internalAlarmDefinitions_STOP(defIndex).ToString()
                    ElseIf journalType >= 16 And journalType <= 23 Then
                        JOURNALS(i).Definition = indefDefinitions(defIndex).ToString()
                    ElseIf journalType >= 24 And journalType <= 31 Then
                        JOURNALS(i).Definition = internalAlarmDefinitions_WARN(defIndex).ToString()
                    Else
                        JOURNALS(i).Definition = "(?)"
                    End If
                End If
            Else
                JOURNALS(i).Definition = "NOT RECORDED"
            End If
        Next

        ' A second block of 20 entries starts at byte 347 and spans 347–446. It fills JOURNALS
        ' 12–31 using the same decoding rules.
        journalCount = 19
        For i = 0 To journalCount
            address2 = 347 + (i * 5)
            journalType2 = eepromBuf527(address2 + 4)
            If journalType2 <> 255 Then
                JOURNALS(i + 12).Day = Extract(address2 + 2, 0, 31, 1)
                JOURNALS(i + 12).Month = ExtractDate(address2 + 2, 5, 480, 1)
                JOURNALS(i + 12).Year = Extract(address2 + 3, 1, 127, 1)
                JOURNALS(i + 12).Hour = Extract(address2 + 1, 3, 31, 1)
                JOURNALS(i + 12).Minute = ExtractDate(address2, 5, 2016, 1)
                JOURNALS(i + 12).Second = Extract(address2, 0, 31, 2)
                If journalType2 = 128 Then
                    JOURNALS(i + 12).Type = alarmTypes(0).ToString()
                ElseIf journalType2 = 129 Then
                    JOURNALS(i + 12).Type = alarmTypes(1).ToString()
                Else
                    If journalType2 >= 0 And journalType2 <= 15 Then
                        JOURNALS(i + 12).Type = alarmTypes(2).ToString()
                    ElseIf journalType2 >= 16 And journalType2 <= 31 Then
                        JOURNALS(i + 12).Type = alarmTypes(3).ToString()
                    Else
                        JOURNALS(i + 12).Type = "(?)"
                    End If
                    defIndex = CInt(journalType2 Mod 8)
                    If journalType2 >= 0 And journalType2 <= 7 Then
                        JOURNALS(i + 12).Definition = indefDefinitions(defIndex).ToString()
                    ElseIf journalType2 >= 8 And journalType2 <= 15 Then
                        JOURNALS(i + 12).Definition = internalAlarmDefinitions_STOP(defIndex).ToString()
                    ElseIf journalType2 >= 16 And journalType2 <= 23 Then
                        JOURNALS(i + 12).Definition = indefDefinitions(defIndex).ToString()
                    ElseIf journalType2 >= 24 And journalType2 <= 31 Then
                        JOURNALS(i + 12).Definition = internalAlarmDefinitions_WARN(defIndex).ToString()
                    Else
                        JOURNALS(i + 12).Definition = "(?)"
                    End If
                End If
            Else
                JOURNALS(i + 12).Definition = "NOT RECORDED"
            End If
        Next

        getProgramParamArray(WORKOUT, 116, 6, 2)
        getProgramSensorArray(OIL_TBL, 130, 5)
        getProgramSensorArray(TEMP_TBL, 154, 5)

        For i = 0 To 7
            INDEF(i) = eepromBuf527(178 + i)
        Next

        For i = 0 To 17
            RELAY_CNF(i) = eepromBuf527(186 + i)
        Next

        RATIO.LowByte = eepromBuf527(204)
        RATIO.HighByte = eepromBuf527(205)
        RATIO.Value = CWord(RATIO.LowByte, RATIO.HighByte)
        OIL_SENSOR = eepromBuf527(206)
        TEMP_SENSOR = eepromBuf527(207)
        HOLDOFF = eepromBuf527(208)

        OIL_STOP = eepromBuf527(209)
        OIL_WARN = eepromBuf527(210)
        TEMP_STOP = eepromBuf527(211)
        TEMP_WARN = eepromBuf527(212)
        FR_H_STOP = eepromBuf527(213)
        FR_H_WARN = eepromBuf527(214)
        FR_L_STOP = eepromBuf527(215)
        FR_L_WARN = eepromBuf527(216)
        GEN_HIGH = eepromBuf527(217)
        GEN_LOW = eepromBuf527(218)
        MAINS_HIGH = eepromBuf527(219)
        MAINS_LOW = eepromBuf527(220)
        VOLT_HYST = eepromBuf527(221)
        BAT_STOP = eepromBuf527(222)
        BAT_WARN = eepromBuf527(223)

        BAT_LOW = eepromBuf527(224)
        OVERCURR.LowByte = eepromBuf527(225)
        OVERCURR.HighByte = eepromBuf527(226)
        OVERCURR.Value = CWord(OVERCURR.LowByte, OVERCURR.HighByte)
        EXC_POWER.LowByte = eepromBuf527(227)
        EXC_POWER.HighByte = eepromBuf527(228)
        EXC_POWER.Value = CWord(EXC_POWER.LowByte, EXC_POWER.HighByte)
        OVL_TIMOUT = eepromBuf527(229)
        STARTS = eepromBuf527(230)
        HEAT_TEMP = eepromBuf527(231)

        STOP_TIM = eepromBuf527(232)
        START_TIM = eepromBuf527(233)
        PREH_TIM = eepromBuf527(234)
        ST_WT_TIM = eepromBuf527(235)

        FUEL_TIM = eepromBuf527(236)
        COOL_TIM = eepromBuf527(237)
        LINE_TIM = eepromBuf527(238)
        GC_TIM = eepromBuf527(239)

        MC_TIM = eepromBuf527(240)
        HEAT_TIM = eepromBuf527(241)
        HORN_TIM = eepromBuf527(242)

        OPMODE_1 = eepromBuf527(243)
        OPMODE_2 = eepromBuf527(244)

        SERV_HOURS = eepromBuf527(245)
        SERV_PER = eepromBuf527(246)
        CLK_ADJ = eepromBuf527(247)
        MAX_RUNTIM = eepromBuf527(248)
        PASS.LowByte = eepromBuf527(249)
        PASS.HighByte = eepromBuf527(250)
        PASS.Value = CWord(PASS.LowByte, PASS.HighByte)
        ExerStartDay = eepromBuf527(251)

        ExerDuration = eepromBuf527(252)

        OPMODE_3 = eepromBuf527(253)

        CANSEL = eepromBuf527(254)
        GAS_TIM = eepromBuf527(255)

        low_fuel_warning = eepromBuf527(325)
        If chooseDevice = "547" Then
            low_fuel_shutdown = eepromBuf527(326)
            lcd_contrast = eepromBuf527(327)
            OPMODE_4 = eepromBuf527(331)
            secondaryLang = eepromBuf527(332)
            ' These words are combined with the unsigned CWord, so they read back within 0–65535.
            shed_low = CWord(eepromBuf527(333), eepromBuf527(334))
            shed_high = CWord(eepromBuf527(335), eepromBuf527(336))
            crank_teeth_count = eepromBuf527(337)
            engine_start_delay = CWord(eepromBuf527(339), eepromBuf527(340))
        End If

        ' Each number is rebuilt by appending each byte's decimal value and skipping every 255. A
        ' digit byte 7 adds "7", and a 255 in the middle is skipped rather than ending the number.
        TELNO1 = ""
        TELNO2 = ""
        TELNO3 = ""
        For i = 0 To 15
            If eepromBuf527(i + 257) <> 255 Then
                TELNO1 = TELNO1 & eepromBuf527(i + 257)
            End If
            If eepromBuf527(i + 273) <> 255 Then
                TELNO2 = TELNO2 & eepromBuf527(i + 273)
            End If
            If eepromBuf527(i + 309) <> 255 Then
                TELNO3 = TELNO3 & eepromBuf527(i + 309)
            End If
        Next

        ' The 20 bytes at 289–308 become characters again and are trimmed, which removes the space
        ' padding the packer wrote.
        SIID = Chr(eepromBuf527(289)) & Chr(eepromBuf527(290)) & Chr(eepromBuf527(291)) & Chr(eepromBuf527(292)) & _
               Chr(eepromBuf527(293)) & Chr(eepromBuf527(294)) & Chr(eepromBuf527(295)) & Chr(eepromBuf527(296)) & _
               Chr(eepromBuf527(297)) & Chr(eepromBuf527(298)) & Chr(eepromBuf527(299)) & Chr(eepromBuf527(300)) & _
               Chr(eepromBuf527(301)) & Chr(eepromBuf527(302)) & Chr(eepromBuf527(303)) & Chr(eepromBuf527(304)) & _
               Chr(eepromBuf527(305)) & Chr(eepromBuf527(306)) & Chr(eepromBuf527(307)) & Chr(eepromBuf527(308))
        SIID = SIID.Trim()

        downloaded = True
        formatEEPROMMessage527 = outstring
    End Function

    ''' <summary>
    ''' Builds a value from byte E plus the following byte passed through LShift by 8. It then
    ''' right-shifts by N when N is not 0, masks the value, multiplies by K and formats it. For
    ''' seconds (mask 31, K 2), byte &amp;H17 (23) gives "46". For hours (N 3), byte &amp;H68 (104)
    ''' shifted right by 3 gives 13, which becomes "13".
    ''' </summary>
    Private Function Extract(ByVal E As Integer, ByVal N As Integer, ByVal MASK As Byte, ByVal K As Integer) As String
        Dim value As Integer

        If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
            value = eepromBuf527(E) + LShift(eepromBuf527(E + 1), 8)
        Else
            value = eepromBuf(E) + LShift(eepromBuf(E + 1), 8)
        End If
        If N <> 0 Then
            value = RShift(value, N)
        End If
        value = (value And MASK) * K
        ' Keeps only the last two decimal digits: 5 becomes "05", and 123 becomes "23".
        Extract = ("00" & value).Substring(Len("00" & value) - 2, 2)
    End Function

    ''' <summary>
    ''' Unlike Extract, the mask is applied to the full low-byte-first word before shifting, and the
    ''' shift goes through RShiftWord, which keeps one byte. For month, word &amp;H00C0 (192) masked
    ''' with 480 and shifted by 5 gives "06". For minute, &amp;H0540 (1344) masked with 2016 gives
    ''' 42, which becomes "42".
    ''' </summary>
    Private Function ExtractDate(ByVal E As Integer, ByVal N As Integer, ByVal MASK As Double, ByVal K As Integer) As String
        Dim value As Double

        If (chooseDevice = "527" Or chooseDevice = "537") Or chooseDevice = "547" Then
            value = CWord(eepromBuf527(E), eepromBuf527(E + 1))
        Else
            value = CWord(eepromBuf(E), eepromBuf(E + 1))
        End If
        value = (value And MASK) * K
        If N <> 0 Then
            value = RShiftWord(value, N)
        End If
        If value = 0 Then
            ExtractDate = "00"
        Else
            ExtractDate = ("00" & value).Substring(Len("00" & value) - 2, 2)
        End If
    End Function

    ''' <summary>
    ''' Encoding.Unicode is UTF-16 little-endian, two bytes per character, so these two helpers
    ''' round-trip each other.
    ''' </summary>
    Private Function UnicodeBytesToString(ByVal bytes() As Byte) As String
        Return System.Text.Encoding.Unicode.GetString(bytes)
    End Function

    Private Function UnicodeStringToBytes(ByVal str As String) As Byte()
        Return System.Text.Encoding.Unicode.GetBytes(str)
    End Function

    ''' <summary>
    ''' Flattens an element into pipe-separated labels. Each attribute adds "element attribute",
    ''' then either the element's own name when its only child is text, or the labels of its child
    ''' elements found recursively. The leading "|" is removed at the end, so &lt;a
    ''' x="1"&gt;&lt;b&gt;t&lt;/b&gt;&lt;/a&gt; gives "a x|b".
    ''' </summary>
    Public Function GetAttributesAndNames(ByVal xml_node As XmlNode) As String
        Dim result As String = ""
        Dim xml_attribute As XmlAttribute
        Dim child_node As XmlNode

        ' Attributes is Nothing for nodes that are not elements, so the argument must be an
        ' element; the recursion passes only elements.
        For Each xml_attribute In xml_node.Attributes
            result = result & "|" & xml_node.Name & " " & xml_attribute.Name
        Next

        If xml_node.ChildNodes.Count = 1 AndAlso xml_node.FirstChild.NodeType = XmlNodeType.Text Then
            result = result & "|" & xml_node.Name
        Else
            For Each child_node In xml_node.ChildNodes
                If child_node.NodeType = XmlNodeType.Element Then
                    result = result & "|" & GetAttributesAndNames(child_node)
                End If
            Next
        End If

        If Len(result) > 0 Then result = result.Substring(1)
        Return result
    End Function

    ''' <summary>
    ''' Walks the tree in the same order as GetAttributesAndNames but emits values, so the two
    ''' results line up field by field after splitting on "|"; the same example gives "1|t". Text
    ''' mixed with child elements is skipped, and a value that contains "|" adds extra fields and
    ''' breaks the alignment.
    ''' </summary>
    Public Function GetAttributeAndNameValues(ByVal xml_node As XmlNode) As String
        Dim result As String = ""
        Dim xml_attribute As XmlAttribute
        Dim child_node As XmlNode

        For Each xml_attribute In xml_node.Attributes
            result = result & "|" & xml_attribute.Value
        Next

        If xml_node.ChildNodes.Count = 1 AndAlso xml_node.FirstChild.NodeType = XmlNodeType.Text Then
            result = result & "|" & xml_node.FirstChild.InnerText
        Else
            For Each child_node In xml_node.ChildNodes
                If child_node.NodeType = XmlNodeType.Element Then
                    result = result & "|" & GetAttributeAndNameValues(child_node)
                End If
            Next
        End If

        If Len(result) > 0 Then result = result.Substring(1)
        Return result
    End Function

    Public Function ReplaceTR(ByVal strText As String) As String
        Dim result As String
        result = Replace(strText, "İ", "I")
        result = Replace(result, "Ö", "O")
        result = Replace(result, "Ü", "U")
        result = Replace(result, "Ş", "S")
        result = Replace(result, "Ğ", "G")
        result = Replace(result, "Ç", "C")
        result = Replace(result, "ı", "i")
        result = Replace(result, "ö", "o")
        result = Replace(result, "ü", "u")
        result = Replace(result, "ş", "s")
        result = Replace(result, "ğ", "g")
        result = Replace(result, "ç", "c")
        Return result
    End Function

    ''' <summary>
    ''' Calibration words from bytes 0–19 and single bytes 20–21. The unpackers fill them, and
    ''' neither packer writes them back, since packing starts at byte 22.
    ''' </summary>
    Public CALIB_R As Double
    Public CALIB_S As Double
    Public CALIB_T As Double
    Public CALIB_U As Double
    Public CALIB_V As Double
    Public CALIB_W As Double
    Public CALIB_A1 As Double
    Public CALIB_A2 As Double
    Public CALIB_A3 As Double
    Public CALIB_KW As Double
    Public CALIB_KVA As Double
    Public CALIB_BAT As Double
    ''' <summary>
    ''' Counters decoded by readStat. HOURS_RUN and SERV_ENG are already divided by 100, and
    ''' SERV_TIME by 60.
    ''' </summary>
    Public ENG_CRANK As Double
    Public GEN_RUN As Double
    Public GEN_LOAD As Double
    Public HOURS_RUN As Double
    Public SERV_ENG As Double
    Public SERV_TIME As Double
    ''' <summary>
    ''' Bytes 254 and 255 of the 512-byte image.
    ''' </summary>
    Public CANSEL As Double
    Public GAS_TIM As Double

    ''' <summary>
    ''' One decoded journal entry; every part is text, and the date and time parts are two digits
    ''' wide. JOURNALS holds 33 of these: 0–11 come from the first journal block, and 12–31 come
    ''' from the second block, which only formatEEPROMMessage527 reads.
    ''' </summary>
    Public Structure Alarm
        Dim Year As String
        Dim Month As String
        Dim Day As String
        Dim Hour As String
        Dim Minute As String
        Dim Second As String
        Dim Type As String
        Dim Definition As String
    End Structure

    ''' <summary>
    ''' Because this structure is named DateTime, an unqualified DateTime inside this module means
    ''' this structure, not System.DateTime.
    ''' </summary>
    Public Structure DateTime
        Dim Year As String
        Dim Month As String
        Dim Day As String
        Dim Hour As String
        Dim Minute As String
        Dim Second As String
        Dim DayOfWeek As String
    End Structure

    ' jurnaller
    Public JOURNALS(32) As Alarm

    ' Manual modification'a ait degisikenler
    Public IDLE_TIM As Byte
    ''' <summary>
    ''' Eight slots, of which the helpers use 0–6: the seven words at bytes 116–129.
    ''' </summary>
    Public WORKOUT(7) As byteType
    ''' <summary>
    ''' Seven slots, of which 0–5 are read and written. Slot 6 takes part only in sortMyArray's
    ''' comparisons and swaps.
    ''' </summary>
    Public OIL_TBL(6) As sensorType
    Public TEMP_TBL(6) As sensorType
    ''' <summary>
    ''' Nine slots, of which 0–7 map to bytes 178–185.
    ''' </summary>
    Public INDEF(8) As Byte ' Input Definitions

    Public MTR_SPEED As Byte
    ''' <summary>
    ''' Stored as a Double, but the packers write it into a single byte with CByte.
    ''' </summary>
    Public MOD_ADDRESS As Double
    ''' <summary>
    ''' Nineteen slots, of which 0–17 map to bytes 186–203.
    ''' </summary>
    Public RELAY_CNF(18) As Byte
    Public RATIO As byteType
    Public OIL_SENSOR As Byte
    Public TEMP_SENSOR As Byte
    Public HOLDOFF As Byte
    Public OIL_STOP As Byte
    Public OIL_WARN As Byte
    Public TEMP_STOP As Byte
    Public TEMP_WARN As Byte
    Public FR_H_STOP As Byte
    Public FR_H_WARN As Byte
    Public FR_L_STOP As Byte
    Public FR_L_WARN As Byte
    Public GEN_HIGH As Byte
    Public GEN_LOW As Byte
    Public MAINS_HIGH As Byte
    Public MAINS_LOW As Byte
    Public VOLT_HYST As Byte
    Public BAT_STOP As Byte
    Public BAT_WARN As Byte
    Public BAT_LOW As Byte
    Public OVERCURR As byteType
    Public EXC_POWER As byteType
    Public OVL_TIMOUT As Byte
    Public STARTS As Byte
    Public HEAT_TEMP As Byte
    Public STOP_TIM As Byte
    Public START_TIM As Byte
    Public PREH_TIM As Byte
    Public ST_WT_TIM As Byte
    Public FUEL_TIM As Byte
    Public COOL_TIM As Byte
    Public LINE_TIM As Byte
    Public GC_TIM As Byte
    Public MC_TIM As Byte
    Public HEAT_TIM As Byte
    Public HORN_TIM As Byte
    Public OPMODE_1 As Byte
    Public OPMODE_2 As Byte
    Public opmode2_0 As Byte
    Public opmode2_1 As Byte
    Public opmode2_4 As Byte
    Public opmode2_5 As Byte
    Public opmode2_6 As Byte
    Public opmode2_7 As Byte
    Public opmode2_23 As String
    Public cevrilen1Opmode2_1 As String
    Public cevrilen2Opmode2_1 As String
    Public cevrilen1Opmode2_23 As String
    ''' <summary>
    ''' The initializer 0 is converted to the string "0".
    ''' </summary>
    Public cevrilen2Opmode2_23 As String = 0
    Public opmode3_2 As Byte
    Public opmode3_3 As Byte
    Public opmode3_4 As Byte
    Public opmode3_5 As Byte
    Public opmode3_6 As Byte
    Public opmode3_7 As Byte
    Public opmode3_01 As String
    Public cevrilen1Opmode3_01 As String
    Public cevrilen2Opmode3_01 As String
    Public opmode1_0 As Byte
    Public opmode1_1 As Byte
    Public opmode1_2 As Byte
    Public opmode1_3 As Byte
    Public opmode1_4 As Byte
    Public opmode1_5 As Byte
    Public opmode1_6 As Byte
    Public opmode1_7 As Byte
    Public SERV_HOURS As Byte
    Public SERV_PER As Byte
    Public CLK_ADJ As Byte
    Public MAX_RUNTIM As Byte
    Public CON(18) As byteType
    Public fuel_ohm_low As Byte
    Public fuel_ohm_high As Byte
    Public ExerStartDay As Byte
    Public ExerDuration As Byte
    Public OPMODE_3 As Byte
    Public SerialLetter As Byte
    Public low_fuel_warning As Byte
    Public low_fuel_shutdown As Byte
    Public lcd_contrast As Byte
    Public OPMODE_4 As Byte
    Public opmode4_2 As Byte
    Public opmode4_3 As Byte
    Public opmode4_4 As Byte
    Public opmode4_5 As Byte
    Public opmode4_01 As String
    Public opmode4_67 As String
    Public cevrilen1Opmode4_01 As String
    Public cevrilen1Opmode4_67 As String
    Public cevrilen2Opmode4_01 As String = 0
    Public cevrilen2Opmode4_67 As String = 0
    Public secondaryLang As Byte
    Public shed_low As Integer
    Public shed_high As Integer
    Public crank_teeth_count As Byte
    Public engine_start_delay As Integer
    ''' <summary>
    ''' Word at bytes 249–250. Value is rebuilt on read, and only the two bytes are written back.
    ''' </summary>
    Public PASS As byteType
    Private Const FLAG_ICC_FORCE_CONNECTION As Byte = &H1

    Public DATETIM As Double
    ''' <summary>
    ''' Byte 55 of either image, read by both unpackers.
    ''' </summary>
    Public LAST_JR As Integer

    Public Declare Sub CopyMemoryByte Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Byte, ByVal Source As Long, ByVal Length As Long)
    Public Declare Sub CopyMemoryWord Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Integer, ByVal Source As Long, ByVal Length As Long)

    'Decimal Variables (needed for GUI and displayed values).
    '======================================================================================================
    ' FROM CONTROLLER
    '=================
    Public generalCounters As String()
    ''' <summary>
    ''' The journal decoders index slots 0–3, so this array must be filled before an unpacker meets
    ''' a journal entry.
    ''' </summary>
    Public alarmTypes As String()

    Public eepromVariables As Scripting.Dictionary
    ''' <summary>
    ''' Uses this module's own DateTime structure, whose parts are all strings.
    ''' </summary>
    Public RTC As modFunctions.DateTime

    ' FROM MODEM
    '#####################################################################################################################################################
    Public POW As Double
    Public COS As Double

    Public FREQ As Double

    Public REL01 As Double

    Public REL02 As Double
    Public ALARM1 As Double
    Public ALARM2 As Double
    Public ALARM3 As Double
    Public ALARM4 As Double
    Public WARNING1 As Double
    Public WARNING2 As Double
    Public LOADDUMP1 As Double
    Public LOADDUMP2 As Double
    Public LOADDUMP3 As Double
    Public LOADDUMP4 As Double
    Public SHUTDOWN1 As Double
    Public SHUTDOWN2 As Double
    Public SHUTDOWN3 As Double

    Public alarmString As String
    Public visualWarnings As Byte
    Public deviceDate As Byte
    Public deviceMonth As Byte
    Public deviceYear As Byte
    Public deviceHour As Byte
    Public deviceMinute As Byte
    Public deviceSecond As Byte
    Public frmMainLocal As Boolean
    Public frmMainModem As Boolean
    Public SIID As String
    Public parameterModified As Boolean
    ''' <summary>
    ''' Decides whether the packers write bytes 40–44 from HOURS_Byte40 to HOURS_Byte44.
    ''' </summary>
    Public parameterHoursModified As Boolean
    ''' <summary>
    ''' Indexed 0–7 by type Mod 8 for types 24–31. Like the STOP list and indefDefinitions, it must
    ''' be filled before an unpacker runs.
    ''' </summary>
    Public internalAlarmDefinitions_WARN As String()
    Public internalAlarmDefinitions_STOP As String()
    Public modemAcildi As Boolean
    Public modemOperasyonu As Boolean
    Public comAcildi As Boolean
    Public connected_2400 As Boolean
    Public GSMserialport As Integer
    Public ParametersSaved As Boolean
    Public programs As String()
    Public programTypes As String()
    Public programLimits As String()
    Public programLimits0 As String()
    Public programLimits1 As String()
    Public programLimits2 As String()
    Public relayDefinitions As String()
    Public programUnits As String()
    Public programUnits0 As String()
    Public programUnits1 As String()
    Public programUnits2 As String()
    Public indefDefinitions As String()

    Public programsOnlyPC As String()
    Public programTypesOnlyPC As String()
    Public programLimitsOnlyPC As String()
    Public programUnitsOnlyPC As String()

    ''' <summary>
    ''' The 256-byte image (indices 0–255) used when chooseDevice is not one of the 512-byte codes.
    ''' </summary>
    Public eepromBuf(255) As Byte
    Public eepromDeneme(255) As Byte
    ''' <summary>
    ''' The 512-byte image used for "527", "537" and "547". The packer writes up to byte 340, and
    ''' the second journal block reaches byte 446.
    ''' </summary>
    Public eepromBuf527(511) As Byte
    Public checkBuf(255) As Byte
    Public checkBuf527(511) As Byte
    Public eepromCheck(255) As Byte
    Public eepromCheck527(511) As Byte
    Public saveToFileCheck(255) As Boolean
    Public saveToFileCheck527(511) As Boolean

    Public limitsByName As Scripting.Dictionary
    Public limitsByNameOnlyPC As Scripting.Dictionary
End Module
