' Stand-in for WScript.Network of Windows Script Host (a COM class; there is no COM here). Only
' the member the program calls is here.
Public Class Network
    ' Makes the named printer the user's default printer of the printing system (CUPS).
    Public Sub SetDefaultPrinter(ByVal Name As String)
        Dim lpoptions As System.Diagnostics.Process = System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("lpoptions", "-d """ & Name & """") With {.UseShellExecute = False})
        lpoptions.WaitForExit()
        If lpoptions.ExitCode <> 0 Then Throw New System.ArgumentException("Unable to set " & Name & " as the default printer")
    End Sub
End Class
