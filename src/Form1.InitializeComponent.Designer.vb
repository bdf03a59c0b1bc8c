Partial Class Form1

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonTab1 = New System.Windows.Forms.RibbonTab()
        Me.rbpWatch = New System.Windows.Forms.RibbonPanel()
        Me.btnNewStock = New System.Windows.Forms.RibbonButton()
        Me.btnRemStock = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator2 = New System.Windows.Forms.RibbonSeparator()
        Me.btnMoveUp = New System.Windows.Forms.RibbonButton()
        Me.btnMoveDown = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator6 = New System.Windows.Forms.RibbonSeparator()
        Me.btnFinder = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator7 = New System.Windows.Forms.RibbonSeparator()
        Me.btnMark = New System.Windows.Forms.RibbonButton()
        Me.btnPL = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator8 = New System.Windows.Forms.RibbonSeparator()
        Me.btnAlarm = New System.Windows.Forms.RibbonButton()
        Me.rbpAnalysis = New System.Windows.Forms.RibbonPanel()
        Me.btnSelectedStock = New System.Windows.Forms.RibbonButton()
        Me.btnAnalysisTech = New System.Windows.Forms.RibbonButton()
        Me.btnCurrentIndicators = New System.Windows.Forms.RibbonButton()
        Me.btnHistoricalIndicators = New System.Windows.Forms.RibbonButton()
        Me.btnPredict = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator5 = New System.Windows.Forms.RibbonSeparator()
        Me.btnTradingViewIn = New System.Windows.Forms.RibbonButton()
        Me.btnTradingView = New System.Windows.Forms.RibbonButton()
        Me.btnOverSold = New System.Windows.Forms.RibbonButton()
        Me.btnOverbought = New System.Windows.Forms.RibbonButton()
        Me.btnMostVolatile = New System.Windows.Forms.RibbonButton()
        Me.btnMostActive = New System.Windows.Forms.RibbonButton()
        Me.btnTopLosers = New System.Windows.Forms.RibbonButton()
        Me.btnTopGainers = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator9 = New System.Windows.Forms.RibbonSeparator()
        Me.btnFundamental = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator4 = New System.Windows.Forms.RibbonSeparator()
        Me.btnAnalysisSettings = New System.Windows.Forms.RibbonButton()
        Me.rbpReport = New System.Windows.Forms.RibbonPanel()
        Me.btnReport = New System.Windows.Forms.RibbonButton()
        Me.rbpApp = New System.Windows.Forms.RibbonPanel()
        Me.btnLicense = New System.Windows.Forms.RibbonButton()
        Me.btnInfo = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
        Me.btnTutorial = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator3 = New System.Windows.Forms.RibbonSeparator()
        Me.btnAppUpdate = New System.Windows.Forms.RibbonButton()
        Me.pnlStat = New System.Windows.Forms.RibbonPanel()
        Me.btnMStatusv2 = New System.Windows.Forms.RibbonButton()
        Me.pnlEST = New System.Windows.Forms.Panel()
        Me.lblCountDown = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lblCurrESTTime = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lblCurrLocalTime = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lblCountDownTitle = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetLabel2 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lbltimeLocal = New MetroSet_UI.Controls.MetroSetLabel()
        Me.WorkbookView1 = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.wbPortfolio = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.tmrStart = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBrowser = New System.Windows.Forms.Timer(Me.components)
        Me.tmrdatdl = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTicker = New System.Windows.Forms.Panel()
        Me.lblStat = New MetroSet_UI.Controls.MetroSetLabel()
        Me.pnlTime = New System.Windows.Forms.RibbonPanel()
        Me.tmrSnap = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tmrFetchData = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGetAllCurr = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAlarm = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tabMain = New MetroSet_UI.Controls.MetroSetTabControl()
        Me.MetroSetSetTabPage1 = New MetroSet_UI.Child.MetroSetSetTabPage()
        Me.wbBell = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.MetroSetSetTabPage2 = New MetroSet_UI.Child.MetroSetSetTabPage()
        Me.picWait = New System.Windows.Forms.PictureBox()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.SwitchPauseNews = New MetroSet_UI.Controls.MetroSetSwitch()
        Me.lblPauseNews = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lblStockPrice = New MetroSet_UI.Controls.MetroSetLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picUpDown = New System.Windows.Forms.PictureBox()
        Me.lvWindows = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrBellC = New System.Windows.Forms.Timer(Me.components)
        Me.bwFetchData = New System.ComponentModel.BackgroundWorker()
        Me.pnlEST.SuspendLayout()
        Me.pnlTicker.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.MetroSetSetTabPage1.SuspendLayout()
        Me.MetroSetSetTabPage2.SuspendLayout()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ribbon1
        '
        Me.Ribbon1.CaptionBarVisible = False
        Me.Ribbon1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Ribbon1.Location = New System.Drawing.Point(12, 70)
        Me.Ribbon1.Margin = New System.Windows.Forms.Padding(2)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        '
        '
        '
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(527, 447)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.OrbImage = Nothing
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2013
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.PanelCaptionHeight = 30
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Trebuchet MS", 9.0!)
        Me.Ribbon1.Size = New System.Drawing.Size(1435, 143)
        Me.Ribbon1.TabIndex = 0
        Me.Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.Ribbon1.TabsMargin = New System.Windows.Forms.Padding(12, 2, 20, 0)
        Me.Ribbon1.Text = "Ribbon1"
        Me.Ribbon1.ThemeColor = System.Windows.Forms.RibbonTheme.Black
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Panels.Add(Me.rbpWatch)
        Me.RibbonTab1.Panels.Add(Me.rbpAnalysis)
        Me.RibbonTab1.Panels.Add(Me.rbpReport)
        Me.RibbonTab1.Panels.Add(Me.rbpApp)
        Me.RibbonTab1.Panels.Add(Me.pnlStat)
        Me.RibbonTab1.Text = "Menu"
        '
        'rbpWatch
        '
        Me.rbpWatch.ButtonMoreVisible = False
        Me.rbpWatch.Items.Add(Me.btnNewStock)
        Me.rbpWatch.Items.Add(Me.btnRemStock)
        Me.rbpWatch.Items.Add(Me.RibbonSeparator2)
        Me.rbpWatch.Items.Add(Me.btnMoveUp)
        Me.rbpWatch.Items.Add(Me.btnMoveDown)
        Me.rbpWatch.Items.Add(Me.RibbonSeparator6)
        Me.rbpWatch.Items.Add(Me.btnFinder)
        Me.rbpWatch.Items.Add(Me.RibbonSeparator7)
        Me.rbpWatch.Items.Add(Me.btnMark)
        Me.rbpWatch.Items.Add(Me.btnPL)
        Me.rbpWatch.Items.Add(Me.RibbonSeparator8)
        Me.rbpWatch.Items.Add(Me.btnAlarm)
        Me.rbpWatch.Text = "Watchlist"
        '
        'btnNewStock
        '
        Me.btnNewStock.Image = My.Resources.Resources.add_icon
        Me.btnNewStock.SmallImage = My.Resources.Resources._42606_alarm_clock_icon_16
        Me.btnNewStock.Text = "Add Stock"
        '
        'btnRemStock
        '
        Me.btnRemStock.Image = My.Resources.Resources.delete_icon
        Me.btnRemStock.SmallImage = My.Resources.Resources.delete_icon16
        Me.btnRemStock.Text = "Remove Stock"
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Image = My.Resources.Resources.up_icon
        Me.btnMoveUp.SmallImage = My.Resources.Resources.up_icon16
        Me.btnMoveUp.Text = "Move Up"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Image = My.Resources.Resources.down_icon
        Me.btnMoveDown.SmallImage = My.Resources.Resources.down_icon16
        Me.btnMoveDown.Text = "Move  Down"
        '
        'btnFinder
        '
        Me.btnFinder.Image = My.Resources.Resources.Start_Menu_Search_icon32
        Me.btnFinder.SmallImage = My.Resources.Resources.Start_Menu_Search_icon16
        Me.btnFinder.Text = "Stock Finder"
        '
        'btnMark
        '
        Me.btnMark.Image = My.Resources.Resources.flag_mark_green_icon
        Me.btnMark.SmallImage = My.Resources.Resources.flag_mark_green_icon16
        Me.btnMark.Text = "Mark / Unmark"
        '
        'btnPL
        '
        Me.btnPL.Image = My.Resources.Resources.pl
        Me.btnPL.SmallImage = My.Resources.Resources.pl16
        Me.btnPL.Text = "TP SL"
        '
        'btnAlarm
        '
        Me.btnAlarm.CheckOnClick = True
        Me.btnAlarm.Image = My.Resources.Resources._42606_alarm_clock_icon
        Me.btnAlarm.SmallImage = My.Resources.Resources._42606_alarm_clock_icon_16
        Me.btnAlarm.Text = "Alarm"
        '
        'rbpAnalysis
        '
        Me.rbpAnalysis.ButtonMoreVisible = False
        Me.rbpAnalysis.Items.Add(Me.btnSelectedStock)
        Me.rbpAnalysis.Items.Add(Me.btnAnalysisTech)
        Me.rbpAnalysis.Items.Add(Me.btnPredict)
        Me.rbpAnalysis.Items.Add(Me.RibbonSeparator5)
        Me.rbpAnalysis.Items.Add(Me.btnTradingViewIn)
        Me.rbpAnalysis.Items.Add(Me.btnTradingView)
        Me.rbpAnalysis.Items.Add(Me.RibbonSeparator9)
        Me.rbpAnalysis.Items.Add(Me.btnFundamental)
        Me.rbpAnalysis.Items.Add(Me.RibbonSeparator4)
        Me.rbpAnalysis.Items.Add(Me.btnAnalysisSettings)
        Me.rbpAnalysis.Text = "Analysis"
        '
        'btnSelectedStock
        '
        Me.btnSelectedStock.Image = My.Resources.Resources.chart_stock_icon
        Me.btnSelectedStock.SmallImage = My.Resources.Resources.chart_stock_icon16
        Me.btnSelectedStock.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.btnSelectedStock.Text = "Select..."
        '
        'btnAnalysisTech
        '
        Me.btnAnalysisTech.DropDownItems.Add(Me.btnCurrentIndicators)
        Me.btnAnalysisTech.DropDownItems.Add(Me.btnHistoricalIndicators)
        Me.btnAnalysisTech.Image = My.Resources.Resources.Graph_icon
        Me.btnAnalysisTech.SmallImage = My.Resources.Resources.Graph_icon16
        Me.btnAnalysisTech.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.btnAnalysisTech.Text = "Indicators"
        '
        'btnCurrentIndicators
        '
        Me.btnCurrentIndicators.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnCurrentIndicators.Image = CType(resources.GetObject("btnCurrentIndicators.Image"), System.Drawing.Image)
        Me.btnCurrentIndicators.SmallImage = CType(resources.GetObject("btnCurrentIndicators.SmallImage"), System.Drawing.Image)
        Me.btnCurrentIndicators.Text = "Current"
        '
        'btnHistoricalIndicators
        '
        Me.btnHistoricalIndicators.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnHistoricalIndicators.Image = CType(resources.GetObject("btnHistoricalIndicators.Image"), System.Drawing.Image)
        Me.btnHistoricalIndicators.SmallImage = CType(resources.GetObject("btnHistoricalIndicators.SmallImage"), System.Drawing.Image)
        Me.btnHistoricalIndicators.Text = "Historical"
        '
        'btnPredict
        '
        Me.btnPredict.Image = My.Resources.Resources.ai
        Me.btnPredict.SmallImage = CType(resources.GetObject("btnPredict.SmallImage"), System.Drawing.Image)
        Me.btnPredict.Text = "Predict"
        '
        'btnTradingViewIn
        '
        Me.btnTradingViewIn.Image = My.Resources.Resources.tradingview32
        Me.btnTradingViewIn.SmallImage = My.Resources.Resources.tradingview16
        Me.btnTradingViewIn.Text = "TradingView Indicators"
        '
        'btnTradingView
        '
        Me.btnTradingView.DropDownItems.Add(Me.btnOverSold)
        Me.btnTradingView.DropDownItems.Add(Me.btnOverbought)
        Me.btnTradingView.DropDownItems.Add(Me.btnMostVolatile)
        Me.btnTradingView.DropDownItems.Add(Me.btnMostActive)
        Me.btnTradingView.DropDownItems.Add(Me.btnTopLosers)
        Me.btnTradingView.DropDownItems.Add(Me.btnTopGainers)
        Me.btnTradingView.Image = My.Resources.Resources.USStock32
        Me.btnTradingView.SmallImage = My.Resources.Resources.USStock16
        Me.btnTradingView.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.btnTradingView.Text = "Market Info"
        '
        'btnOverSold
        '
        Me.btnOverSold.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnOverSold.Image = CType(resources.GetObject("btnOverSold.Image"), System.Drawing.Image)
        Me.btnOverSold.SmallImage = CType(resources.GetObject("btnOverSold.SmallImage"), System.Drawing.Image)
        Me.btnOverSold.Text = "Oversold"
        '
        'btnOverbought
        '
        Me.btnOverbought.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnOverbought.Image = CType(resources.GetObject("btnOverbought.Image"), System.Drawing.Image)
        Me.btnOverbought.SmallImage = CType(resources.GetObject("btnOverbought.SmallImage"), System.Drawing.Image)
        Me.btnOverbought.Text = "Overbought"
        '
        'btnMostVolatile
        '
        Me.btnMostVolatile.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnMostVolatile.Image = CType(resources.GetObject("btnMostVolatile.Image"), System.Drawing.Image)
        Me.btnMostVolatile.SmallImage = CType(resources.GetObject("btnMostVolatile.SmallImage"), System.Drawing.Image)
        Me.btnMostVolatile.Text = "Most Volatile"
        '
        'btnMostActive
        '
        Me.btnMostActive.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnMostActive.Image = CType(resources.GetObject("btnMostActive.Image"), System.Drawing.Image)
        Me.btnMostActive.SmallImage = CType(resources.GetObject("btnMostActive.SmallImage"), System.Drawing.Image)
        Me.btnMostActive.Text = "Most Active"
        '
        'btnTopLosers
        '
        Me.btnTopLosers.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnTopLosers.Image = CType(resources.GetObject("btnTopLosers.Image"), System.Drawing.Image)
        Me.btnTopLosers.SmallImage = CType(resources.GetObject("btnTopLosers.SmallImage"), System.Drawing.Image)
        Me.btnTopLosers.Text = "Top Losers"
        '
        'btnTopGainers
        '
        Me.btnTopGainers.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.btnTopGainers.Image = CType(resources.GetObject("btnTopGainers.Image"), System.Drawing.Image)
        Me.btnTopGainers.SmallImage = CType(resources.GetObject("btnTopGainers.SmallImage"), System.Drawing.Image)
        Me.btnTopGainers.Text = "Top Gainers"
        '
        'btnFundamental
        '
        Me.btnFundamental.CheckOnClick = True
        Me.btnFundamental.Image = My.Resources.Resources.news_icon
        Me.btnFundamental.SmallImage = My.Resources.Resources.news_icon_16
        Me.btnFundamental.Text = "Live Data"
        '
        'btnAnalysisSettings
        '
        Me.btnAnalysisSettings.Image = My.Resources.Resources.settings_icon
        Me.btnAnalysisSettings.SmallImage = My.Resources.Resources.settings_icon16
        Me.btnAnalysisSettings.Text = "Settings"
        '
        'rbpReport
        '
        Me.rbpReport.ButtonMoreVisible = False
        Me.rbpReport.Items.Add(Me.btnReport)
        Me.rbpReport.Text = "Data"
        '
        'btnReport
        '
        Me.btnReport.Image = My.Resources.Resources.export_icon
        Me.btnReport.SmallImage = My.Resources.Resources.export_icon16
        Me.btnReport.Text = "Export"
        '
        'rbpApp
        '
        Me.rbpApp.ButtonMoreVisible = False
        Me.rbpApp.Items.Add(Me.btnLicense)
        Me.rbpApp.Items.Add(Me.btnInfo)
        Me.rbpApp.Items.Add(Me.RibbonSeparator1)
        Me.rbpApp.Items.Add(Me.btnTutorial)
        Me.rbpApp.Items.Add(Me.RibbonSeparator3)
        Me.rbpApp.Items.Add(Me.btnAppUpdate)
        Me.rbpApp.Text = "Application"
        '
        'btnLicense
        '
        Me.btnLicense.Image = My.Resources.Resources.gatelogofav
        Me.btnLicense.SmallImage = My.Resources.Resources.gatelogofav16
        Me.btnLicense.Text = "My License"
        '
        'btnInfo
        '
        Me.btnInfo.Image = My.Resources.Resources.sign_info_icon
        Me.btnInfo.SmallImage = My.Resources.Resources.sign_info_icon16
        Me.btnInfo.Text = "App  Info"
        '
        'btnTutorial
        '
        Me.btnTutorial.Image = My.Resources.Resources.sign_question_icon
        Me.btnTutorial.SmallImage = My.Resources.Resources.sign_question_icon16
        Me.btnTutorial.Text = "Quick Tutorial"
        '
        'btnAppUpdate
        '
        Me.btnAppUpdate.Image = My.Resources.Resources.Install_icon
        Me.btnAppUpdate.SmallImage = My.Resources.Resources.Install_icon16
        Me.btnAppUpdate.Text = "App Updates"
        '
        'pnlStat
        '
        Me.pnlStat.ButtonMoreVisible = False
        Me.pnlStat.Items.Add(Me.btnMStatusv2)
        Me.pnlStat.Text = "Status"
        '
        'btnMStatusv2
        '
        Me.btnMStatusv2.Image = My.Resources.Resources.statusred
        Me.btnMStatusv2.SmallImage = My.Resources.Resources.statusgreen
        Me.btnMStatusv2.Text = "Closed"
        '
        'pnlEST
        '
        Me.pnlEST.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlEST.BackColor = System.Drawing.SystemColors.Control
        Me.pnlEST.Controls.Add(Me.lblCountDown)
        Me.pnlEST.Controls.Add(Me.lblCurrESTTime)
        Me.pnlEST.Controls.Add(Me.lblCurrLocalTime)
        Me.pnlEST.Controls.Add(Me.lblCountDownTitle)
        Me.pnlEST.Controls.Add(Me.MetroSetLabel2)
        Me.pnlEST.Controls.Add(Me.lbltimeLocal)
        Me.pnlEST.Location = New System.Drawing.Point(1233, 556)
        Me.pnlEST.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlEST.Name = "pnlEST"
        Me.pnlEST.Size = New System.Drawing.Size(226, 75)
        Me.pnlEST.TabIndex = 1
        '
        'lblCountDown
        '
        Me.lblCountDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCountDown.IsDerivedStyle = True
        Me.lblCountDown.Location = New System.Drawing.Point(93, 54)
        Me.lblCountDown.Name = "lblCountDown"
        Me.lblCountDown.Size = New System.Drawing.Size(131, 15)
        Me.lblCountDown.Style = MetroSet_UI.Enums.Style.Light
        Me.lblCountDown.StyleManager = Nothing
        Me.lblCountDown.TabIndex = 5
        Me.lblCountDown.Text = "..."
        Me.lblCountDown.ThemeAuthor = "Narwin"
        Me.lblCountDown.ThemeName = "MetroLite"
        '
        'lblCurrESTTime
        '
        Me.lblCurrESTTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCurrESTTime.IsDerivedStyle = True
        Me.lblCurrESTTime.Location = New System.Drawing.Point(93, 31)
        Me.lblCurrESTTime.Name = "lblCurrESTTime"
        Me.lblCurrESTTime.Size = New System.Drawing.Size(131, 15)
        Me.lblCurrESTTime.Style = MetroSet_UI.Enums.Style.Light
        Me.lblCurrESTTime.StyleManager = Nothing
        Me.lblCurrESTTime.TabIndex = 4
        Me.lblCurrESTTime.Text = "..."
        Me.lblCurrESTTime.ThemeAuthor = "Narwin"
        Me.lblCurrESTTime.ThemeName = "MetroLite"
        '
        'lblCurrLocalTime
        '
        Me.lblCurrLocalTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCurrLocalTime.IsDerivedStyle = True
        Me.lblCurrLocalTime.Location = New System.Drawing.Point(93, 8)
        Me.lblCurrLocalTime.Name = "lblCurrLocalTime"
        Me.lblCurrLocalTime.Size = New System.Drawing.Size(131, 15)
        Me.lblCurrLocalTime.Style = MetroSet_UI.Enums.Style.Light
        Me.lblCurrLocalTime.StyleManager = Nothing
        Me.lblCurrLocalTime.TabIndex = 3
        Me.lblCurrLocalTime.Text = "..."
        Me.lblCurrLocalTime.ThemeAuthor = "Narwin"
        Me.lblCurrLocalTime.ThemeName = "MetroLite"
        '
        'lblCountDownTitle
        '
        Me.lblCountDownTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCountDownTitle.IsDerivedStyle = True
        Me.lblCountDownTitle.Location = New System.Drawing.Point(3, 54)
        Me.lblCountDownTitle.Name = "lblCountDownTitle"
        Me.lblCountDownTitle.Size = New System.Drawing.Size(86, 15)
        Me.lblCountDownTitle.Style = MetroSet_UI.Enums.Style.Light
        Me.lblCountDownTitle.StyleManager = Nothing
        Me.lblCountDownTitle.TabIndex = 2
        Me.lblCountDownTitle.Text = "Pre-Market:"
        Me.lblCountDownTitle.ThemeAuthor = "Narwin"
        Me.lblCountDownTitle.ThemeName = "MetroLite"
        '
        'MetroSetLabel2
        '
        Me.MetroSetLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MetroSetLabel2.IsDerivedStyle = True
        Me.MetroSetLabel2.Location = New System.Drawing.Point(3, 31)
        Me.MetroSetLabel2.Name = "MetroSetLabel2"
        Me.MetroSetLabel2.Size = New System.Drawing.Size(70, 15)
        Me.MetroSetLabel2.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel2.StyleManager = Nothing
        Me.MetroSetLabel2.TabIndex = 1
        Me.MetroSetLabel2.Text = "EST:"
        Me.MetroSetLabel2.ThemeAuthor = "Narwin"
        Me.MetroSetLabel2.ThemeName = "MetroLite"
        '
        'lbltimeLocal
        '
        Me.lbltimeLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbltimeLocal.IsDerivedStyle = True
        Me.lbltimeLocal.Location = New System.Drawing.Point(3, 8)
        Me.lbltimeLocal.Name = "lbltimeLocal"
        Me.lbltimeLocal.Size = New System.Drawing.Size(70, 15)
        Me.lbltimeLocal.Style = MetroSet_UI.Enums.Style.Light
        Me.lbltimeLocal.StyleManager = Nothing
        Me.lbltimeLocal.TabIndex = 0
        Me.lbltimeLocal.Text = "Local Time:"
        Me.lbltimeLocal.ThemeAuthor = "Narwin"
        Me.lbltimeLocal.ThemeName = "MetroLite"
        '
        'WorkbookView1
        '
        Me.WorkbookView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkbookView1.FormulaBar = Nothing
        Me.WorkbookView1.Location = New System.Drawing.Point(0, 0)
        Me.WorkbookView1.Name = "WorkbookView1"
        Me.WorkbookView1.Size = New System.Drawing.Size(1289, 400)
        Me.WorkbookView1.TabIndex = 0
        Me.WorkbookView1.WorkbookSetState = resources.GetString("WorkbookView1.WorkbookSetState")
        '
        'wbPortfolio
        '
        Me.wbPortfolio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbPortfolio.FormulaBar = Nothing
        Me.wbPortfolio.Location = New System.Drawing.Point(0, 0)
        Me.wbPortfolio.Name = "wbPortfolio"
        Me.wbPortfolio.Size = New System.Drawing.Size(1025, 297)
        Me.wbPortfolio.TabIndex = 0
        Me.wbPortfolio.WorkbookSetState = resources.GetString("wbPortfolio.WorkbookSetState")
        '
        'tmrStart
        '
        Me.tmrStart.Interval = 500
        '
        'tmrBrowser
        '
        Me.tmrBrowser.Interval = 250
        '
        'tmrdatdl
        '
        Me.tmrdatdl.Interval = 250
        '
        'pnlTicker
        '
        Me.pnlTicker.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTicker.Controls.Add(Me.lblStat)
        Me.pnlTicker.Location = New System.Drawing.Point(0, 556)
        Me.pnlTicker.Name = "pnlTicker"
        Me.pnlTicker.Size = New System.Drawing.Size(1232, 75)
        Me.pnlTicker.TabIndex = 2
        '
        'lblStat
        '
        Me.lblStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblStat.IsDerivedStyle = True
        Me.lblStat.Location = New System.Drawing.Point(4, 52)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(953, 23)
        Me.lblStat.Style = MetroSet_UI.Enums.Style.Light
        Me.lblStat.StyleManager = Nothing
        Me.lblStat.TabIndex = 1
        Me.lblStat.Text = "..."
        Me.lblStat.ThemeAuthor = "Narwin"
        Me.lblStat.ThemeName = "MetroLite"
        '
        'pnlTime
        '
        Me.pnlTime.ButtonMoreVisible = False
        Me.pnlTime.Text = "US Market"
        '
        'tmrSnap
        '
        Me.tmrSnap.Interval = 500
        '
        'tmrFetchData
        '
        Me.tmrFetchData.Interval = 250
        '
        'tmrGetAllCurr
        '
        Me.tmrGetAllCurr.Interval = 250
        '
        'tmrAlarm
        '
        Me.tmrAlarm.Interval = 300000
        '
        'tmrStatus
        '
        Me.tmrStatus.Interval = 60000
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 254)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tabMain)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Size = New System.Drawing.Size(1459, 297)
        Me.SplitContainer1.SplitterDistance = 1180
        Me.SplitContainer1.TabIndex = 5
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.AnimateEasingType = MetroSet_UI.Enums.EasingType.EaseOutCubic
        Me.tabMain.AnimateTime = 200
        Me.tabMain.BackgroundColor = System.Drawing.Color.White
        Me.tabMain.Controls.Add(Me.MetroSetSetTabPage1)
        Me.tabMain.Controls.Add(Me.MetroSetSetTabPage2)
        Me.tabMain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tabMain.IsDerivedStyle = True
        Me.tabMain.ItemSize = New System.Drawing.Size(100, 38)
        Me.tabMain.Location = New System.Drawing.Point(3, 3)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.SelectedTextColor = System.Drawing.Color.White
        Me.tabMain.Size = New System.Drawing.Size(1297, 446)
        Me.tabMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabMain.Speed = 100
        Me.tabMain.Style = MetroSet_UI.Enums.Style.Light
        Me.tabMain.StyleManager = Nothing
        Me.tabMain.TabIndex = 2
        Me.tabMain.ThemeAuthor = "Narwin"
        Me.tabMain.ThemeName = "MetroLite"
        Me.tabMain.UnselectedTextColor = System.Drawing.Color.Gray
        Me.tabMain.UseAnimation = False
        '
        'MetroSetSetTabPage1
        '
        Me.MetroSetSetTabPage1.BaseColor = System.Drawing.Color.White
        Me.MetroSetSetTabPage1.Controls.Add(Me.WorkbookView1)
        Me.MetroSetSetTabPage1.Controls.Add(Me.wbBell)
        Me.MetroSetSetTabPage1.Font = Nothing
        Me.MetroSetSetTabPage1.ImageIndex = 0
        Me.MetroSetSetTabPage1.ImageKey = Nothing
        Me.MetroSetSetTabPage1.IsDerivedStyle = True
        Me.MetroSetSetTabPage1.Location = New System.Drawing.Point(4, 42)
        Me.MetroSetSetTabPage1.Name = "MetroSetSetTabPage1"
        Me.MetroSetSetTabPage1.Size = New System.Drawing.Size(1289, 400)
        Me.MetroSetSetTabPage1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetSetTabPage1.StyleManager = Nothing
        Me.MetroSetSetTabPage1.TabIndex = 0
        Me.MetroSetSetTabPage1.Text = "Watchlist"
        Me.MetroSetSetTabPage1.ThemeAuthor = "Narwin"
        Me.MetroSetSetTabPage1.ThemeName = "MetroLite"
        Me.MetroSetSetTabPage1.ToolTipText = Nothing
        '
        'wbBell
        '
        Me.wbBell.FormulaBar = Nothing
        Me.wbBell.Location = New System.Drawing.Point(759, 54)
        Me.wbBell.Margin = New System.Windows.Forms.Padding(2)
        Me.wbBell.Name = "wbBell"
        Me.wbBell.Size = New System.Drawing.Size(128, 34)
        Me.wbBell.TabIndex = 43
        Me.wbBell.WorkbookSetState = resources.GetString("wbBell.WorkbookSetState")
        '
        'MetroSetSetTabPage2
        '
        Me.MetroSetSetTabPage2.BaseColor = System.Drawing.Color.White
        Me.MetroSetSetTabPage2.Controls.Add(Me.wbPortfolio)
        Me.MetroSetSetTabPage2.Font = Nothing
        Me.MetroSetSetTabPage2.ImageIndex = 0
        Me.MetroSetSetTabPage2.ImageKey = Nothing
        Me.MetroSetSetTabPage2.IsDerivedStyle = True
        Me.MetroSetSetTabPage2.Location = New System.Drawing.Point(4, 42)
        Me.MetroSetSetTabPage2.Name = "MetroSetSetTabPage2"
        Me.MetroSetSetTabPage2.Size = New System.Drawing.Size(1025, 297)
        Me.MetroSetSetTabPage2.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetSetTabPage2.StyleManager = Nothing
        Me.MetroSetSetTabPage2.TabIndex = 1
        Me.MetroSetSetTabPage2.Text = "Portfolio"
        Me.MetroSetSetTabPage2.ThemeAuthor = "Narwin"
        Me.MetroSetSetTabPage2.ThemeName = "MetroLite"
        Me.MetroSetSetTabPage2.ToolTipText = Nothing
        '
        'picWait
        '
        Me.picWait.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWait.BackColor = System.Drawing.Color.Transparent
        Me.picWait.Image = My.Resources.Resources.pleasewait
        Me.picWait.Location = New System.Drawing.Point(0, 214)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(262, 417)
        Me.picWait.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picWait.TabIndex = 1
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(1359, 0)
        Me.MetroSetControlBox1.MaximizeBox = True
        Me.MetroSetControlBox1.MaximizeHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.MetroSetControlBox1.MaximizeHoverForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.MaximizeNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.MinimizeBox = True
        Me.MetroSetControlBox1.MinimizeHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.MetroSetControlBox1.MinimizeHoverForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.MinimizeNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.Name = "MetroSetControlBox1"
        Me.MetroSetControlBox1.Size = New System.Drawing.Size(100, 25)
        Me.MetroSetControlBox1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetControlBox1.StyleManager = Nothing
        Me.MetroSetControlBox1.TabIndex = 7
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'SwitchPauseNews
        '
        Me.SwitchPauseNews.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SwitchPauseNews.BackColor = System.Drawing.Color.Transparent
        Me.SwitchPauseNews.BackgroundColor = System.Drawing.Color.Empty
        Me.SwitchPauseNews.BorderColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(147, Byte), Integer))
        Me.SwitchPauseNews.CheckColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.SwitchPauseNews.CheckState = MetroSet_UI.Enums.CheckState.Unchecked
        Me.SwitchPauseNews.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SwitchPauseNews.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.SwitchPauseNews.DisabledCheckColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.SwitchPauseNews.DisabledUnCheckColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.SwitchPauseNews.IsDerivedStyle = True
        Me.SwitchPauseNews.Location = New System.Drawing.Point(1389, 224)
        Me.SwitchPauseNews.Name = "SwitchPauseNews"
        Me.SwitchPauseNews.Size = New System.Drawing.Size(58, 22)
        Me.SwitchPauseNews.Style = MetroSet_UI.Enums.Style.Light
        Me.SwitchPauseNews.StyleManager = Nothing
        Me.SwitchPauseNews.Switched = False
        Me.SwitchPauseNews.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.SwitchPauseNews.TabIndex = 8
        Me.SwitchPauseNews.Text = "MetroSetSwitch1"
        Me.SwitchPauseNews.ThemeAuthor = "Narwin"
        Me.SwitchPauseNews.ThemeName = "MetroLite"
        Me.SwitchPauseNews.UnCheckColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.SwitchPauseNews.Visible = False
        '
        'lblPauseNews
        '
        Me.lblPauseNews.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPauseNews.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblPauseNews.IsDerivedStyle = True
        Me.lblPauseNews.Location = New System.Drawing.Point(1302, 224)
        Me.lblPauseNews.Name = "lblPauseNews"
        Me.lblPauseNews.Size = New System.Drawing.Size(100, 23)
        Me.lblPauseNews.Style = MetroSet_UI.Enums.Style.Light
        Me.lblPauseNews.StyleManager = Nothing
        Me.lblPauseNews.TabIndex = 9
        Me.lblPauseNews.Text = "Pause News"
        Me.lblPauseNews.ThemeAuthor = "Narwin"
        Me.lblPauseNews.ThemeName = "MetroLite"
        Me.lblPauseNews.Visible = False
        '
        'lblStockPrice
        '
        Me.lblStockPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblStockPrice.IsDerivedStyle = True
        Me.lblStockPrice.Location = New System.Drawing.Point(39, 214)
        Me.lblStockPrice.Name = "lblStockPrice"
        Me.lblStockPrice.Size = New System.Drawing.Size(688, 37)
        Me.lblStockPrice.Style = MetroSet_UI.Enums.Style.Light
        Me.lblStockPrice.StyleManager = Nothing
        Me.lblStockPrice.TabIndex = 10
        Me.lblStockPrice.Text = "Please wait..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Checking System..."
        Me.lblStockPrice.ThemeAuthor = "Narwin"
        Me.lblStockPrice.ThemeName = "MetroLite"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.elecrop
        Me.PictureBox1.Location = New System.Drawing.Point(697, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(65, 61)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 41
        Me.PictureBox1.TabStop = False
        '
        'picUpDown
        '
        Me.picUpDown.BackColor = System.Drawing.Color.White
        Me.picUpDown.Image = My.Resources.Resources.bigeq
        Me.picUpDown.Location = New System.Drawing.Point(6, 217)
        Me.picUpDown.Name = "picUpDown"
        Me.picUpDown.Size = New System.Drawing.Size(27, 31)
        Me.picUpDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picUpDown.TabIndex = 4
        Me.picUpDown.TabStop = False
        '
        'lvWindows
        '
        Me.lvWindows.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lvWindows.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvWindows.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvWindows.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvWindows.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvWindows.HideSelection = False
        Me.lvWindows.Location = New System.Drawing.Point(1265, 58)
        Me.lvWindows.Name = "lvWindows"
        Me.lvWindows.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lvWindows.Scrollable = False
        Me.lvWindows.ShowGroups = False
        Me.lvWindows.Size = New System.Drawing.Size(179, 35)
        Me.lvWindows.SmallImageList = Me.ImageList2
        Me.lvWindows.TabIndex = 42
        Me.lvWindows.UseCompatibleStateImageBehavior = False
        Me.lvWindows.View = System.Windows.Forms.View.List
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 35
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 35
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 35
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 35
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 35
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Start-Menu-Search-icon32.png")
        Me.ImageList2.Images.SetKeyName(1, "Graph-icon.png")
        Me.ImageList2.Images.SetKeyName(2, "Graph-icon.png")
        Me.ImageList2.Images.SetKeyName(3, "ai.png")
        Me.ImageList2.Images.SetKeyName(4, "tradingview32.png")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "stockfinder.png")
        Me.ImageList1.Images.SetKeyName(1, "technicalindicator.png")
        Me.ImageList1.Images.SetKeyName(2, "technicalindicator.png")
        Me.ImageList1.Images.SetKeyName(3, "predict.png")
        Me.ImageList1.Images.SetKeyName(4, "tradingviewindicators.png")
        '
        'tmrBellC
        '
        Me.tmrBellC.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1459, 631)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picWait)
        Me.Controls.Add(Me.lvWindows)
        Me.Controls.Add(Me.lblStockPrice)
        Me.Controls.Add(Me.SwitchPauseNews)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.picUpDown)
        Me.Controls.Add(Me.pnlEST)
        Me.Controls.Add(Me.pnlTicker)
        Me.Controls.Add(Me.Ribbon1)
        Me.Controls.Add(Me.lblPauseNews)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Form1"
        Me.ShowBorder = True
        Me.SmallRectThickness = 12
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MiPro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlEST.ResumeLayout(False)
        Me.pnlTicker.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.MetroSetSetTabPage1.ResumeLayout(False)
        Me.MetroSetSetTabPage2.ResumeLayout(False)
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
