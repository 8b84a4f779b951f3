' The constructor fixes the thread's formatting culture, stops a second running copy of the
' program, and picks the UI language from registry flags before the form is built. The
' comma-separated alarm, load-dump and shutdown texts are split into arrays as field initializers.
' These initializers run before the constructor body, so the arrays exist even when the
' constructor exits early. The chosen UI culture and the modFunctions.reg_language suffix must be
' set before InitializeComponent runs.
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Security.Principal
Imports System.Threading
Imports System.Data.OleDb
Imports ADODB
Imports System.ComponentModel
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.Sql

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' Each array holds one entry per comma-separated item. EN and TR sets are kept side by side
    ''' for the suffixes 0, 1 and 2.
    ''' </summary>
    Private alarmListEN547_0 As String() = Split(AlarmsEN547_0, ",")
    Private alarmListEN547_1 As String() = Split(AlarmsEN547_1, ",")
    Private alarmListEN547_2 As String() = Split(AlarmsEN547_2, ",")
    Private loadDumpListEN547_0 As String() = Split(LoadDumpEN547_0, ",")
    Private loadDumpListEN547_1 As String() = Split(LoadDumpEN547_1, ",")
    Private loadDumpListEN547_2 As String() = Split(LoadDumpEN547_2, ",")
    Private shutDownListEN547_0 As String() = Split(ShutDownEN547_0, ",")
    Private shutDownListEN547_1 As String() = Split(ShutDownEN547_1, ",")
    Private shutDownListEN547_2 As String() = Split(ShutDownEN547_2, ",")
    Private alarmListTR547_0 As String() = Split(AlarmsTR547_0, ",")
    Private alarmListTR547_1 As String() = Split(AlarmsTR547_1, ",")
    Private alarmListTR547_2 As String() = Split(AlarmsTR547_2, ",")
    Private loadDumpListTR547_0 As String() = Split(LoadDumpTR547_0, ",")
    Private loadDumpListTR547_1 As String() = Split(LoadDumpTR547_1, ",")
    Private loadDumpListTR547_2 As String() = Split(LoadDumpTR547_2, ",")
    Private shutDownListTR547_0 As String() = Split(ShutDownTR547_0, ",")
    Private shutDownListTR547_1 As String() = Split(ShutDownTR547_1, ",")
    Private shutDownListTR547_2 As String() = Split(ShutDownTR547_2, ",")

    ''' <summary>
    ''' VB upper bounds are inclusive, so mesbuf and obuf each hold 201 bytes (indices 0 to 200).
    ''' globalBuf starts as a 1x1 array.
    ''' </summary>
    Public mesbuf(200), obuf(200) As Byte
    Private globalBuf(0, 0) As Byte

    Private mesaj As String = ""
    Private receivedTextString As String = ""

    Private stepstate As Integer = 0
    Private ilerlePointer As Integer = 0

    Private ayarlar As New frmSettings

    Private ringsayac As Integer = 0

#End Region

    Public Sub New()

        Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("tr-TR", False)

        Dim formatCulture As System.Globalization.CultureInfo
        ' The clone is adjusted rather than the culture object created above. Passing False to the
        ' constructor makes the culture ignore the user's own regional overrides.
        formatCulture = CType(culture.Clone, System.Globalization.CultureInfo)
        formatCulture.DateTimeFormat.AMDesignator = "AM"
        formatCulture.DateTimeFormat.PMDesignator = "PM"

        formatCulture.NumberFormat.NumberDecimalSeparator = "."
        formatCulture.NumberFormat.NumberDecimalSeparator = ","


        formatCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        ' The "hh" pattern is a 12-hour clock, so 14:05:09 is shown as 02:05:09. The pattern
        ' contains no "tt", so the AM/PM designators set above do not appear in it.
        formatCulture.DateTimeFormat.ShortTimePattern = "hh:mm:ss"

        System.Threading.Thread.CurrentThread.CurrentCulture = formatCulture

        Dim processName As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
        Dim appName As String = System.IO.Path.GetFileNameWithoutExtension(processName)

        ' GetProcessesByName also counts this process, so a length above 1 means another copy is
        ' running. When modFunctions.saveOptions is True, the extra copy is allowed to keep
        ' running.
        If System.Diagnostics.Process.GetProcessesByName(appName).Length > 1 And modFunctions.saveOptions = False Then
            Application.Exit()
            End
        End If

        Dim k As RegistryKey

        'registry dil seçiyor 
        k = Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307")
        ' A missing value reads as 0, which gives False. The flags are checked in the order tr,
        ' en, de, so the last set flag wins: with l_tr=1 and l_de=1 the UI is German and
        ' reg_language is "_de".
        Dim v As Boolean = CBool(k.GetValue("l_tr", 0))

        If v Then
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("tr")
            k.Close()
            modFunctions.reg_language = ""
        End If

        'registry dil seçiyor 
        k = Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307")
        Dim l As Boolean = CBool(k.GetValue("l_en", 0))

        If l Then
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en")
            k.Close()
            modFunctions.reg_language = "_en"
        End If

        'registry dil seçiyor 
        k = Registry.LocalMachine.OpenSubKey("SOFTWARE\NORBETEC\DKG307")
        Dim m As Boolean = CBool(k.GetValue("l_de", 0))

        If m Then
            ' Setting CurrentUICulture here, ahead of InitializeComponent, makes the form's
            ' localized resources load in this language.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("de")
            k.Close()
            modFunctions.reg_language = "_de"
        End If

        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
