''' <summary>Issue 7: measurements logged to reports/report.txt and read back for the chart.</summary>
Public Class ReportTests

    ''' <summary>
    ''' Two logData passes write Battery Voltage as 12.5, then 12.75; getReportTXT for that name and
    ''' day must return only rows of that name, in logged order, and a day with no lines must give
    ''' an empty recordset.
    ''' </summary>
    <Fact>
    Public Sub LoggedValuesComeBackForTheirNameAndDayInOrder()
        Using New KeptFiles("reports/report.txt")
            Dim form As frmMain = MainWindow()
            form.tmrLogXML.Enabled = False ' only the test's own lines
            gaugeValues.RemoveAll()
            gaugeValues.Item("Battery Voltage") = 12.5
            gaugeValues.Item("Oil Pressure") = 4.2
            CallPrivate(form, "logData")
            gaugeValues.Item("Battery Voltage") = 12.75
            CallPrivate(form, "logData")

            Dim rs As ADODB.Recordset = getReportTXT("Battery Voltage", Now.ToString("yyyyMMdd"))
            Dim values As New List(Of String)
            Do While Not rs.EOF
                Assert.Equal("Battery Voltage", rs.Fields("data_name").Value)
                values.Add(rs.Fields("data_value").Value)
                rs.MoveNext()
            Loop
            ' Only the last two rows are compared, so rows of the same name logged earlier today
            ' don't change the result.
            Assert.Equal({"12.5", "12.75"}, values.Skip(values.Count - 2).ToArray())
            Assert.True(getReportTXT("Battery Voltage", "19990101").EOF)
        End Using
    End Sub
    <Fact>
    Public Sub TheReportFileIsTrimmedBackUnderItsLimit()
        Using New KeptFiles("reports/report.txt")
            Dim form As frmMain = MainWindow()
            form.tmrLogXML.Enabled = False ' only the test's own lines
            ' 400 lines of 22 bytes each, plus the header, come to about 8830 bytes, well over the
            ' 4000 limit set below.
            File.WriteAllText(reportFile, "data_name|data_value|data_date" & vbCrLf &
                String.Concat(Enumerable.Repeat("AV|12.5|" & Now.ToString("yyyyMMddHHmm") & vbCrLf, 400)))
            gaugeValues.RemoveAll()
            gaugeValues.Item("AV") = 13.5
            maxDataSize = 4000
            Try
                ' Runs the timer handler once, directly, with no sender or arguments; afterwards
                ' the file must be within 30 bytes of the limit, still start with the header and
                ' end with the new 13.5 line.
                CallPrivate(form, "tmrLogXML_Elapsed1", Nothing, Nothing)
            Finally
                maxDataSize = 1000000
            End Try
            Dim lines As String() = File.ReadAllLines(reportFile)
            Assert.True(New FileInfo(reportFile).Length <= 4000 + 30)
            Assert.Equal("data_name|data_value|data_date", lines(0))
            Assert.StartsWith("AV|13.5|", lines.Last())
        End Using
    End Sub
End Class

''' <summary>Issue 7: the report chart reads the chosen measurement's rows of a day.</summary>
Public Class ChartTests

    <Fact>
    Public Sub OkShowsTheDaysValuesOrAsksForAChoice()
        Using New KeptFiles("reports/report.txt")
            MainWindow().tmrLogXML.Enabled = False ' only the test's own lines
            ' Two AV rows of today, at 0815 and 0930, and one WT row; the chart must take only AV
            ' and turn HHmm into hours: 0815 gives 8 + 15/60 = 8.25, and 0930 gives 9.5.
            File.WriteAllText(reportFile, "data_name|data_value|data_date" & vbCrLf & "AV|12.5|" & Now.ToString("yyyyMMdd") & "0815" & vbCrLf &
                                           "AV|13.1|" & Now.ToString("yyyyMMdd") & "0930" & vbCrLf &
                                           "WT|80|" & Now.ToString("yyyyMMdd") & "0930" & vbCrLf)
            Dim selectWin As New frmReportSelect
            chartForm = selectWin
            selectWin.Show()
            Dim messages = MessagesOf(Sub() selectWin.cmdOK.PerformClick())
            Assert.Equal(1, messages.Count)
            Assert.Contains(LocRM.GetString("errGraphSelect"), messages(0))

            selectWin.chkAV.Checked = True
            ' The open forms are noted first, so the chart that OK opens is found as the one new
            ' frmChart; Single throws if there is none or more than one.
            Dim before = Application.OpenForms.Cast(Of Form).ToList()
            selectWin.cmdOK.PerformClick()
            Dim chart = Application.OpenForms.OfType(Of frmChart)().Single(Function(f) Not before.Contains(f))
            Assert.Equal({8.25, 9.5}, CType(GetPrivate(chart, "hours"), List(Of Double)).ToArray())
            Assert.Equal({12.5, 13.1}, CType(GetPrivate(chart, "values"), List(Of Double)).ToArray())
            chart.dtpDate.Value = Today.AddDays(-400)
            ' A date 400 days back has no rows in the file, so the chart's values must be empty.
            Assert.Empty(CType(GetPrivate(chart, "values"), List(Of Double)))
            chart.Close()
            selectWin.Close()
        End Using
    End Sub
End Class
