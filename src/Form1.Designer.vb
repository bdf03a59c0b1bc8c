<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits MetroSet_UI.Forms.MetroSetForm

    Public Shared activeTab As String
    Public Shared strStockDat As String
    Private exitwithoutsaving As Boolean
    Private startupDL As Integer
    Private currStock As sharedparams.StockItem
    Public Shared strHTMLStock As String
    Private activeRow As Integer
    Public Shared activeRowportfolio As Integer
    Private currPortfolioSym As String
    Public Shared frmml As ML_Predict
    Public Shared lvFrmml As ListViewItem
    Public Shared frmS As frmFinder
    Public Shared lvFrmS As ListViewItem
    Public Shared frmTDView As frmTVTechIndicators
    Public Shared frmTDViewOpen As Boolean
    Public Shared lvFrmTDView As ListViewItem
    Public Shared tmrGetAllI As Integer
    Public Shared tmrGetAllRunning As Boolean
    Private ctrlxCompanyNews As ctrlNews
    Private ctrlxBell As ctrlBell
    Private ctrlxGenNews As ctrlGenNews
    Private ctrlxRecommend As ctrlRecommend
    Private ctrlxSentiment As ctrlSentiment
    Private ctrlxTarget As ctrlTarget
    Private panelTicker As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Private panelCoNews As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Private panelGenNews As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Private panelRecommend As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Private panelSentiment As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Private panelTarget As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Private lstCtrlHeights As List(Of Integer)
    Public Shared frmTechIndicators As frmTest
    Public Shared lvFrmTechIndicators As ListViewItem
    Public Shared frmHistorical As frmHistory
    Public Shared lvFrmHistorical As ListViewItem
    Private got5 As Boolean
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Ribbon1 As System.Windows.Forms.Ribbon
    Friend WithEvents RibbonTab1 As System.Windows.Forms.RibbonTab
    Friend WithEvents rbpWatch As System.Windows.Forms.RibbonPanel
    Friend WithEvents btnNewStock As System.Windows.Forms.RibbonButton
    Friend WithEvents FormulaBar1 As SpreadsheetGear.Windows.Forms.FormulaBar
    Friend WithEvents tmrStart As Timer
    Friend WithEvents tmrBrowser As Timer
    Friend WithEvents rbpAnalysis As RibbonPanel
    Friend WithEvents tmrdatdl As Timer
    Friend WithEvents pnlTicker As Panel
    Friend WithEvents btnSelectedStock As RibbonButton
    Friend WithEvents rbpReport As RibbonPanel
    Friend WithEvents btnRemStock As RibbonButton
    Friend WithEvents btnAnalysisSettings As RibbonButton
    Friend WithEvents btnReport As RibbonButton
    Friend WithEvents rbpApp As RibbonPanel
    Friend WithEvents btnLicense As RibbonButton
    Friend WithEvents btnInfo As RibbonButton
    Friend WithEvents RibbonSeparator1 As RibbonSeparator
    Friend WithEvents btnTutorial As RibbonButton
    Friend WithEvents RibbonSeparator2 As RibbonSeparator
    Friend WithEvents btnMoveUp As RibbonButton
    Friend WithEvents btnMoveDown As RibbonButton
    Friend WithEvents pnlEST As Panel
    Friend WithEvents pnlTime As RibbonPanel
    Friend WithEvents WorkbookView1 As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents RibbonSeparator3 As RibbonSeparator
    Friend WithEvents btnAppUpdate As RibbonButton
    Friend WithEvents tmrSnap As Timer
    Friend WithEvents wbPortfolio As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents RibbonSeparator4 As RibbonSeparator
    Friend WithEvents btnPredict As RibbonButton
    Friend WithEvents btnAnalysisTech As RibbonButton
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents tmrFetchData As Timer
    Friend WithEvents RibbonSeparator5 As RibbonSeparator
    Friend WithEvents btnTradingView As RibbonButton
    Friend WithEvents btnOverSold As RibbonButton
    Friend WithEvents btnOverbought As RibbonButton
    Friend WithEvents btnMostVolatile As RibbonButton
    Friend WithEvents btnMostActive As RibbonButton
    Friend WithEvents btnTopLosers As RibbonButton
    Friend WithEvents btnTopGainers As RibbonButton
    Friend WithEvents RibbonSeparator6 As RibbonSeparator
    Friend WithEvents btnFinder As RibbonButton
    Friend WithEvents btnTradingViewIn As RibbonButton
    Friend WithEvents RibbonSeparator7 As RibbonSeparator
    Friend WithEvents btnMark As RibbonButton
    Friend WithEvents tmrGetAllCurr As Timer
    Friend WithEvents RibbonSeparator8 As RibbonSeparator
    Friend WithEvents btnAlarm As RibbonButton
    Friend WithEvents tmrAlarm As Timer
    Friend WithEvents pnlStat As RibbonPanel
    Friend WithEvents RibbonSeparator9 As RibbonSeparator
    Friend WithEvents btnFundamental As RibbonButton
    Friend WithEvents tmrStatus As Timer
    Friend WithEvents picUpDown As PictureBox
    Friend WithEvents btnMStatusv2 As RibbonButton
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents btnPL As RibbonButton
    Friend WithEvents btnCurrentIndicators As RibbonButton
    Friend WithEvents btnHistoricalIndicators As RibbonButton
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents SwitchPauseNews As MetroSet_UI.Controls.MetroSetSwitch
    Friend WithEvents lblPauseNews As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents tabMain As MetroSet_UI.Controls.MetroSetTabControl
    Friend WithEvents MetroSetSetTabPage1 As MetroSet_UI.Child.MetroSetSetTabPage
    Friend WithEvents MetroSetSetTabPage2 As MetroSet_UI.Child.MetroSetSetTabPage
    Friend WithEvents lblStockPrice As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lblStat As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lvWindows As ListView
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents picWait As PictureBox
    Friend WithEvents lblCountDownTitle As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetLabel2 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lbltimeLocal As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lblCountDown As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lblCurrESTTime As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lblCurrLocalTime As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents wbBell As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents tmrBellC As Timer
    Friend WithEvents bwFetchData As System.ComponentModel.BackgroundWorker
End Class
