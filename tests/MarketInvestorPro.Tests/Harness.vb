Imports System.IO
Imports System.Threading
Imports MarketInvestorPro

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, as the program runs them, with
''' the MarketData stand-in serving the online services. Modal dialogs are answered from a queue
''' of replies; every message box text is kept in Seen.
''' </summary>
Friend Module Harness
    Friend ReadOnly Property Settings As Global.MarketInvestorPro.My.MySettings = Global.MarketInvestorPro.My.MySettings.Default
    Private host As Form
    Private port As Integer
    Private ReadOnly replies As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)
    Friend ReadOnly Seen As New List(Of String)
    Private ReadOnly uiErrors As New List(Of Exception)

    ''' <summary>Runs a test body on the UI thread and rethrows what it throws.</summary>
    Sub Run(body As Action)
        If host Is Nothing Then Start()
        Dim failure As Exception = Nothing
        host.Invoke(Sub()
                        Seen.Clear()
                        answered.Clear()
                        replies.Clear()
                        Try
                            body()
                        Catch ex As Exception
                            failure = ex
                        Finally
                            CloseAll()
                        End Try
                        If failure Is Nothing AndAlso uiErrors.Count > 0 Then failure = uiErrors(0)
                        uiErrors.Clear()
                    End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub Start()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        MarketData.Server.Start(port)
        WebHostRedirect.Register("http://127.0.0.1:" & port)
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 ' An exception in a message handler fails the test instead of ending the loop.
                                 Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                 AddHandler Application.ThreadException, Sub(o, e) uiErrors.Add(e.Exception)
                                 host = New Form()
                                 Dim handle = host.Handle
                                 Dim answerTimer As New Windows.Forms.Timer With {.Interval = 50}
                                 AddHandler answerTimer.Tick, AddressOf AnswerDialogs
                                 answerTimer.Start()
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>The stand-in stops answering (offline) until Online is called.</summary>
    Sub Offline()
        MarketData.Server.Stop()
    End Sub

    Sub Online()
        MarketData.Server.Start(port)
    End Sub

    ''' <summary>Queues the answer to the next modal dialog.</summary>
    Sub Reply(answer As Action(Of Form))
        replies.Enqueue(answer)
    End Sub

    ''' <summary>Queues a click on the button with this text in the next message box.</summary>
    Sub Reply(button As String)
        Reply(Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick())
    End Sub

    ' A modal dialog that is new gets the next queued answer, run from the message loop; one that
    ' no answer was queued for is recorded and closed.
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each dialog In Application.OpenForms.Cast(Of Form)().ToList()
            If Not dialog.Modal OrElse Not dialog.Visible OrElse answered.Contains(dialog) Then Continue For
            answered.Add(dialog)
            Dim text = String.Join(" ", dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text))
            If dialog.GetType() Is GetType(MetroSet_UI.Forms.MetroSetForm) Then Seen.Add(text)
            If replies.Count > 0 Then
                Dim answer = replies.Dequeue()
                host.BeginInvoke(Sub() answer(dialog))
            Else
                Seen.Add("UNEXPECTED " & dialog.Text & ": " & text)
                host.BeginInvoke(Sub() dialog.Close())
            End If
        Next
    End Sub

    ''' <summary>Pumps the message loop until the condition holds.</summary>
    Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Whether another thread can take the view's lock, as the program's workers take it.</summary>
    Function Unlocked(view As SpreadsheetGear.Windows.Forms.WorkbookView) As Boolean
        Return Threading.Tasks.Task.Run(Sub()
                                            view.GetLock()
                                            view.ReleaseLock()
                                        End Sub).Wait(3000)
    End Function

    Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        WaitFor(Function() Date.Now > until)
    End Sub

    ''' <summary>A control's protected On-method, as a user's click or key raises it.</summary>
    Sub Raise(target As Control, onMethod As String, args As EventArgs)
        GetType(Control).GetMethod(onMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Sub Click(target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    ReadOnly Property AppPath As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>
    ''' Starts the program's main window as the program does, on fresh data files and settings,
    ''' behind the licence check (licensed) or in front of it, and waits until its start has run.
    ''' </summary>
    Function StartApp(Optional licensed As Boolean = True, Optional prepare As Action = Nothing) As Form1
        Dim source = Path.Combine(RepoRoot(), "src", "data")
        For Each f In Directory.GetFiles(source, "*.xlsx")
            File.Copy(f, Path.Combine(AppPath, "data", Path.GetFileName(f)), True)
        Next
        For Each f In Directory.GetFiles(Path.Combine(AppPath, "data"), "*-new.xlsx")
            File.Delete(f)
        Next
        Settings.Reset()
        Settings.CashVal = 10000
        Settings.infoupshown = Settings.AppVer
        If prepare IsNot Nothing Then prepare()
        isLicensed = licensed
        ' A licensed session has a licence client, which closing the window releases.
        xlic = If(licensed, New cumulusgate.services("", "", ""), Nothing)
        currSym = Nothing
        ' A fetch or market-state check still pending when the last test closed its window may
        ' have made a new default Form1 since; the test gets a fresh one.
        Global.MarketInvestorPro.My.MyProject.Forms.Form1 = Nothing
        Dim main As Form1 = Global.MarketInvestorPro.My.MyProject.Forms.Form1
        main.Show()
        WaitFor(Function() main.Text.Contains(If(licensed, "|   " & licensedat, "Not Licensed")) AndAlso main.tmrFetchData.Enabled = licensed)
        Return main
    End Function

    ''' <summary>Closes the main window (which saves the workbooks) and starts a new one on the saved files.</summary>
    Function Reopen(main As Form1) As Form1
        main.Close()
        Global.MarketInvestorPro.My.MyProject.Forms.Form1 = Nothing
        main = Global.MarketInvestorPro.My.MyProject.Forms.Form1
        main.Show()
        WaitFor(Function() main.tmrFetchData.Enabled)
        Return main
    End Function

    ''' <summary>Selects a watchlist row as a click would and waits until the fetch it starts has run.</summary>
    Sub SelectStock(main As Form1, row As Integer)
        main.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells(row, 0).Select()
        Settle(main)
    End Sub

    ''' <summary>Waits until no price fetch is due or running.</summary>
    Sub Settle(main As Form1)
        WaitFor(Function() Not main.tmrFetchData.Enabled AndAlso Not main.bwFetchData.IsBusy AndAlso main.lblStat.Text = "")
    End Sub

    ' Closes every window the test left open, the main window last.
    Private Sub CloseAll()
        ' A fetch still running would reach for a main window again once this one is gone.
        For Each main In Application.OpenForms.OfType(Of Form1)().ToList()
            main.tmrFetchData.Stop()
            WaitFor(Function() Not main.bwFetchData.IsBusy)
        Next
        For Each f In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            If f IsNot host Then f.Close()
        Next
        Global.MarketInvestorPro.My.MyProject.Forms.Form1 = Nothing
        Application.DoEvents()
    End Sub

    Function RepoRoot() As String
        Dim dir = AppPath
        Do Until Directory.Exists(Path.Combine(dir, "src", "data"))
            dir = Path.GetDirectoryName(dir)
        Loop
        Return dir
    End Function
End Module

''' <summary>Steps a user takes in the main window, used by several tests.</summary>
Friend Module Steps
    Function Watch(main As Form1) As SpreadsheetGear.IRange
        Return main.WorkbookView1.ActiveWorkbook.Worksheets(0).Cells
    End Function

    Function Book(main As Form1) As SpreadsheetGear.IRange
        Return main.wbPortfolio.ActiveWorkbook.Worksheets(Settings.PortfolioName).Cells
    End Function

    Sub ShowPortfolio(main As Form1)
        main.tabMain.SelectedTab = main.MetroSetSetTabPage2
        Application.DoEvents()
    End Sub

    ''' <summary>Records a trade of the selected stock through the trade ticket.</summary>
    Sub Trade(main As Form1, buy As Boolean, price As Double, qty As Integer, ParamArray confirm() As String)
        TradeOn(main, Date.Today, buy, price, qty, confirm)
    End Sub

    ''' <summary>Records a trade of the selected stock dated on the given day.</summary>
    Sub TradeOn(main As Form1, day As Date, buy As Boolean, price As Double, qty As Integer, ParamArray confirm() As String)
        Reply(Sub(f)
                  Dim ticket = CType(f, frmTrade)
                  ticket.dtTrade.Value = day
                  ticket.rbBuy.Checked = buy
                  ticket.rbSell.Checked = Not buy
                  ticket.txtPrice.Value = CDec(price)
                  ticket.txtQTY.Value = qty
                  Click(ticket.btnOK)
              End Sub)
        For Each answer In confirm
            Reply(answer)
        Next
        main.btnNewStock.PerformClick()
        Application.DoEvents()
    End Sub
End Module
