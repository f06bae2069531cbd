Public Class sys_Utility

    ''' <summary>The names of the printers installed on this machine.</summary>
    Public Shared Function LayDSMayIn() As ArrayList
        Dim ds As New ArrayList
        For Each name As String In PrinterSettings.InstalledPrinters
            ds.Add(name)
        Next
        Return ds
    End Function

End Class
