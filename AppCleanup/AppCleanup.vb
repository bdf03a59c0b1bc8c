''' <summary>
''' Started by MarketInvestorPro once its main window has closed. It removes the price histories the
''' session downloaded into stocks\quotes\ of the folder it runs from.
''' </summary>
Module AppCleanup

    Sub Main()
        ' The program starts it as <folder>\AppCleanup.exe; under Mono that path keeps its backslash,
        ' so the folder is taken from the path with the backslashes made local.
        Dim sExe As String = Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)
        Dim sQuotes As String = Path.Combine(Path.GetDirectoryName(sExe), "stocks", "quotes")
        If Directory.Exists(sQuotes) Then
            For Each sFile As String In Directory.GetFiles(sQuotes, "*.csv")
                ' A file still in use stays until the next cleanup.
                Try : File.Delete(sFile) : Catch ex As IOException : End Try
            Next
        End If
    End Sub
End Module
