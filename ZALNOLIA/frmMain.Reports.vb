Partial Public Class frmMain

    ''' <summary>
    ''' Appends one line per current measurement to the report file, in the layout its header
    ''' gives: data_name|data_value|data_date, data_date as yyyyMMddHHmm.
    ''' </summary>
    Private Sub logData()
        Dim key As Object
        Dim dateStr As String = Now.ToString("yyyyMMddHHmm", Globalization.CultureInfo.InvariantCulture)
        Dim sw As New IO.StreamWriter(reportFile, True)
        For Each key In gaugeValues.Keys
            sw.Write(key & "|" & Convert.ToString(gaugeValues.Item(key), Globalization.CultureInfo.InvariantCulture) & "|" & dateStr & vbCrLf)
        Next
        sw.Close()
    End Sub

End Class
