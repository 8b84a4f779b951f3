''' <summary>Issue 7: measurements logged to reports/report.txt and read back for the chart.</summary>
Public Class ReportTests

    <Fact>
    Public Sub LoggedValuesComeBackForTheirNameAndDayInOrder()
        Using New KeptFiles("reports/report.txt")
            Dim form As frmMain = MainWindow()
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
            Assert.Equal({"12.5", "12.75"}, values.Skip(values.Count - 2).ToArray())
            Assert.True(getReportTXT("Battery Voltage", "19990101").EOF)
        End Using
    End Sub
End Class
