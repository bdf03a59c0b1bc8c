Imports System.IO

''' <summary>The jobs of the application panel and the window's start and close.</summary>
Public Class AppTests
    ''' <summary>
    ''' Both licence paths fail here; the eye button shows the typed password in plain text.
    ''' </summary>
    <Fact>
    Public Sub Licence_LoginAndTrialAreRefused_EyeShowsPassword()
        Run(Sub()
                Reply(Sub(f) f.Close())
                Dim main = StartApp(licensed:=False)
                Dim shown As Boolean
                Reply(Sub(f)
                          Dim dlg = CType(f, frmLicense)
                          dlg.txtUser.Text = "user@example.com"
                          dlg.txtPassw.Text = "secret"
                          Click(dlg.btnPassVis)
                          ' A PasswordChar of ChrW(0) shows the characters as typed.
                          shown = dlg.txtPassw.PasswordChar = ChrW(0)
                          Reply("OK")
                          Click(dlg.btnLogin)
                          Reply("OK")
                          Click(dlg.btnTrial)
                          dlg.Close()
                      End Sub)
                main.btnLicense.PerformClick()
                Assert.True(shown)
                ' Only these two messages appear, login first, then trial, and the program stays
                ' unlicensed.
                Assert.Equal({"An active license could not be retrieved.", "A trial could not be activated with this user account"}, Seen.ToArray())
                Assert.False(isLicensed)
                Assert.Contains("|   Not Licensed", main.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FirstStart_AsksForCashThenOpensSettings()
        Run(Sub()
                Reply("OK")
                Reply(Sub(f)
                          Dim dlg = CType(f, frmAnalysisSettings)
                          dlg.txtCash.Text = "5000"
                          Click(dlg.btnOK)
                      End Sub)
                ' A cash value of 0 at start shows the message, then opens Settings, where 5000 is
                ' entered.
                StartApp(prepare:=Sub() Settings.CashVal = 0)
                Assert.Equal("Please set a starting Cash Value from the Settings dialog", Seen(0))
                Assert.Equal(5000, Settings.CashVal)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewVersion_ShowsNoticeAndInfoOnce()
        Run(Sub()
                Reply("OK")
                Reply(Sub(f) Click(CType(f, frmInfo).btnOK))
                ' An empty infoupshown shows the notice and the info window, then records the
                ' current version.
                Dim main = StartApp(prepare:=Sub() Settings.infoupshown = "")
                Assert.StartsWith("Notice: This application requires internet access", Seen(0))
                Assert.Equal(Settings.AppVer, Settings.infoupshown)
                main = Reopen(main)
                ' The reopened window shows nothing more, so Seen still holds only the notice.
                Assert.Single(Seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub InfoAndTutorial_OpenTheirWindows()
        Run(Sub()
                Dim main = StartApp()
                Dim version As String = Nothing
                Reply(Sub(f)
                          version = CType(f, frmInfo).lblVersion.Text
                          f.Close()
                      End Sub)
                main.btnInfo.PerformClick()
                Assert.Equal("Version: " & Settings.AppVer, version)
                main.btnTutorial.PerformClick()
                Dim tutorial = Application.OpenForms.OfType(Of frmTutorial)().Single()
                Assert.Contains("Add Trade", tutorial.txtTutorial.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AppUpdate_UpdaterStandInRestartsTheProgram()
        Run(Sub()
                Dim main = StartApp()
                Reply("No")
                Reply("OK")
                main.btnAppUpdate.PerformClick()
                ' Answering No ends the update with a message.
                Assert.Equal("Operation Cencelled", Seen.Last())
                Reply("Yes")
                main.btnAppUpdate.PerformClick()
                ' Yes hides the main window; the test then waits for a new process of the program
                ' and kills it.
                Assert.False(main.Visible)
                Dim restarted As Integer = 0
                WaitFor(Function()
                            restarted = ProcessesRunning(Path.Combine(AppPath, "MarketInvestorPro.exe")).FirstOrDefault()
                            Return restarted > 0
                        End Function, 40)
                Process.GetProcessById(restarted).Kill()
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_SavesWorkbooksAndCleansDownloads()
        Run(Sub()
                Dim main = StartApp()
                SelectStock(main, 3)
                Dim quotes = Path.Combine(AppPath, "stocks", "quotes", "MSFT.csv")
                ' Selecting a stock downloads its quotes file, which closing the window removes.
                Assert.True(File.Exists(quotes))
                main.btnMark.PerformClick()
                ShowPortfolio(main)
                Trade(main, True, 100, 10, "Yes")
                main.Close()
                WaitFor(Function() Not File.Exists(quotes), 20)
                Dim watchlist = SpreadsheetGear.Factory.GetWorkbook(Path.Combine(AppPath, "data", "MarketInvestorPro.xlsx"))
                ' The Mark button coloured row 4, columns A to E, and closing saved that colour in
                ' the watchlist workbook.
                Assert.Equal(SpreadsheetGear.Colors.LightGreen, watchlist.Worksheets(0).Cells("A4:E4").Interior.Color)
                Dim portfolio = SpreadsheetGear.Factory.GetWorkbook(Path.Combine(AppPath, "data", "Portfolio.xlsx"))
                Assert.Equal("MSFT", portfolio.Worksheets(Settings.PortfolioName).Cells(2, 1).Text)
            End Sub)
    End Sub

    ' The ids of the processes whose command line runs this file.
    Private Function ProcessesRunning(file As String) As IEnumerable(Of Integer)
        ' Every numeric folder in /proc is a process id; the test's own process is skipped, and a
        ' match needs both the file and mono on the command line.
        Return From dir In Directory.GetDirectories("/proc")
               Let id = Path.GetFileName(dir)
               Where id.All(AddressOf Char.IsDigit) AndAlso id <> Process.GetCurrentProcess().Id.ToString()
               Let cmd = ReadCommandLine(dir)
               Where cmd.Contains(file) AndAlso cmd.Contains("mono")
               Select CInt(id)
    End Function

    Private Function ReadCommandLine(dir As String) As String
        Try
            ' Arguments in cmdline are separated by NUL characters. A process that ends before its
            ' file is read throws IOException, and "" then leaves it out.
            Return File.ReadAllText(Path.Combine(dir, "cmdline")).Replace(ChrW(0), " ")
        Catch ex As IOException
            Return ""
        End Try
    End Function
End Class
