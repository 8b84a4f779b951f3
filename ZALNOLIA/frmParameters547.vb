Partial Public Class frmParameters547
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every parameter tab from scratch. It empties tabs 0 to 6, refreshes the form's
    ''' members through getParameters, and then passes each value to one of the create helpers
    ''' together with a tab index, a left position and a row number, so the layout comes entirely
    ''' from the arguments below. Tabs 0 to 2 take their labels from the language branches. Tab 3
    ''' holds the weekly schedule, tab 4 the oil and temperature tables, tab 5 the input and relay
    ''' definitions, and tab 6 the PC-only values. If any step throws, the method leaves before its
    ''' last line and MenuItem10 stays disabled.
    ''' </summary>
    Private Sub initComponents()
        ' Disabled while the tabs are built; enabled again on the last line.
        Me.MenuItem10.Enabled = False
        ' Tabs 0 to 6 are emptied first so that calling this again does not add a second set of
        ' controls on top of the first.
        TabControl1.TabPages(0).Controls.Clear()
        TabControl1.TabPages(1).Controls.Clear()
        TabControl1.TabPages(2).Controls.Clear()
        TabControl1.TabPages(3).Controls.Clear()
        TabControl1.TabPages(4).Controls.Clear()
        TabControl1.TabPages(5).Controls.Clear()
        ' TabPages(6) is the highest index used, so TabControl1 needs at least seven pages or
        ' these indexers throw ArgumentOutOfRangeException. Clear only detaches the old controls
        ' from each page; it does not dispose them.
        TabControl1.TabPages(6).Controls.Clear()
        ' Runs before any field is created. Every call below takes its starting value from members
        ' such as lcd_contrast or OPMODE_1 as they stand at that moment.
        getParameters()

        ' Only "en" and "tr" build tabs 0 to 2. Any other language value leaves those tabs empty,
        ' while everything after End If is still built.
        If language = "en" Then

            ' The row number restarts at 0 for each tab and grows by one per field, so inserting a
            ' field moves every later row on that tab. The Turkish branch passes the same values
            ' in the same order and needs the same change.
            Dim parameterNo As Integer = 0

            ' Tab 0 rows run 0 to 26.
            createTabControl("pgm0", "LCD Contrast", "1", 0, 200, parameterNo, lcd_contrast, 0, 0)

            ' Each increment comes before its call, so the nth field of a tab gets row n-1. LCD
            ' Contrast lands on row 0 and Secondary Language on row 1.
            parameterNo += 1
            createTabControl("pgm0", "Secondary Language", "1", 0, 200, parameterNo, secondaryLang, 0, 0)

            parameterNo += 1
            ' Many fields here have no member of their own. They are read through getNthBit from
            ' OPMODE_1 to OPMODE_4, so several fields share one source value, and only the numbers
            ' passed tell them apart.
            createTabControl("pgm0", "Line-to-Line Voltages", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 4, 0), 0, 0)

            parameterNo += 1
            ' This row passes 7 as the third getNthBit argument. Across both branches, only this
            ' row, Exercise Period and Delayed Simulate Mains pass something other than 0 there.
            createTabControl("pgm0", "Genset Default Display", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 6, 7), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Fault Holdoff Timer", "1", 0, 200, parameterNo, HOLDOFF, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Alarm Relay Timer", "1", 0, 200, parameterNo, HORN_TIM, 0, 0)

            parameterNo += 1
            ' OPMODE_1 feeds row 2 and rows 6, 7, 8, 13 and 14 on this tab, and row 19 on tab 2.
            ' Any change to how getParameters fills OPMODE_1 therefore moves all seven fields
            ' together.
            createTabControl("pgm0", "Intermittent Alarm Relay ", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 7, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Charge Alternator Shutdown ", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 2, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Emergency Backup Mode", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 5, 0), 0, 0)

            parameterNo += 1
            ' Rows 9 and 10 take plain members, while the exercise load and period on rows 11 and
            ' 12 are read from OPMODE_2 and OPMODE_3.
            createTabControl("pgm0", "Exercise Day and Time", "1", 0, 200, parameterNo, ExerStartDay, 0, 0)

            parameterNo += 1
            ' This is the only tab 0 row whose third argument is "x10"; every other row on this
            ' tab passes "1".
            createTabControl("pgm0", "Exercise Duration", "x10", 0, 200, parameterNo, ExerDuration, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Exercise Off/On Load", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 1, 0), 0, 0)

            parameterNo += 1
            ' OPMODE_3 is read by just two fields in this method: this row with second argument 0,
            ' and J1939 Enable on tab 2 with second argument 2.
            createTabControl("pgm0", "Exercise Period", "1", 0, 200, parameterNo, getNthBit(OPMODE_3, 0, 1), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Remote Start Operation", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 6, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Simulate Mains Operation", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 1, 0), 0, 0)

            parameterNo += 1
            ' Row 15 reads OPMODE_4 with a third argument of 1, unlike the OPMODE_4 reads on rows
            ' 20 and 21, which pass 0.
            createTabControl("pgm0", "Delayed Simulate Mains", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 0, 1), 0, 0)

            parameterNo += 1
            ' Rows 16 to 19 pass "modem0" as the first argument here. The Turkish branch passes
            ' "pgm0" for the same four rows, so the two branches differ in that argument even
            ' though their values and row numbers match.
            createTabControl("modem0", "Modem Enable", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 0, 0), 0, 0)

            parameterNo += 1
            createTabControl("modem0", "SMS Enable", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 6, 0), 0, 0)

            parameterNo += 1
            createTabControl("modem0", "GPRS Call Enable", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 7, 0), 0, 0)

            parameterNo += 1
            ' MODBUS Address on row 19 is the last "modem0" row. The plain member MOD_ADDRESS is
            ' passed, not a getNthBit result.
            createTabControl("modem0", "MODBUS Address", "1", 0, 200, parameterNo, MOD_ADDRESS, 0, 0)

            parameterNo += 1
            ' From row 20 on, the first argument returns to "pgm0". OPMODE_4 is read on this tab
            ' with second arguments 6, 0, 4 and 5, and tab 1 reads it once more with 2.
            createTabControl("pgm0", "Oil Pressure in psi", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 4, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Temperature in °F", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 5, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Flashing Relay Timer", "1", 0, 200, parameterNo, MAX_RUNTIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Real Time Clock Adjust", "1", 0, 200, parameterNo, CLK_ADJ, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Hysteresis Voltage", "1", 0, 200, parameterNo, VOLT_HYST, 0, 0)

            parameterNo += 1
            ' Rows 25 and 26 pass 453 instead of 200 as the fifth argument, while the row count
            ' carries on without a break.
            createTabControl("pgm0", "RPM from genset frequency", "1", 0, 453, parameterNo, getNthBit(OPMODE_2, 5, 0), 0, 0)

            ' Crank Teeth Count on row 26 is the last tab 0 field, which matches the stated range
            ' of rows 0 to 26.
            parameterNo += 1
            createTabControl("pgm0", "Crank Teeth Count", "1", 0, 453, parameterNo, crank_teeth_count, 0, 0)

            ' The counter is shared by all three tabs in this branch. Without this reset, tab 1
            ' would start at row 27 instead of 0.
            parameterNo = 0

            ' Tab 1 rows run 0 to 16.
            createTabControl("pgm1", "Current Transformer Ratio", "1", 1, 200, parameterNo, RATIO.Value, 0, 0)

            parameterNo += 1
            ' OVERCURR and EXC_POWER, like RATIO above and PASS on tab 2, are passed through their
            ' Value member rather than as the member itself.
            createTabControl("pgm1", "Overcurrent Limit", "1", 1, 200, parameterNo, OVERCURR.Value, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Excess Power Limit", "1", 1, 200, parameterNo, EXC_POWER.Value, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Overload Timeout", "1", 1, 200, parameterNo, OVL_TIMOUT, 0, 0)

            parameterNo += 1
            ' Rows 4 to 7, the mains and genset voltage limits, are the only fields on tab 1 that
            ' pass "x2" as the third argument.
            createTabControl("pgm1", "Mains Voltage Low Limit", "x2", 1, 200, parameterNo, MAINS_LOW, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Mains Voltage High Limit", "x2", 1, 200, parameterNo, MAINS_HIGH, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Genset Voltage Low Limit", "x2", 1, 200, parameterNo, GEN_LOW, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Genset Voltage High Limit", "x2", 1, 200, parameterNo, GEN_HIGH, 0, 0)

            parameterNo += 1
            ' The three battery rows, 8 to 10, pass "x0.2"; no other row in either branch uses
            ' that string.
            createTabControl("pgm1", "Low Battery Voltage Warning", "x0.2", 1, 200, parameterNo, BAT_LOW, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "High Battery Voltage Warning", "x0.2", 1, 200, parameterNo, BAT_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "High Battery Voltage Shutdown", "x0.2", 1, 200, parameterNo, BAT_STOP, 0, 0)

            parameterNo += 1
            ' Row 11 passes "x0.5". Cooldown Timer on tab 2 row 16 is the only other field that
            ' passes the same string.
            createTabControl("pgm1", "Mains Waiting Timer", "x0.5", 1, 200, parameterNo, LINE_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Genset Contactor Timer", "1", 1, 200, parameterNo, GC_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Mains Contactor Timer", "1", 1, 200, parameterNo, MC_TIM, 0, 0)

            parameterNo += 1
            ' Row 14 is the only getNthBit read on tab 1. It uses OPMODE_4 with second argument 2,
            ' a position that no tab 0 field uses.
            createTabControl("pgm1", "Mains Phase Order Enable", "1", 1, 200, parameterNo, getNthBit(OPMODE_4, 2, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Load Shedding Low Limit", "1", 1, 200, parameterNo, shed_low, 0, 0)

            parameterNo += 1
            ' Row 16 is the last tab 1 field, which matches the stated range of rows 0 to 16.
            createTabControl("pgm1", "Load Shedding High Limit", "1", 1, 200, parameterNo, shed_high, 0, 0)

            ' This reset starts tab 2 at row 0. It must stay between the last tab 1 call and the
            ' first tab 2 call.
            parameterNo = 0

            ' Tab 2 rows run 0 to 30.
            createTabControl("pgm2", "Low Frequency Shutdown", "1", 2, 200, parameterNo, FR_L_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Low Frequency Warning", "1", 2, 200, parameterNo, FR_L_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "High Frequency Warning", "1", 2, 200, parameterNo, FR_H_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "High Frequency Shutdown ", "1", 2, 200, parameterNo, FR_H_STOP, 0, 0)

            parameterNo += 1
            ' Only the two oil pressure limits on rows 4 and 5 pass "x0.1" on this tab.
            createTabControl("pgm2", "Low Oil Pressure Warning", "x0.1", 2, 200, parameterNo, OIL_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Low Oil Pressure Shutdown", "x0.1", 2, 200, parameterNo, OIL_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "High Temperature Warning", "1", 2, 200, parameterNo, TEMP_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "High Temperature Shutdown", "1", 2, 200, parameterNo, TEMP_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Oil Pressure Sender type", "1", 2, 200, parameterNo, OIL_SENSOR, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Coolant Temp. Sender Type", "1", 2, 200, parameterNo, TEMP_SENSOR, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Engine Heating Temperature", "1", 2, 200, parameterNo, HEAT_TEMP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Engine Start Delay", "1", 2, 200, parameterNo, engine_start_delay, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Preheat Timer", "1", 2, 200, parameterNo, PREH_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Crank Timer", "1", 2, 200, parameterNo, START_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Wait Between Starts", "1", 2, 200, parameterNo, ST_WT_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Engine Heating Timer", "1", 2, 200, parameterNo, HEAT_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Cooldown Timer", "x0.5", 2, 200, parameterNo, COOL_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Stop Solenoid Timer", "1", 2, 200, parameterNo, STOP_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Number of Starts", "1", 2, 200, parameterNo, STARTS, 0, 0)

            parameterNo += 1
            ' Across this branch, OPMODE_1 is read with second arguments 0, 1, 2, 4, 5, 6 and 7,
            ' each exactly once, and 3 is never passed.
            createTabControl("pgm2", "Engine Heating Method", "1", 2, 200, parameterNo, getNthBit(OPMODE_1, 0, 0), 0, 0)

            parameterNo += 1
            ' Service Engine Hours on row 20 is the only field that passes "x50".
            createTabControl("pgm2", "Service Engine Hours", "x50", 2, 200, parameterNo, SERV_HOURS, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Service Period", "1", 2, 200, parameterNo, SERV_PER, 0, 0)

            parameterNo += 1
            ' Row 22 reads OPMODE_3 with second argument 2. The Exercise Period read on tab 0 uses
            ' 0.
            createTabControl("pgm2", "J1939 Enable", "1", 2, 200, parameterNo, getNthBit(OPMODE_3, 2, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "J1939 Engine Type", "1", 2, 200, parameterNo, CANSEL, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "J1939 Speed Adjust", "1", 2, 200, parameterNo, MTR_SPEED, 0, 0)

            parameterNo += 1
            ' From here to row 30, the fifth argument is 453 instead of 200, and the row count
            ' still carries on.
            createTabControl("pgm2", "Idle Speed Timer", "1", 2, 453, parameterNo, IDLE_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Gas Solenoid Delay", "1", 2, 453, parameterNo, GAS_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Low Fuel Warning", "1", 2, 453, parameterNo, low_fuel_warning, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Low Fuel Shutdown", "1", 2, 453, parameterNo, low_fuel_shutdown, 0, 0)

            parameterNo += 1
            ' Row 29 passes PASS.Value, the fourth field in this method read through a Value
            ' member.
            createTabControl("pgm2", "Fuel Level sender Ohms", "1", 2, 453, parameterNo, PASS.Value, 0, 0)

            parameterNo += 1
            ' The literal 0 is passed as the value, so this row starts at 0 after every rebuild,
            ' whatever getParameters loaded. The Turkish row does the same.
            createTabControl("pgm2", "VOLVO Speed Toggle ", "1", 2, 453, parameterNo, 0, 0, 0)

            ' Turkish messages
        ElseIf language = "tr" Then
            ' Must stay row-for-row with the English branch: same values, same row numbers, and
            ' same third and fifth arguments.
            Dim parameterNo As Integer = 0

            createTabControl("pgm0", "LCD Kontrast", "1", 0, 200, parameterNo, lcd_contrast, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Dil Seçimi", "1", 0, 200, parameterNo, secondaryLang, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Faz-Faz Voltajlar", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 4, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Jenerator Stand. Ekran", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 6, 7), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Hata Engelleme Süresi", "1", 0, 200, parameterNo, HOLDOFF, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Alarm Röle Süresi", "1", 0, 200, parameterNo, HORN_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Fasilali Korna Süresi", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 7, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Şarj Alternatör Stop", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 2, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Acil Yedekleme Modu", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 5, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Otomatik Test Gün-Saat", "1", 0, 200, parameterNo, ExerStartDay, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Otomatik Test Süresi", "x10", 0, 200, parameterNo, ExerDuration, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Yükte Otomatik Test", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 1, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Otomatik Test Periyot", "1", 0, 200, parameterNo, getNthBit(OPMODE_3, 0, 1), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Uzak Çalıştır Modu", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 6, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Şebeke Simülasyon Modu", "1", 0, 200, parameterNo, getNthBit(OPMODE_1, 1, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Gecikmeli Şebeke Simül.", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 0, 1), 0, 0)

            parameterNo += 1
            ' These four rows pass "pgm0" where the English branch passes "modem0"; their row
            ' numbers 16 to 19 and their values are the same as in the English branch.
            createTabControl("pgm0", "Modem Devrede", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 0, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "SMS Gönderimi Açık", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 6, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "GPRS Arama Devrede", "1", 0, 200, parameterNo, getNthBit(OPMODE_2, 7, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "MODBUS Adresi", "1", 0, 200, parameterNo, MOD_ADDRESS, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Yağ Basınç PSI birim", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 4, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Sıcaklık °F birim", "1", 0, 200, parameterNo, getNthBit(OPMODE_4, 5, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Flaşör Röle Süresi", "1", 0, 200, parameterNo, MAX_RUNTIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Saat Hassas Ayar", "1", 0, 200, parameterNo, CLK_ADJ, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Histeresis Voltajı", "1", 0, 200, parameterNo, VOLT_HYST, 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Frekanstan Devir Oku", "1", 0, 453, parameterNo, getNthBit(OPMODE_2, 5, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm0", "Volan Dişli Sayısı", "1", 0, 453, parameterNo, crank_teeth_count, 0, 0)

            parameterNo = 0

            createTabControl("pgm1", "Akım Trafo Primer", "1", 1, 200, parameterNo, RATIO.Value, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Aşırı Akım Limiti", "1", 1, 200, parameterNo, OVERCURR.Value, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Aşırı Güç Limiti", "1", 1, 200, parameterNo, EXC_POWER.Value, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Aşırı Akım/Güç Gecikme", "1", 1, 200, parameterNo, OVL_TIMOUT, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Şebeke Voltaj Alt Limit", "x2", 1, 200, parameterNo, MAINS_LOW, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Şebeke Voltaj Üst Limit", "x2", 1, 200, parameterNo, MAINS_HIGH, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Jeneratör Voltaj Alt Limit", "x2", 1, 200, parameterNo, GEN_LOW, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Jeneratör Voltaj Üst Limit", "x2", 1, 200, parameterNo, GEN_HIGH, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Akü Düşük Uyarı Limit", "x0.2", 1, 200, parameterNo, BAT_LOW, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Akü Yüksek Uyarı Limit", "x0.2", 1, 200, parameterNo, BAT_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Akü Yüksek Stop Limit", "x0.2", 1, 200, parameterNo, BAT_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Şebeke Bekleme Süresi", "x0.5", 1, 200, parameterNo, LINE_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Jeneratör Kontaktör Süre", "1", 1, 200, parameterNo, GC_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Şebeke Kontaktör Süre", "1", 1, 200, parameterNo, MC_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Şebeke. Faz Sıra Kontrol", "1", 1, 200, parameterNo, getNthBit(OPMODE_4, 2, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Yük Atma Alt Limit", "1", 1, 200, parameterNo, shed_low, 0, 0)

            parameterNo += 1
            createTabControl("pgm1", "Yük Atma Üst Limit", "1", 1, 200, parameterNo, shed_high, 0, 0)

            parameterNo = 0

            createTabControl("pgm2", "Düşük Frekans Stop", "1", 2, 200, parameterNo, FR_L_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Düşük Frekans Uyarı", "1", 2, 200, parameterNo, FR_L_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Yüksek Frekans Uyarı", "1", 2, 200, parameterNo, FR_H_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Yüksek Frekans Stop", "1", 2, 200, parameterNo, FR_H_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Düşük Yağ Basınç Uyarı", "x0.1", 2, 200, parameterNo, OIL_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Düşük Yağ Basınç Stop", "x0.1", 2, 200, parameterNo, OIL_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Aşırı Hararet Uyarı", "1", 2, 200, parameterNo, TEMP_WARN, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Aşırı Hararet Stop", "1", 2, 200, parameterNo, TEMP_STOP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Yağ Basınç Müşir Tipi", "1", 2, 200, parameterNo, OIL_SENSOR, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Hararet Müşir Tipi", "1", 2, 200, parameterNo, TEMP_SENSOR, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Motor Isıtma Sıcaklık", "1", 2, 200, parameterNo, HEAT_TEMP, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Motor Çalışma Gecikme", "1", 2, 200, parameterNo, engine_start_delay, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Ön Isıtma Süresi", "1", 2, 200, parameterNo, PREH_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Marş Süresi", "1", 2, 200, parameterNo, START_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Marş Arası Bekleme", "1", 2, 200, parameterNo, ST_WT_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Motor Isıtma Süresi", "1", 2, 200, parameterNo, HEAT_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Soğutma Süresi", "x0.5", 2, 200, parameterNo, COOL_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Stop Süresi", "1", 2, 200, parameterNo, STOP_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Marş Adedi", "1", 2, 200, parameterNo, STARTS, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Motor Isıtma Metodu", "1", 2, 200, parameterNo, getNthBit(OPMODE_1, 0, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Servis Motor Saati", "x50", 2, 200, parameterNo, SERV_HOURS, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Servis Periyodu", "1", 2, 200, parameterNo, SERV_PER, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "J1939 Devrede", "1", 2, 200, parameterNo, getNthBit(OPMODE_3, 2, 0), 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "J1939 Motor Tipi", "1", 2, 200, parameterNo, CANSEL, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "J1939 Devir Ayarı", "1", 2, 200, parameterNo, MTR_SPEED, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Rölanti Süresi", "1", 2, 453, parameterNo, IDLE_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Gaz Solenoid Gecikme", "1", 2, 453, parameterNo, GAS_TIM, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Düşük Yakıt Uyarı Lim", "1", 2, 453, parameterNo, low_fuel_warning, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Düşük Yakıt Stop Lim", "1", 2, 453, parameterNo, low_fuel_shutdown, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "Yakıt Müşir Ohm", "1", 2, 453, parameterNo, PASS.Value, 0, 0)

            parameterNo += 1
            createTabControl("pgm2", "VOLVO 1500/1800 Devir ", "1", 2, 453, parameterNo, 0, 0, 0)



        End If

        ' A new heading label is created on every call. The Clear of tab 3 at the top removes the
        ' previous call's heading before this one is added.
        Dim lblWeekSchedule As New Label()
        With lblWeekSchedule
            .AutoSize = True
            .Visible = True
            .Top = 10
            .Left = 180
            .BringToFront()
            ' The heading text comes from LocRM rather than from a language branch. It is
            ' therefore added for every language value, including those that leave tabs 0 to 2
            ' empty.
            .Text = LocRM.GetString("strGenWeeklySchedule")
        End With

        ' The weekly schedule heading goes on tab 3, at Top 10, above the day rows built next.
        TabControl1.TabPages(3).Controls.Add(lblWeekSchedule)

        ' This second counter is separate from parameterNo, which exists only inside the language
        ' branches. It places the fields on tabs 3 to 5.
        Dim parameterNumber As Integer = 0
        ' WORKOUT must have at least seven entries.
        For i As Integer = 0 To 6

            ' Each WORKOUT entry holds one day's on value in its low byte and its off value in its
            ' high byte. Both go on the same row, at 50 and 275. Day labels count 1 to 7 while i
            ' runs 0 to 6.
            createTabControlWorkout("work", (i + 1).ToString + " " + LocRM.GetString("strGenOn"), 3, 50, parameterNumber, WORKOUT(i).LowByte, i)
            ' The off call reuses the row number and index of the on call. For i = 2, both calls
            ' get row 2 and WORKOUT(2), and their labels start with "3 ".
            createTabControlWorkout("work", (i + 1).ToString + " " + LocRM.GetString("strGenOff"), 3, 275, parameterNumber, WORKOUT(i).HighByte, i)
            ' Debug.WriteLine calls are compiled only into builds with DEBUG defined, so release
            ' builds skip this line and the string it builds.
            System.Diagnostics.Debug.WriteLine("Start On LowByte  " + WORKOUT(i).LowByte.ToString + "   Off High Byte" + WORKOUT(i).HighByte.ToString)

            ' The counter steps once per day, after both calls, which is why the seven days occupy
            ' rows 0 to 6.
            parameterNumber += 1
        Next

        ' OIL TABLE

        Dim lbl_ohm As String = "ohms"

        ' Every language other than "tr" keeps "ohms".
        If language = "tr" Then
            lbl_ohm = "ohm"
        End If

        ' Sensor rows keep one count across both tables: oil uses rows 131–136 and temperature
        ' uses rows 137–142. The resistor and value of one table entry share a row, at 110/190 for
        ' oil and 400/480 for temperature.
        parameterNumber = 131
        ' Entry 0 of the oil table lands on row 131. The calls below read OIL_TBL indexes 0 to 5,
        ' so OIL_TBL needs at least six entries.
        createTabControlSensor("OIL_TBL_", LocRM.GetString("strOilPress"), LocRM.GetString("lblResValue"), "0", lbl_ohm, 4, 110, parameterNumber, OIL_TBL(0).Resistor, "")
        ' Headings are passed only with entry 0. The other rows pass empty strings, so each
        ' heading appears once per table.
        createTabControlSensor("OIL_TBL_1", "", LocRM.GetString("lblOilPress"), "0", "bar", 4, 190, parameterNumber, OIL_TBL(0).Value, "")

        ' Oil entry n sits on row 131 + n; for example, OIL_TBL(3) is drawn on row 134.
        parameterNumber += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", lbl_ohm, 4, 110, parameterNumber, OIL_TBL(1).Resistor, "")
        ' Entry 0 passes "0" as the fourth argument of its value field, while entries 1 to 5 pass
        ' "x0.1". The resistor column passes "0" on every row.
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 4, 190, parameterNumber, OIL_TBL(1).Value, "")

        parameterNumber += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", lbl_ohm, 4, 110, parameterNumber, OIL_TBL(2).Resistor, "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 4, 190, parameterNumber, OIL_TBL(2).Value, "")

        parameterNumber += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", lbl_ohm, 4, 110, parameterNumber, OIL_TBL(3).Resistor, "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 4, 190, parameterNumber, OIL_TBL(3).Value, "")

        parameterNumber += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", lbl_ohm, 4, 110, parameterNumber, OIL_TBL(4).Resistor, "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 4, 190, parameterNumber, OIL_TBL(4).Value, "")

        parameterNumber += 1
        createTabControlSensor("OIL_TBL_", "", "", "0", lbl_ohm, 4, 110, parameterNumber, OIL_TBL(5).Resistor, "")
        createTabControlSensor("OIL_TBL_1", "", "", "x0.1", "bar", 4, 190, parameterNumber, OIL_TBL(5).Value, "")

        ' Leaves the count at 137 for the first temperature row.
        parameterNumber += 1

        ' TEMP TABLE

        createTabControlSensor("TEMP_TBL_", LocRM.GetString("strCoolantTemp"), LocRM.GetString("lblResValue"), "0", lbl_ohm, 4, 400, parameterNumber, TEMP_TBL(0).Resistor, "")
        ' Temperature value fields use the first argument "TEMP_TBL_2", where the oil value fields
        ' use "OIL_TBL_1". Every temperature row passes "0" as the fourth argument, for both the
        ' resistor and the value.
        createTabControlSensor("TEMP_TBL_2", "", LocRM.GetString("lblCoolantTemp"), "0", "°C", 4, 480, parameterNumber, TEMP_TBL(0).Value, "")

        parameterNumber += 1
        ' Temperature entry n sits on row 137 + n; for example, TEMP_TBL(5) ends on row 142.
        ' TEMP_TBL also needs at least six entries.
        createTabControlSensor("TEMP_TBL_", "", "", "0", lbl_ohm, 4, 400, parameterNumber, TEMP_TBL(1).Resistor, "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 4, 480, parameterNumber, TEMP_TBL(1).Value, "")

        parameterNumber += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", lbl_ohm, 4, 400, parameterNumber, TEMP_TBL(2).Resistor, "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 4, 480, parameterNumber, TEMP_TBL(2).Value, "")

        parameterNumber += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", lbl_ohm, 4, 400, parameterNumber, TEMP_TBL(3).Resistor, "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 4, 480, parameterNumber, TEMP_TBL(3).Value, "")

        parameterNumber += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", lbl_ohm, 4, 400, parameterNumber, TEMP_TBL(4).Resistor, "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 4, 480, parameterNumber, TEMP_TBL(4).Value, "")

        parameterNumber += 1
        createTabControlSensor("TEMP_TBL_", "", "", "0", lbl_ohm, 4, 400, parameterNumber, TEMP_TBL(5).Resistor, "")
        createTabControlSensor("TEMP_TBL_2", "", "", "0", "°C", 4, 480, parameterNumber, TEMP_TBL(5).Value, "")

        parameterNumber += 1

        ' define group box for joystick capture

        Dim pgbx As New GroupBox

        ' This box covers x 20–300 and the next one covers 320–600, both on tab 4. Together they
        ' enclose the oil fields (110, 190) and the temperature fields (400, 480).
        With pgbx
            .Top = 0
            .Left = 20
            .Width = 280
            .Height = 180
            .SendToBack()

        End With

        ' Controls.Add appends the box to the end of the page's collection. In WinForms that is
        ' the back of the z-order, so controls already on tab 4 are drawn above it.
        TabControl1.TabPages(4).Controls.Add(pgbx)

        ' The local variable is reused, but the first box stays on tab 4 because it has already
        ' been added to that page's collection.
        pgbx = New GroupBox

        With pgbx
            .Top = 0
            .Left = 320
            .Width = 280
            .Height = 180
            .SendToBack()

        End With

        ' The second box joins tab 4 in the same way, last in the collection and therefore behind
        ' the fields.
        TabControl1.TabPages(4).Controls.Add(pgbx)

        ' INDEF
        Dim indefLines() As String = Split(LocRM.GetString("strParamIndef"), ",")
        ' Inputs 0 to 6 take their descriptions from this list, so it needs at least seven
        ' comma-separated parts.
        Dim indefLinesDesc() As String = Split(LocRM.GetString("strParamIndefDesc"), ",")
        ' Only INDEF 7 reads this list, and it reads index 7, so the list needs at least eight
        ' parts.
        Dim indefLinesDesc527() As String = Split(LocRM.GetString("strParamIndefDesc527"), ",")

        ' There are seven positions, so strParamIndef must split into at most seven
        ' comma-separated headings. An eighth part throws IndexOutOfRangeException.
        Dim lblLocationsIndef() As Integer = {110, 240, 340, 460, 540, 600, 675}
        ' Split returns a zero-based array, so i starts at 0. A heading list of "A,B,C" gives i =
        ' 0 to 2, and the headings are placed at Left 110, 240 and 340.
        For i As Integer = LBound(indefLines) To UBound(indefLines)
            Dim lbl As New Label()
            With lbl
                .AutoSize = True
                .Visible = True
                .Top = 15
                .BringToFront()
                .Text = indefLines(i)
                ' Heading i takes position i, so the order of names in strParamIndef fixes which
                ' column each heading sits over.
                .Left = lblLocationsIndef(i)
            End With
            ' Input headings sit at Top 15 on tab 5; relay headings on the same tab sit at Top
            ' 230.
            TabControl1.TabPages(5).Controls.Add(lbl)
        Next

        ' Input rows run 1 to 8, and all of them pass 70.
        parameterNumber = 1
        ' Input n sits on row n + 1 and uses INDEF(n) with description n. INDEF therefore needs at
        ' least eight entries for indexes 0 to 7.
        createTabControlInDef("INDEF", "INDEF 0", 5, 70, parameterNumber, INDEF(0), indefLinesDesc(0))

        parameterNumber += 1
        createTabControlInDef("INDEF", "INDEF 1", 5, 70, parameterNumber, INDEF(1), indefLinesDesc(1))

        parameterNumber += 1
        createTabControlInDef("INDEF", "INDEF 2", 5, 70, parameterNumber, INDEF(2), indefLinesDesc(2))

        parameterNumber += 1
        createTabControlInDef("INDEF", "INDEF 3", 5, 70, parameterNumber, INDEF(3), indefLinesDesc(3))

        parameterNumber += 1
        createTabControlInDef("INDEF", "INDEF 4", 5, 70, parameterNumber, INDEF(4), indefLinesDesc(4))

        parameterNumber += 1
        createTabControlInDef("INDEF", "INDEF 5", 5, 70, parameterNumber, INDEF(5), indefLinesDesc(5))

        parameterNumber += 1
        createTabControlInDef("INDEF", "INDEF 6", 5, 70, parameterNumber, INDEF(6), indefLinesDesc(6))

        ' This step brings the counter to 8, the row used by INDEF 7.
        parameterNumber += 1
        ' The last input takes its description from strParamIndefDesc527, not strParamIndefDesc
        ' like the seven before it.
        createTabControlInDef("INDEF", "INDEF 7", 5, 70, parameterNumber, INDEF(7), indefLinesDesc527(7))

        ' Add lines for RELDEF

        parameterNumber += 1
        ' The increment just above took the counter from 8 to 9, the first row after the inputs.
        Dim relLines() As String = Split(LocRM.GetString("strParamRelayDef"), ",")
        ' One left position per heading. strParamRelayDef must split into at most three
        ' comma-separated parts, or the index throws. Each heading sits 40 to the right of the 70,
        ' 325 and 580 passed for its relay column.
        Dim lblLocationsRelDef() As Integer = {110, 360, 610}

        ' Each relay heading i gets Left position i. Three headings give i = 0 to 2 and the
        ' positions 110, 360 and 610.
        For i As Integer = LBound(relLines) To UBound(relLines)
            Dim lbl As New Label()
            With lbl
                .AutoSize = True
                .Visible = True
                .Top = 230
                .BringToFront()
                .Text = relLines(i)
                .Left = lblLocationsRelDef(i)
            End With
            ' Relay headings go to tab 5, the same page as the input headings and rows, below them
            ' at Top 230.
            TabControl1.TabPages(5).Controls.Add(lbl)
        Next

        ' Relay rows start at 12, so rows 9 to 11 stay empty. The layout is RELDEF 1–2 on rows
        ' 12–13 at 70, RELDEF 3–10 on rows 12–19 at 325, and RELDEF 11–18 on rows 12–19 at 580.
        parameterNumber = parameterNumber + 3
        ' The RELAY_CNF index is always one less than the number in the label, so RELDEF 1 reads
        ' RELAY_CNF(0), and RELAY_CNF needs at least 18 entries. Unlike the inputs, which all pass
        ' "INDEF", each relay passes its own first argument, from "RELDEF1" to "RELDEF18".
        createTabControlRelDef("RELDEF1", "RELDEF 1", 5, 70, parameterNumber, RELAY_CNF(0))

        parameterNumber += 1
        ' RELDEF 2 on row 13 ends the 70 column after two entries.
        createTabControlRelDef("RELDEF2", "RELDEF 2", 5, 70, parameterNumber, RELAY_CNF(1))

        ' Steps back one row so that RELDEF 3 opens the 325 column on row 12, level with RELDEF 1.
        parameterNumber = parameterNumber - 1
        createTabControlRelDef("RELDEF3", "RELDEF 3", 5, 325, parameterNumber, RELAY_CNF(2))

        parameterNumber += 1
        createTabControlRelDef("RELDEF4", "RELDEF 4", 5, 325, parameterNumber, RELAY_CNF(3))

        parameterNumber += 1
        createTabControlRelDef("RELDEF5", "RELDEF 5", 5, 325, parameterNumber, RELAY_CNF(4))

        parameterNumber += 1
        createTabControlRelDef("RELDEF6", "RELDEF 6", 5, 325, parameterNumber, RELAY_CNF(5))

        parameterNumber += 1
        createTabControlRelDef("RELDEF7", "RELDEF 7", 5, 325, parameterNumber, RELAY_CNF(6))

        parameterNumber += 1
        createTabControlRelDef("RELDEF8", "RELDEF 8", 5, 325, parameterNumber, RELAY_CNF(7))

        parameterNumber += 1
        createTabControlRelDef("RELDEF9", "RELDEF 9", 5, 325, parameterNumber, RELAY_CNF(8))

        parameterNumber += 1
        ' RELDEF 10 on row 19 closes the 325 column. Its eight entries fill rows 12 to 19.
        createTabControlRelDef("RELDEF10", "RELDEF 10", 5, 325, parameterNumber, RELAY_CNF(9))

        ' 19 minus 7 gives 12, so the 580 column also starts level with RELDEF 1.
        parameterNumber = parameterNumber - 7
        createTabControlRelDef("RELDEF11", "RELDEF 11", 5, 580, parameterNumber, RELAY_CNF(10))

        parameterNumber += 1
        createTabControlRelDef("RELDEF12", "RELDEF 12", 5, 580, parameterNumber, RELAY_CNF(11))

        parameterNumber += 1
        createTabControlRelDef("RELDEF13", "RELDEF 13", 5, 580, parameterNumber, RELAY_CNF(12))

        parameterNumber += 1
        createTabControlRelDef("RELDEF14", "RELDEF 14", 5, 580, parameterNumber, RELAY_CNF(13))

        parameterNumber += 1
        createTabControlRelDef("RELDEF15", "RELDEF 15", 5, 580, parameterNumber, RELAY_CNF(14))

        parameterNumber += 1
        createTabControlRelDef("RELDEF16", "RELDEF 16", 5, 580, parameterNumber, RELAY_CNF(15))

        parameterNumber += 1
        createTabControlRelDef("RELDEF17", "RELDEF 17", 5, 580, parameterNumber, RELAY_CNF(16))

        parameterNumber += 1
        ' RELDEF 18 reads RELAY_CNF(17) on row 19, level with RELDEF 10 in the middle column.
        createTabControlRelDef("RELDEF18", "RELDEF 18", 5, 580, parameterNumber, RELAY_CNF(17))

        parameterNumber += 1


        ' PC Only

        createTabControl("pgm", programsOnlyPC(4), programTypesOnlyPC(4), 6, 200, 0, HOURS_RUN, 0, 0)

        ' Only the phone numbers and SIID pass non-zero values in the last two arguments;
        ' HOURS_RUN and every field above pass 0, 0.
        createTabControl("pgm", programsOnlyPC(5), programTypesOnlyPC(5), 6, 200, 1, TELNO1, 21, 16)

        ' Row numbers on tab 6 are literal, 0 to 4, so these rows do not depend on
        ' parameterNumber. Row 2 pairs programsOnlyPC(6) with TELNO3, and row 3 pairs
        ' programsOnlyPC(7) with TELNO2.
        createTabControl("pgm", programsOnlyPC(6), programTypesOnlyPC(6), 6, 200, 2, TELNO3, 21, 16)

        ' The labels and the third arguments on tab 6 come from programsOnlyPC and
        ' programTypesOnlyPC at indexes 4 to 8. Both arrays therefore need at least nine entries,
        ' and this tab is built for every language value.
        createTabControl("pgm", programsOnlyPC(7), programTypesOnlyPC(7), 6, 200, 3, TELNO2, 21, 16)

        ' SIID is the only tab 6 field that passes 21 as the last argument; the three phone number
        ' rows pass 16 there.
        createTabControl("pgm", programsOnlyPC(8), programTypesOnlyPC(8), 6, 200, 4, SIID, 21, 21)

        ' This line is reached only when every step above has completed, which makes it the one
        ' place that enables the menu item again.
        Me.MenuItem10.Enabled = True


    End Sub

End Class
