' Holds the shared state of the main form of a remote control and monitoring program that
' exchanges bytes with devices over two serial ports and modems. The state includes input and
' output byte buffers with separate read and write indices, checksum and parse-state fields, modem
' call and timeout counters, log and XML handles, and the WinForms controls and timers declared
' WithEvents. Comma-separated alarm label lists in Turkish and English turn an alarm's position
' into display text, so each TR/EN pair keeps the same order and entry count. Option Strict Off
' allows late binding and implicit narrowing, so assigning an Integer above 255 to a Byte field
' throws OverflowException at run time.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Office.Interop
Imports TextBoxValidate
Imports System.IO.Ports
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports System.Management
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '***************************************************************
    '*                  J89 MONITORING SISTEMI                     *
    '*                 UZAKTAN KONTROL PROGRAMI                    *
    '*                 ANA MODEM YAZILIMI                          *
    '***************************************************************

    Private EEPROM_MSG As String
    Private EEPROM_TMP As String

    ''' <summary>
    ''' The qualified type modFunctions.DateTime keeps this field from resolving to System.DateTime,
    ''' so only that type's members apply to it.
    ''' </summary>
    Dim systemRTC As modFunctions.DateTime

    ''' <summary>
    ''' Declared As Byte so it can be compared with received Byte values without a conversion.
    ''' </summary>
    Const SOM As Byte = 170
    Const MAX_FAIL As Integer = 10
    Private DATA_NAME As String

    ''' <summary>
    ''' Members are numbered implicitly from 0 in declaration order (memory read 0, memory write 1,
    ''' measurement read 2), so inserting or reordering members changes any stored or transmitted
    ''' value.
    ''' </summary>
    Public Enum messageTypes
        message_307_memory_read
        message_307_memory_write
        message_307_read_measurement_values
    End Enum

    ''' <summary>
    ''' The single member has the value 0, which is also the default of an unassigned variable of
    ''' this enum.
    ''' </summary>
    Public Enum webMessageTypes
        web_message_update_version
    End Enum

    ''' <summary>
    ''' warning is 0, update is 1 and info is 2; an unassigned variable of this type reads as
    ''' warning.
    ''' </summary>
    Public Enum notifyMessage
        warning
        update
        info
    End Enum

    ''' <summary>
    ''' In VB.NET the As clause covers every name in the list, so both indices are Integer, and both
    ''' start at 0.
    ''' </summary>
    Dim inrpt, inwpt As Integer ' In buffer array index
    ''' <summary>
    ''' An array declared without bounds is Nothing until ReDim or an assignment gives it storage,
    ''' and indexing it before then throws NullReferenceException.
    ''' </summary>
    Dim outbuf() As Byte ' Out Buffer array
    Dim inbuf() As Byte ' In Buffer array
    Dim outrpt, outwpt As Integer ' Out buffer array index
    ''' <summary>
    ''' A Long sum of bytes can pass 255. For example, 200 + 100 = 300 fits here, but CByte(300)
    ''' throws. Reducing it to one byte takes 300 And 255 = 44 before the conversion.
    ''' </summary>
    Dim cs As Long 'Chechsum
    Public partNo As Integer
    Dim state As Byte ' Question-Answer state
    ''' <summary>
    ''' As a Byte it only holds lengths from 0 to 255, and assigning a larger Integer throws under
    ''' Option Strict Off's implicit conversion.
    ''' </summary>
    Dim len As Byte 'Received message length
    Dim dest As Byte
    Dim src As Byte 'Source address
    Dim code As Byte
    ''' <summary>
    ''' A Byte index stops at 255, so ptr = ptr + 1 at 255 overflows instead of wrapping to 0.
    ''' </summary>
    Dim ptr As Byte 'pointer
    Dim startPart As Integer
    Dim endPart As Integer
    Dim startTim As Integer ' Start timer
    Dim refTim As Integer
    ''' <summary>
    ''' Both counters start at 0 with the form and are Integers, while MAX_FAIL is an Integer
    ''' constant of 10.
    ''' </summary>
    Dim failCnt As Integer
    Dim totalFail As Integer
    Dim display As Boolean
    Dim receivedByte As Byte
    Dim denemeHandler As Byte
    ''' <summary>
    ''' A StreamWriter buffers text, so lines written through sLog only reach the FileStream when it
    ''' is flushed or closed.
    ''' </summary>
    Dim fsLog As FileStream
    Dim sLog As StreamWriter
    ''' <summary>
    ''' Despite the fs prefix, this holds an in-memory XmlDocument, not a stream. Nothing reaches
    ''' disk until its Save is called.
    ''' </summary>
    Dim fsXML As XmlDocument
    '""""""""""""""""""""""""Variables For Observations """""""""""""""""""''''
    Dim obufStarted As Boolean
    Dim obufEnded As Boolean
    Dim obufCounter As Integer
    Dim parameterStep As Integer
    Dim registiringNetworkOnce As Boolean
    '"""""""""""""End of de Observations variables"""""""""""''''''''''''
    Public downloadSta As Byte
    Public message_sent As Boolean
    Private data_to_transfer As String
    '=======================================================================================================================
    '                                Alarm strings for 527
    '""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    Public Const alarmtypesOrtak_tr As String = "JENERATÖR YÜKE GİRDİ,JENERATÖR YÜKTEN ÇIKTI,ALARM,UYARI"
    Public Const alarmtypesOrtak_en As String = "GENSET ON LOAD,GENSET OFF LOAD,STOP, WARNING"
    ''' <summary>
    ''' Split on commas this gives 19 items. The empty items hold their places, so "Service Request"
    ''' stays at index 10 and the J1939 entry at index 12 in both languages.
    ''' </summary>
    Public Const indefAlarmsOrtak_tr As String = "Düşük Yağ Basıncı,Yüksek Isı,Düşük Su Seviyesi,Redresör,Acil Durma Hatası,Yedek1,Yedek2,Düşük Yakıt,,,Servis Zamanı,,J1939 ECU Alarmı,,,,,,"
    Public Const indefAlarmsOrtak_en As String = "Low Oil Pressure,High Temp,Coolant Level,Rectifier,Emerg. Stop,Spare1,Spare2,Low Fuel,,,Service Request,,J1939 ECU alarm,,,,,,"
    '""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    'eski tipin alarmları. bu alarmlar diğer sistemlerde değişiyor. 
    ' ve 527 internal alarm listesi bağlantısı geçicidir. bunun için ortak ve indefalarm listelerini
    ' kullanıyor.
    '""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    Public Const internalalarm527_WARN_tr As String = "DÜŞÜK YAĞ BASINCI,YÜKSEK HARARET,FREKANS HATASI,BAŞLAMA HATASI,ŞARJ HATASI,AŞIRI YÜK,VOLTAJ HATASI,YÜKSEK AKÜ VOLTAJI,SERVIS UYARI,ECU UYARI"
    Public Const internalalarm527_WARN_en As String = "LOW OIL PRESS.,HIGH TEMP.,FREQUENCY FAIL,FAIL TO START,CHARGE FAIL,OVERLOAD,,HIGH BATT VOLT.,SERVICE REQUEST, ECU WARNING"
    ''' <summary>
    ''' Both STOP lists split into 9 items, one shorter than the WARN lists, so the same index can
    ''' name different alarms in the two lists.
    ''' </summary>
    Public Const internalalarm527_STOP_tr As String = "DÜŞÜK YAĞ BASINCI,YÜKSEK HARARET,FREKANS HATASI,BAŞLAMA HATASI,ŞARJ HATASI,AŞIRI YÜK,VOLTAJ HATASI,YÜKSEK AKÜ VOLTAJI,ECU ALARMI"
    Public Const internalalarm527_STOP_en As String = "LOW OIL PRESS.,HIGH TEMP.,FREQUENCY FAIL,FAIL TO START,CHARGE FAIL,OVERLOAD,VOLT FAIL,HIGH BATT VOLT.,ECU ALARM"
    '"""""""""""""""""""""""""""""J1939"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    ' '256 J  SPN = 4-185  
    '       SPN = 186 	  Current Gear
    '       SPN = 524	      Selected Gear
    'FHIA FMI  =~ 510 - 635   
    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    '"                    ALARMS EN, ALARMS: DO NOT CHANGE                    """""""""""""""
    Public Const AlarmsEN547_0 As String = "Low Oil Press. Switch,High Temp. Switch,Low Coolant Level,Battery Charger Fail,Emergency Stop,Spare-1 Input,Spare-2 Input,Low Fuel Level Switch"
    Public Const AlarmsEN547_1 As String = "Low Oil Press. Sender,High Temp. Sender,Genset Low Frequency,Genset High Frequency,,,Fail to Stop,Low Fuel Sender"
    Public Const AlarmsEN547_2 As String = "Service Request,Mains Phase Order Fail,Low Battery Voltage,High Battery Voltage,Charge Altern. Fail,J1939 ECU Warning,Undefined Warning-22,Undefined Warning-23"
    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""

    '"          LOAD DUMP EN, LOADDUMP: DO NOT CHANGE                    """""""""""""""
    Public Const LoadDumpEN547_0 As String = "Low Oil Press. Switch,High Temp. Switch,Low Coolant Level,Battery Charger Fail,Emergency Stop,Spare-1 Input,Spare-2 Input,Low Fuel Level Switch"
    Public Const LoadDumpEN547_1 As String = "Undefined,Undefined,Undefined,Undefined,Undefined,Undefined,Undefined,Undefined"
    Public Const LoadDumpEN547_2 As String = "Overload,Excess Power,Undefined Loaddump-18,Undefined Loaddump-19,Undefined Loaddump-20,Undefined Loaddump-21,Undefined Loaddump-22,Undefined Loaddump-23"

    '"          SHUT DOWN EN, SHUTDOWN: DO NOT CHANGE                    """""""""""""""
    Public Const ShutDownEN547_0 As String = "Low Oil Press. Switch,High Temp. Switch,Low Coolant Level,Battery Charger Fail,Emergency Stop,Spare-1 Input,Spare-2 Input,Low Fuel Level Switch"
    Public Const ShutDownEN547_1 As String = "Low Oil Press. Sender,High Temp. Sender,Genset Low Frequency,Genset High Frequency, Genset Low Voltage, Genset High Voltage, Fail to Start, Low Fuel Level Sender"
    Public Const ShutDownEN547_2 As String = "Undefined Shutdown-16,Undefined Shutdown-17,Undefined Shutdown-18,High Battery Voltage, Charge Altern. Fail, J1939 ECU Alarm,Undefined Shutdown-22,Undefined Shutdown-23"
    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""

    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    '"                    ALARMS  TR, ALARMS: DO NOT CHANGE                 """""""""""""""
    Public Const AlarmsTR547_0 As String = "Düşük Yağ Bas. Kontak, Aşırı Hararet Kontak, Düşük Su Seviye Kontak,Redresor Arıza,Acil Stop,Yedek-1 Arıza,Yedek-2 Arıza,Düşük Yakıt Sev.Kont."
    Public Const AlarmsTR547_1 As String = "Düşük Yağ Bas. Müşir, Aşırı Hararet Müşir,Jeneratör Düşük Frekans,Jeneratör Yüksek Frekans,Tanımsız,Tanımsız,Marşlama Hatası, Düşük Yakıt Sev.Müşir"
    Public Const AlarmsTR547_2 As String = "Servis Zamanı,Şebeke Faz Sıra Hatası,Düşük Akü Voltajı,Yüksek Akü Voltajı, Sarj Alternator Arıza, J1939 ECU Baglanti Alarm,Undefined Shutdown-22,Undefined Shutdown-23"
    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""

    '"          LOAD DUMP TR, LOADDUMP: DO NOT CHANGE                    """""""""""""""
    Public Const LoadDumpTR547_0 As String = "Düşük Yağ Bas. Kontak, Aşırı Hararet Kontak, Düşük Su Seviye Kontak,Redresor Arıza,Acil Stop,Yedek-1 Arıza,Yedek-2 Arıza,Düşük Yakıt Sev.Kont."
    Public Const LoadDumpTR547_1 As String = "Tanımsız,Tanımsız,Tanımsız,Tanımsız,Tanımsız,Tanımsız,Tanımsız,Tanımsız"
    Public Const LoadDumpTR547_2 As String = "Aşırı Akım,Aşırı Güç, Undefined Loaddump-18,Undefined Loaddump-19,Undefined Loaddump-20,Undefined Loaddump-21,Undefined Loaddump-22,Undefined Loaddump-23"
    '"""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""""
    '"          SHUT DOWN TR, SHUTDOWN: DO NOT CHANGE                    """""""""""""""
    Public Const ShutDownTR547_0 As String = "Düşük Yağ Bas. Kontak, Aşırı Hararet Kontak, Düşük Su Seviye Kontak,Redresor Arıza,Acil Stop,Yedek-1 Arıza,Yedek-2 Arıza,Düşük Yakıt Sev.Kont."
    Public Const ShutDownTR547_1 As String = "Düşük Yağ Bas. Müşir, Aşırı Hararet Müşir,Jeneratör Düşük Frekans,Jeneratör Yüksek Frekans, Jeneratör Düşük Voltaj, Jeneratör Yüksek Voltaj, Marşlama Hatası, Düşük Yakıt Sev.Müşir"
    Public Const ShutDownTR547_2 As String = "Undefined Shutdown-16,Undefined Shutdown-17,Undefined Shutdown-18,Yüksek Akü Voltajı, Sarj Alternator Arıza, J1939 ECU Baglanti Alarm,Undefined Shutdown-22,Undefined Shutdown-23"


    Const reverseS As Integer = 7
    Public saveFileName As String
    Public sayac As Integer

    ''' <summary>
    ''' Strings declared without a value are Nothing until assigned.
    ''' </summary>
    Dim secilenNO As String 'Modem bağlantısı için seçilen NO.
    ''' <summary>
    ''' The modem counters and flags start at 0 and False each time the form is created. The
    ''' timeouts are plain Integers with no unit given by their type.
    ''' </summary>
    Dim modemTimeout As Integer
    Dim modemSayaciMantiksal As Boolean
    Dim modemNoCarrier As Boolean
    Dim modemSayaci As Integer
    ''' <summary>
    ''' False until set, so a ring that has not been recorded reads the same as no ring.
    ''' </summary>
    Dim ringDetected As Boolean
    Dim internetRutini As Integer
    Dim callModemsRutini As Integer
    Dim tmrInternetTimeOut As Integer
    Dim peryodikCount As Integer
    Dim peryodikCountMax As Integer
    Dim callModemsTimeOut As Integer
    Dim telModem As String
    Dim alanModem As String
    Dim sehirModem As String
    Dim status As String
    Dim tmrCallModPaused As Boolean
    Dim tmrCallModemShouldCont As Boolean
    Dim cokluAramaSayisi As Boolean
    Dim secilen As Integer
    Dim receiveModemTimeOut As Integer
    Dim timeOutAlarm As Integer

    'Listview sorting
    Private m_SortingColumn, m_SortingGelen As ColumnHeader

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-bound handlers from the old
    ''' object to the new one; assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents txtDurum As System.Windows.Forms.TextBox
    Friend WithEvents model As System.Windows.Forms.ColumnHeader
    Friend WithEvents Telefon As System.Windows.Forms.ColumnHeader
    Friend WithEvents Santral As System.Windows.Forms.ColumnHeader
    Friend WithEvents Kurulus As System.Windows.Forms.ColumnHeader
    Friend WithEvents GSM1Ara As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents txtStatus As System.Windows.Forms.ListBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnProgramSettings As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btGaugePositioning As System.Windows.Forms.Button
    Friend WithEvents btnGaugeSelection As System.Windows.Forms.Button
    Friend WithEvents btnGaugeConfig As System.Windows.Forms.Button
    Friend WithEvents GSM2Ara As System.Windows.Forms.ColumnHeader
    Friend WithEvents GSM2No As System.Windows.Forms.ColumnHeader

    Friend WithEvents GSM3Ara As System.Windows.Forms.ColumnHeader
    Friend WithEvents GSM3No As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstGelenAramalar As System.Windows.Forms.ListView
    Friend WithEvents dataID1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents siteID As System.Windows.Forms.ColumnHeader
    Friend WithEvents time As System.Windows.Forms.ColumnHeader
    Friend WithEvents alarm As System.Windows.Forms.ColumnHeader
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents alan As System.Windows.Forms.ColumnHeader
    Friend WithEvents sehir As System.Windows.Forms.ColumnHeader
    Friend WithEvents SiteColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents seri As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstNoktalar As System.Windows.Forms.ListView
    Friend WithEvents Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents cData As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents sbpComNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents dlgOpenCheck As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents sbr As System.Windows.Forms.StatusBar
    Friend WithEvents sbpProgressBar As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents btnStartSoftware As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' tmrCallModems, tmrInternetModem and tmrReceiveAlarmModem are Windows.Forms timers that tick
    ''' on the UI thread. tmrLogXML, tmrRecieveData and tmrRS232 are System.Timers.Timer, whose
    ''' Elapsed runs on a thread-pool thread unless SynchronizingObject is set.
    ''' </summary>
    Friend WithEvents tmrCallModems As System.Windows.Forms.Timer
    Friend WithEvents tmrLogXML As System.Timers.Timer
    Friend WithEvents tmrRecieveData As System.Timers.Timer
    Friend WithEvents tmrInternetModem As System.Windows.Forms.Timer
    ''' <summary>
    ''' SerialPort raises DataReceived on a secondary thread, so handlers of either port reach
    ''' controls only through Invoke or BeginInvoke.
    ''' </summary>
    Friend WithEvents SerialPortOne As System.IO.Ports.SerialPort
    Friend WithEvents tmrRS232 As System.Timers.Timer
    Friend WithEvents tmrReceiveAlarmModem As System.Windows.Forms.Timer
    Friend WithEvents SerialPortTwo As System.IO.Ports.SerialPort
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeğiştirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SilToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnWritetoDevice As System.Windows.Forms.Button
    Friend WithEvents btnOpenPRM As System.Windows.Forms.Button
    Friend WithEvents DetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGPRS As System.Windows.Forms.RadioButton
    Friend WithEvents chkGPRS As System.Windows.Forms.CheckBox
    Friend WithEvents btnLandMod As System.Windows.Forms.RadioButton
    Friend WithEvents txtCom As System.Windows.Forms.TextBox
    Friend WithEvents grpDownload As System.Windows.Forms.GroupBox
    Friend WithEvents txtDevName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Container that the form's designer uses for components it creates.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' All four start at 0 with the form and are shared by every method of the class.
    ''' </summary>
    Private uzunluk As Integer
    Private ofset As Integer
    Private okunan As Integer
    Private bs As Integer

End Class
