<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAnalysisSettings
    Inherits MetroSet_UI.Forms.MetroSetForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnalysisSettings))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDaysNr = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLookbackPeriod = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtIterations = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtRSIPeriod = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMACDd = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMACDs = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMACDf = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtStochLower = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtStochUpper = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtStochSmooth = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtStochd = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtStochk = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtATRPeriod = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btnNewPortfolio = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnCashout = New System.Windows.Forms.Button()
        Me.txtPName = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtHiWarn = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtLoWarn = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtInvestR = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCash = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOK = New MetroSet_UI.Controls.MetroSetButton()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.wbBell = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtLookbackPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtIterations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.txtRSIPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.txtMACDd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMACDs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMACDf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.txtStochLower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStochUpper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStochSmooth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStochd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStochk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.txtATRPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDaysNr)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtLookbackPeriod)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(325, 389)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(302, 105)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Yahoo Finance Data Defaults"
        '
        'txtDaysNr
        '
        Me.txtDaysNr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDaysNr.FormattingEnabled = True
        Me.txtDaysNr.Items.AddRange(New Object() {"30", "60", "90", "120"})
        Me.txtDaysNr.Location = New System.Drawing.Point(191, 50)
        Me.txtDaysNr.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDaysNr.Name = "txtDaysNr"
        Me.txtDaysNr.Size = New System.Drawing.Size(44, 24)
        Me.txtDaysNr.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtDaysNr, "How many days to display in Technical Indicators at a time")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(244, 52)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Days"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 51)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Days to Display:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(244, 29)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Years"
        '
        'txtLookbackPeriod
        '
        Me.txtLookbackPeriod.Location = New System.Drawing.Point(191, 26)
        Me.txtLookbackPeriod.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLookbackPeriod.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtLookbackPeriod.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLookbackPeriod.Name = "txtLookbackPeriod"
        Me.txtLookbackPeriod.Size = New System.Drawing.Size(44, 23)
        Me.txtLookbackPeriod.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtLookbackPeriod, "How many years to include in data")
        Me.txtLookbackPeriod.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lookback Period:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtIterations)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.GroupBox2.Location = New System.Drawing.Point(325, 318)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox2.Size = New System.Drawing.Size(301, 67)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Machine Learning"
        '
        'txtIterations
        '
        Me.txtIterations.Location = New System.Drawing.Point(191, 25)
        Me.txtIterations.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIterations.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtIterations.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtIterations.Name = "txtIterations"
        Me.txtIterations.Size = New System.Drawing.Size(42, 23)
        Me.txtIterations.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtIterations, "Number of Machine Learning iterations to run")
        Me.txtIterations.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 27)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Nr Iterations to Run:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox7)
        Me.GroupBox3.Controls.Add(Me.GroupBox6)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 95)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(304, 399)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Technical Indicators"
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.txtRSIPeriod)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 335)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(292, 51)
        Me.GroupBox7.TabIndex = 9
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "RSI"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(7, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(118, 17)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Lookback Period:"
        '
        'txtRSIPeriod
        '
        Me.txtRSIPeriod.Location = New System.Drawing.Point(162, 18)
        Me.txtRSIPeriod.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRSIPeriod.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtRSIPeriod.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtRSIPeriod.Name = "txtRSIPeriod"
        Me.txtRSIPeriod.Size = New System.Drawing.Size(54, 23)
        Me.txtRSIPeriod.TabIndex = 7
        Me.txtRSIPeriod.Tag = "Relative Strength Index trade days to include in graph calculation"
        Me.ToolTip1.SetToolTip(Me.txtRSIPeriod, "Relative Strength Index trade days to include in graph calculation")
        Me.txtRSIPeriod.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(220, 20)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 17)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Days"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.txtMACDd)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtMACDs)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.txtMACDf)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 233)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(292, 96)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "MACD"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 68)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(122, 17)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Signal Smoothing:"
        '
        'txtMACDd
        '
        Me.txtMACDd.Location = New System.Drawing.Point(162, 66)
        Me.txtMACDd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMACDd.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtMACDd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMACDd.Name = "txtMACDd"
        Me.txtMACDd.Size = New System.Drawing.Size(54, 23)
        Me.txtMACDd.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtMACDd, "Signal Smoothing Value")
        Me.txtMACDd.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 17)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Slow Period:"
        '
        'txtMACDs
        '
        Me.txtMACDs.Location = New System.Drawing.Point(162, 42)
        Me.txtMACDs.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMACDs.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtMACDs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMACDs.Name = "txtMACDs"
        Me.txtMACDs.Size = New System.Drawing.Size(54, 23)
        Me.txtMACDs.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtMACDs, "MACD Slow Period")
        Me.txtMACDs.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 17)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Fast Period:"
        '
        'txtMACDf
        '
        Me.txtMACDf.Location = New System.Drawing.Point(162, 18)
        Me.txtMACDf.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMACDf.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtMACDf.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMACDf.Name = "txtMACDf"
        Me.txtMACDf.Size = New System.Drawing.Size(54, 23)
        Me.txtMACDf.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtMACDf, "MACD Fast Period")
        Me.txtMACDf.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(220, 68)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 17)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "d"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(220, 44)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 17)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "s"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(220, 20)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 17)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "f"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtStochLower)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.txtStochUpper)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.txtStochSmooth)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtStochd)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.txtStochk)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 80)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(292, 147)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Stochastics"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 116)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 17)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "Lower Limit:"
        '
        'txtStochLower
        '
        Me.txtStochLower.Location = New System.Drawing.Point(162, 114)
        Me.txtStochLower.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStochLower.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtStochLower.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtStochLower.Name = "txtStochLower"
        Me.txtStochLower.Size = New System.Drawing.Size(54, 23)
        Me.txtStochLower.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtStochLower, "Lower limit to draw on Graph as reference")
        Me.txtStochLower.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 92)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(84, 17)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "Upper Limit:"
        '
        'txtStochUpper
        '
        Me.txtStochUpper.Location = New System.Drawing.Point(162, 90)
        Me.txtStochUpper.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStochUpper.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtStochUpper.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtStochUpper.Name = "txtStochUpper"
        Me.txtStochUpper.Size = New System.Drawing.Size(54, 23)
        Me.txtStochUpper.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtStochUpper, "Upper limit to draw on Graph as reference")
        Me.txtStochUpper.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 17)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Smooth Period:"
        '
        'txtStochSmooth
        '
        Me.txtStochSmooth.Location = New System.Drawing.Point(162, 66)
        Me.txtStochSmooth.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStochSmooth.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtStochSmooth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtStochSmooth.Name = "txtStochSmooth"
        Me.txtStochSmooth.Size = New System.Drawing.Size(54, 23)
        Me.txtStochSmooth.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtStochSmooth, "Smooth value for Stochastics")
        Me.txtStochSmooth.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Signal Period:"
        '
        'txtStochd
        '
        Me.txtStochd.Location = New System.Drawing.Point(162, 42)
        Me.txtStochd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStochd.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtStochd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtStochd.Name = "txtStochd"
        Me.txtStochd.Size = New System.Drawing.Size(54, 23)
        Me.txtStochd.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtStochd, "d Value for Stochastics")
        Me.txtStochd.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 17)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Lookback Period:"
        '
        'txtStochk
        '
        Me.txtStochk.Location = New System.Drawing.Point(162, 18)
        Me.txtStochk.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStochk.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtStochk.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtStochk.Name = "txtStochk"
        Me.txtStochk.Size = New System.Drawing.Size(54, 23)
        Me.txtStochk.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtStochk, "k Value for Stochastics")
        Me.txtStochk.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(220, 68)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 17)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "smooth"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(220, 44)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 17)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "d"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(220, 20)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 17)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "k"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtATRPeriod)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 23)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(292, 51)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ATR"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Lookback Period:"
        '
        'txtATRPeriod
        '
        Me.txtATRPeriod.Location = New System.Drawing.Point(162, 18)
        Me.txtATRPeriod.Margin = New System.Windows.Forms.Padding(2)
        Me.txtATRPeriod.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtATRPeriod.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtATRPeriod.Name = "txtATRPeriod"
        Me.txtATRPeriod.Size = New System.Drawing.Size(54, 23)
        Me.txtATRPeriod.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtATRPeriod, "How many trade days to include for Average True Range")
        Me.txtATRPeriod.Value = New Decimal(New Integer() {14, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 20)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 17)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Days"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.btnNewPortfolio)
        Me.GroupBox8.Controls.Add(Me.btnCashout)
        Me.GroupBox8.Controls.Add(Me.txtPName)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.txtHiWarn)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.txtLoWarn)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.txtInvestR)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.txtCash)
        Me.GroupBox8.Controls.Add(Me.Label25)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.GroupBox8.Location = New System.Drawing.Point(325, 95)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(301, 218)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Portfolio"
        '
        'btnNewPortfolio
        '
        Me.btnNewPortfolio.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnNewPortfolio.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnNewPortfolio.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnNewPortfolio.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnNewPortfolio.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNewPortfolio.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNewPortfolio.HoverTextColor = System.Drawing.Color.White
        Me.btnNewPortfolio.IsDerivedStyle = True
        Me.btnNewPortfolio.Location = New System.Drawing.Point(12, 173)
        Me.btnNewPortfolio.Name = "btnNewPortfolio"
        Me.btnNewPortfolio.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnNewPortfolio.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnNewPortfolio.NormalTextColor = System.Drawing.Color.White
        Me.btnNewPortfolio.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnNewPortfolio.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnNewPortfolio.PressTextColor = System.Drawing.Color.White
        Me.btnNewPortfolio.Size = New System.Drawing.Size(249, 32)
        Me.btnNewPortfolio.Style = MetroSet_UI.Enums.Style.Light
        Me.btnNewPortfolio.StyleManager = Nothing
        Me.btnNewPortfolio.TabIndex = 19
        Me.btnNewPortfolio.Text = "New Portfolio Month"
        Me.btnNewPortfolio.ThemeAuthor = "Narwin"
        Me.btnNewPortfolio.ThemeName = "MetroLite"
        Me.ToolTip1.SetToolTip(Me.btnNewPortfolio, "Create a new portfolio for the current month - usually at the beginning or end of " &
        "each month")
        '
        'btnCashout
        '
        Me.btnCashout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCashout.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCashout.Location = New System.Drawing.Point(267, 23)
        Me.btnCashout.Name = "btnCashout"
        Me.btnCashout.Size = New System.Drawing.Size(20, 27)
        Me.btnCashout.TabIndex = 18
        Me.btnCashout.Text = "C"
        Me.ToolTip1.SetToolTip(Me.btnCashout, "Add / Subtract a Cash Value")
        Me.btnCashout.UseVisualStyleBackColor = True
        '
        'txtPName
        '
        Me.txtPName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPName.FormattingEnabled = True
        Me.txtPName.Location = New System.Drawing.Point(163, 135)
        Me.txtPName.Name = "txtPName"
        Me.txtPName.Size = New System.Drawing.Size(98, 24)
        Me.txtPName.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtPName, "Used to calculate suggestive position sizing based on the total Cash Value")
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 138)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(115, 17)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Current Portfolio:"
        '
        'txtHiWarn
        '
        Me.txtHiWarn.FormattingEnabled = True
        Me.txtHiWarn.Items.AddRange(New Object() {"2.5", "3", "3.5", "4", "5", "7.5", "10", "12.5", "15", "20"})
        Me.txtHiWarn.Location = New System.Drawing.Point(191, 106)
        Me.txtHiWarn.Name = "txtHiWarn"
        Me.txtHiWarn.Size = New System.Drawing.Size(70, 24)
        Me.txtHiWarn.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtHiWarn, "Acceptable win percentage of Total Cash Value")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 109)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(109, 17)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Win Warning %:"
        '
        'txtLoWarn
        '
        Me.txtLoWarn.FormattingEnabled = True
        Me.txtLoWarn.Items.AddRange(New Object() {"0.5", "1", "2.5", "5", "7.5", "10", "12.5", "15", "17.5", "20"})
        Me.txtLoWarn.Location = New System.Drawing.Point(191, 78)
        Me.txtLoWarn.Name = "txtLoWarn"
        Me.txtLoWarn.Size = New System.Drawing.Size(70, 24)
        Me.txtLoWarn.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtLoWarn, "Acceptable loss percentage of Total Cash Value")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 81)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(115, 17)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Loss Warning %:"
        '
        'txtInvestR
        '
        Me.txtInvestR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtInvestR.FormattingEnabled = True
        Me.txtInvestR.Items.AddRange(New Object() {"1", "3", "5", "10", "15", "20", "25"})
        Me.txtInvestR.Location = New System.Drawing.Point(191, 51)
        Me.txtInvestR.Name = "txtInvestR"
        Me.txtInvestR.Size = New System.Drawing.Size(70, 24)
        Me.txtInvestR.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtInvestR, "Used to calculate suggestive position sizing based on the total Cash Value")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 54)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(138, 17)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Default % Invest Val:"
        '
        'txtCash
        '
        Me.txtCash.Location = New System.Drawing.Point(146, 23)
        Me.txtCash.Name = "txtCash"
        Me.txtCash.Size = New System.Drawing.Size(115, 23)
        Me.txtCash.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCash, "Total Cash available for investments")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 26)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 17)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Cash Value:"
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipTitle = "MiPro Settings"
        '
        'btnOK
        '
        Me.btnOK.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnOK.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnOK.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnOK.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOK.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOK.HoverTextColor = System.Drawing.Color.White
        Me.btnOK.IsDerivedStyle = True
        Me.btnOK.Location = New System.Drawing.Point(934, 462)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnOK.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnOK.NormalTextColor = System.Drawing.Color.White
        Me.btnOK.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnOK.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnOK.PressTextColor = System.Drawing.Color.White
        Me.btnOK.Size = New System.Drawing.Size(95, 32)
        Me.btnOK.Style = MetroSet_UI.Enums.Style.Light
        Me.btnOK.StyleManager = Nothing
        Me.btnOK.TabIndex = 90
        Me.btnOK.Text = "OK"
        Me.btnOK.ThemeAuthor = "Narwin"
        Me.btnOK.ThemeName = "MetroLite"
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(945, 0)
        Me.MetroSetControlBox1.MaximizeBox = False
        Me.MetroSetControlBox1.MaximizeHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.MetroSetControlBox1.MaximizeHoverForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.MaximizeNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.MinimizeBox = False
        Me.MetroSetControlBox1.MinimizeHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.MetroSetControlBox1.MinimizeHoverForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.MinimizeNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.Name = "MetroSetControlBox1"
        Me.MetroSetControlBox1.Size = New System.Drawing.Size(100, 25)
        Me.MetroSetControlBox1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetControlBox1.StyleManager = Nothing
        Me.MetroSetControlBox1.TabIndex = 91
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'wbBell
        '
        Me.wbBell.FormulaBar = Nothing
        Me.wbBell.Location = New System.Drawing.Point(5, 21)
        Me.wbBell.Margin = New System.Windows.Forms.Padding(2)
        Me.wbBell.Name = "wbBell"
        Me.wbBell.Size = New System.Drawing.Size(392, 335)
        Me.wbBell.TabIndex = 92
        Me.wbBell.WorkbookSetState = resources.GetString("wbBell.WorkbookSetState")
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.wbBell)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.GroupBox9.Location = New System.Drawing.Point(632, 95)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(402, 361)
        Me.GroupBox9.TabIndex = 93
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Market Times && Holidays"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.settings_icon
        Me.PictureBox1.Location = New System.Drawing.Point(999, 43)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 89
        Me.PictureBox1.TabStop = False
        '
        'frmAnalysisSettings
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1045, 504)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAnalysisSettings"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtLookbackPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtIterations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.txtRSIPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.txtMACDd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMACDs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMACDf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.txtStochLower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStochUpper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStochSmooth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStochd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStochk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.txtATRPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtLookbackPeriod As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDaysNr As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtIterations As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtStochk As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtATRPeriod As NumericUpDown
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtStochSmooth As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtStochd As NumericUpDown
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtMACDd As NumericUpDown
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtMACDs As NumericUpDown
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtMACDf As NumericUpDown
    Friend WithEvents Label21 As Label
    Friend WithEvents txtStochLower As NumericUpDown
    Friend WithEvents Label22 As Label
    Friend WithEvents txtStochUpper As NumericUpDown
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents txtRSIPeriod As NumericUpDown
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents txtCash As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txtInvestR As ComboBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents txtHiWarn As ComboBox
    Friend WithEvents Label28 As Label
    Friend WithEvents txtLoWarn As ComboBox
    Friend WithEvents Label26 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtPName As ComboBox
    Friend WithEvents btnCashout As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnNewPortfolio As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnOK As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents wbBell As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents GroupBox9 As GroupBox
End Class
