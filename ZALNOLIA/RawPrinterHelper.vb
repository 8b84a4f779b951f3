''' <summary>
''' Sends text to a printer as one job through the system's print spooler (CUPS, with its lp
''' command): the text goes as it is, and the spooler passes it to the printer or, for a page
''' printer, sets it on pages.
''' </summary>
Public Class RawPrinterHelper

    ''' <summary>
    ''' Prints text on the printer named printerName (as the PrintDialog gives it). Returns True
    ''' when the spooler took the job.
    ''' </summary>
    Public Shared Function SendStringToPrinter(ByVal printerName As String, ByVal text As String) As Boolean
        Dim fileName As String = System.IO.Path.GetTempFileName()
        System.IO.File.WriteAllText(fileName, text)
        Dim info As New ProcessStartInfo("lp", "-d """ & printerName & """ -t parameters """ & fileName & """")
        info.UseShellExecute = False
        Dim lp As Process = Process.Start(info)
        lp.WaitForExit()
        System.IO.File.Delete(fileName)
        Return lp.ExitCode = 0
    End Function

End Class
