<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ML_Predict
    Inherits MetroSet_UI.Forms.MetroSetForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ML_Predict))
        Me.WorkbookView1 = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.btnGet = New System.Windows.Forms.Button()
        Me.btnPredict = New System.Windows.Forms.Button()
        Me.consoleControl = New Global.ConsoleControl.ConsoleControl()
        Me.tmrPredict = New System.Windows.Forms.Timer(Me.components)
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRMS = New System.Windows.Forms.TextBox()
        Me.txtRSquared = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPredictionLow = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnA = New System.Windows.Forms.Button()
        Me.btnB = New System.Windows.Forms.Button()
        Me.btnCost = New System.Windows.Forms.Button()
        Me.btnTradeLow = New System.Windows.Forms.Button()
        Me.btnTradeHigh = New System.Windows.Forms.Button()
        Me.txtOpen = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tmrRepeat = New System.Windows.Forms.Timer(Me.components)
        Me.txtPredictionHigh = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLastCost = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.btnPredictMain = New MetroSet_UI.Controls.MetroSetButton()
        Me.lblConfidence = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WorkbookView1
        '
        Me.WorkbookView1.FormulaBar = Nothing
        Me.WorkbookView1.Location = New System.Drawing.Point(827, 328)
        Me.WorkbookView1.Name = "WorkbookView1"
        Me.WorkbookView1.Size = New System.Drawing.Size(223, 105)
        Me.WorkbookView1.TabIndex = 0
        Me.WorkbookView1.WorkbookSetState = resources.GetString("WorkbookView1.WorkbookSetState")
        '
        'btnGet
        '
        Me.btnGet.Location = New System.Drawing.Point(810, 244)
        Me.btnGet.Name = "btnGet"
        Me.btnGet.Size = New System.Drawing.Size(75, 23)
        Me.btnGet.TabIndex = 1
        Me.btnGet.Text = "Get Data"
        Me.btnGet.UseVisualStyleBackColor = True
        '
        'btnPredict
        '
        Me.btnPredict.Location = New System.Drawing.Point(891, 244)
        Me.btnPredict.Name = "btnPredict"
        Me.btnPredict.Size = New System.Drawing.Size(75, 23)
        Me.btnPredict.TabIndex = 2
        Me.btnPredict.Text = "Predict"
        Me.btnPredict.UseVisualStyleBackColor = True
        '
        'consoleControl
        '
        Me.consoleControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.consoleControl.IsInputEnabled = True
        Me.consoleControl.Location = New System.Drawing.Point(904, 448)
        Me.consoleControl.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.consoleControl.Name = "consoleControl"
        Me.consoleControl.SendKeyboardCommandsToProcess = False
        Me.consoleControl.ShowDiagnostics = False
        Me.consoleControl.Size = New System.Drawing.Size(164, 69)
        Me.consoleControl.TabIndex = 64
        '
        'tmrPredict
        '
        Me.tmrPredict.Interval = 200
        '
        'btnAbort
        '
        Me.btnAbort.Location = New System.Drawing.Point(811, 288)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(75, 23)
        Me.btnAbort.TabIndex = 66
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(892, 288)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(75, 23)
        Me.btnCopy.TabIndex = 67
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(186, 226)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "RMS:"
        '
        'txtRMS
        '
        Me.txtRMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRMS.Location = New System.Drawing.Point(234, 223)
        Me.txtRMS.Name = "txtRMS"
        Me.txtRMS.ReadOnly = True
        Me.txtRMS.Size = New System.Drawing.Size(66, 22)
        Me.txtRMS.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.txtRMS, "The lower this value is the better")
        '
        'txtRSquared
        '
        Me.txtRSquared.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRSquared.Location = New System.Drawing.Point(102, 223)
        Me.txtRSquared.Name = "txtRSquared"
        Me.txtRSquared.ReadOnly = True
        Me.txtRSquared.Size = New System.Drawing.Size(66, 22)
        Me.txtRSquared.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.txtRSquared, "A Value between 0 and 1, closer to 1 is better")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 16)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "R-Squared:"
        '
        'txtPredictionLow
        '
        Me.txtPredictionLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPredictionLow.Location = New System.Drawing.Point(201, 150)
        Me.txtPredictionLow.Name = "txtPredictionLow"
        Me.txtPredictionLow.ReadOnly = True
        Me.txtPredictionLow.Size = New System.Drawing.Size(99, 22)
        Me.txtPredictionLow.TabIndex = 73
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(169, 16)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "Predicted Close (Low End):"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Prediction Functions"
        '
        'btnA
        '
        Me.btnA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnA.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnA.Location = New System.Drawing.Point(306, 121)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(20, 22)
        Me.btnA.TabIndex = 80
        Me.btnA.Text = "A"
        Me.ToolTip1.SetToolTip(Me.btnA, "Current Ask Price")
        Me.btnA.UseVisualStyleBackColor = True
        '
        'btnB
        '
        Me.btnB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnB.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB.Location = New System.Drawing.Point(327, 121)
        Me.btnB.Name = "btnB"
        Me.btnB.Size = New System.Drawing.Size(20, 22)
        Me.btnB.TabIndex = 79
        Me.btnB.Text = "B"
        Me.ToolTip1.SetToolTip(Me.btnB, "Current Bid Price")
        Me.btnB.UseVisualStyleBackColor = True
        '
        'btnCost
        '
        Me.btnCost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCost.Location = New System.Drawing.Point(348, 121)
        Me.btnCost.Name = "btnCost"
        Me.btnCost.Size = New System.Drawing.Size(20, 22)
        Me.btnCost.TabIndex = 78
        Me.btnCost.Text = "C"
        Me.ToolTip1.SetToolTip(Me.btnCost, "Current Market Price")
        Me.btnCost.UseVisualStyleBackColor = True
        '
        'btnTradeLow
        '
        Me.btnTradeLow.Enabled = False
        Me.btnTradeLow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTradeLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTradeLow.Location = New System.Drawing.Point(306, 149)
        Me.btnTradeLow.Name = "btnTradeLow"
        Me.btnTradeLow.Size = New System.Drawing.Size(20, 23)
        Me.btnTradeLow.TabIndex = 82
        Me.btnTradeLow.Text = "T"
        Me.ToolTip1.SetToolTip(Me.btnTradeLow, "Trade using the price as the Target Price")
        Me.btnTradeLow.UseVisualStyleBackColor = True
        '
        'btnTradeHigh
        '
        Me.btnTradeHigh.Enabled = False
        Me.btnTradeHigh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTradeHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTradeHigh.Location = New System.Drawing.Point(306, 179)
        Me.btnTradeHigh.Name = "btnTradeHigh"
        Me.btnTradeHigh.Size = New System.Drawing.Size(20, 22)
        Me.btnTradeHigh.TabIndex = 86
        Me.btnTradeHigh.Text = "T"
        Me.ToolTip1.SetToolTip(Me.btnTradeHigh, "Trade using the price as the Target Price")
        Me.btnTradeHigh.UseVisualStyleBackColor = True
        '
        'txtOpen
        '
        Me.txtOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpen.Location = New System.Drawing.Point(201, 121)
        Me.txtOpen.Name = "txtOpen"
        Me.txtOpen.Size = New System.Drawing.Size(99, 22)
        Me.txtOpen.TabIndex = 76
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 16)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Market Price:"
        '
        'tmrRepeat
        '
        Me.tmrRepeat.Interval = 2000
        '
        'txtPredictionHigh
        '
        Me.txtPredictionHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPredictionHigh.Location = New System.Drawing.Point(201, 179)
        Me.txtPredictionHigh.Name = "txtPredictionHigh"
        Me.txtPredictionHigh.ReadOnly = True
        Me.txtPredictionHigh.Size = New System.Drawing.Size(99, 22)
        Me.txtPredictionHigh.TabIndex = 84
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(173, 16)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "Predicted Close (High End):"
        '
        'lblLastCost
        '
        Me.lblLastCost.AutoSize = True
        Me.lblLastCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastCost.Location = New System.Drawing.Point(18, 84)
        Me.lblLastCost.Name = "lblLastCost"
        Me.lblLastCost.Size = New System.Drawing.Size(0, 16)
        Me.lblLastCost.TabIndex = 87
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.information_icon
        Me.PictureBox2.Location = New System.Drawing.Point(2, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 22)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 89
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ai
        Me.PictureBox1.Location = New System.Drawing.Point(331, 44)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 88
        Me.PictureBox1.TabStop = False
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(283, 0)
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
        Me.MetroSetControlBox1.TabIndex = 90
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'btnPredictMain
        '
        Me.btnPredictMain.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnPredictMain.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnPredictMain.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnPredictMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnPredictMain.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPredictMain.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPredictMain.HoverTextColor = System.Drawing.Color.White
        Me.btnPredictMain.IsDerivedStyle = True
        Me.btnPredictMain.Location = New System.Drawing.Point(220, 301)
        Me.btnPredictMain.Name = "btnPredictMain"
        Me.btnPredictMain.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnPredictMain.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnPredictMain.NormalTextColor = System.Drawing.Color.White
        Me.btnPredictMain.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnPredictMain.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnPredictMain.PressTextColor = System.Drawing.Color.White
        Me.btnPredictMain.Size = New System.Drawing.Size(143, 42)
        Me.btnPredictMain.Style = MetroSet_UI.Enums.Style.Light
        Me.btnPredictMain.StyleManager = Nothing
        Me.btnPredictMain.TabIndex = 91
        Me.btnPredictMain.Text = "Predict"
        Me.btnPredictMain.ThemeAuthor = "Narwin"
        Me.btnPredictMain.ThemeName = "MetroLite"
        '
        'lblConfidence
        '
        Me.lblConfidence.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfidence.IsDerivedStyle = True
        Me.lblConfidence.Location = New System.Drawing.Point(18, 265)
        Me.lblConfidence.Name = "lblConfidence"
        Me.lblConfidence.Size = New System.Drawing.Size(345, 23)
        Me.lblConfidence.Style = MetroSet_UI.Enums.Style.Light
        Me.lblConfidence.StyleManager = Nothing
        Me.lblConfidence.TabIndex = 92
        Me.lblConfidence.Text = "Ready to Predict..."
        Me.lblConfidence.ThemeAuthor = "Narwin"
        Me.lblConfidence.ThemeName = "MetroLite"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Enabled = False
        Me.lblTitle.ForeColor = System.Drawing.Color.Silver
        Me.lblTitle.Location = New System.Drawing.Point(15, 48)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(136, 22)
        Me.lblTitle.TabIndex = 93
        Me.lblTitle.Text = "Price Prediction"
        '
        'ML_Predict
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(383, 360)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblConfidence)
        Me.Controls.Add(Me.btnPredictMain)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblLastCost)
        Me.Controls.Add(Me.btnTradeHigh)
        Me.Controls.Add(Me.txtPredictionHigh)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnTradeLow)
        Me.Controls.Add(Me.btnA)
        Me.Controls.Add(Me.btnB)
        Me.Controls.Add(Me.btnCost)
        Me.Controls.Add(Me.txtOpen)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPredictionLow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRSquared)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRMS)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.btnPredict)
        Me.Controls.Add(Me.btnGet)
        Me.Controls.Add(Me.WorkbookView1)
        Me.Controls.Add(Me.consoleControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ML_Predict"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WorkbookView1 As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents btnGet As System.Windows.Forms.Button
    Friend WithEvents btnPredict As System.Windows.Forms.Button
    Private WithEvents consoleControl As Global.ConsoleControl.ConsoleControl
    Friend WithEvents tmrPredict As System.Windows.Forms.Timer
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRMS As TextBox
    Friend WithEvents txtRSquared As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPredictionLow As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtOpen As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnA As Button
    Friend WithEvents btnB As Button
    Friend WithEvents btnCost As Button
    Friend WithEvents tmrRepeat As Timer
    Friend WithEvents btnTradeLow As Button
    Friend WithEvents btnTradeHigh As Button
    Friend WithEvents txtPredictionHigh As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lblLastCost As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents btnPredictMain As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents lblConfidence As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lblTitle As Label
End Class
