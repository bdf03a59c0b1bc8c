' Stand-in for MarketInvestorPro's updater (Updater\miproupdate.exe): the maker's update server can't
' be had, so it says that no update is available and starts MarketInvestorPro again.
Module Updater

    ''' <summary>
    ''' The argument is the application folder. Form1 passes it as "folder\ with no closing quote,
    ''' so quotes and a trailing separator are dropped. Without an argument the folder above this
    ''' one is taken.
    ''' </summary>
    Sub Main(args As String())
        Dim sFolder As String = String.Join(" ", args).Trim(""""c, " "c).TrimEnd("\"c, "/"c)
        If sFolder = "" Then
            Dim sExe As String = Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)
            sFolder = Path.GetDirectoryName(Path.GetDirectoryName(sExe))
        End If

        Console.WriteLine("MiPro Update: no update is available. MarketInvestorPro is up to date.")

        ' MarketInvestorPro closes after starting the updater and saves its workbooks; it is started
        ' again once it has gone. Under Mono its process is named after mono, so there only the
        ' first pause applies.
        Threading.Thread.Sleep(2000)
        Dim iWait As Integer = 0
        While Process.GetProcessesByName("MarketInvestorPro").Length > 0 And iWait < 60
            Threading.Thread.Sleep(500)
            iWait += 1
        End While

        Dim xStart As New ProcessStartInfo(Path.Combine(sFolder, "MarketInvestorPro.exe"))
        xStart.WorkingDirectory = sFolder
        xStart.UseShellExecute = False
        Process.Start(xStart)
    End Sub
End Module
