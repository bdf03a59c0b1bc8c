<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistory))
        Me.picCandles = New System.Windows.Forms.PictureBox()
        Me.picStoch = New System.Windows.Forms.PictureBox()
        Me.picMACD = New System.Windows.Forms.PictureBox()
        Me.picATR = New System.Windows.Forms.PictureBox()
        Me.picRSI = New System.Windows.Forms.PictureBox()
        Me.pnlLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlAI = New System.Windows.Forms.Panel()
        Me.MetroSetPanel1 = New MetroSet_UI.Controls.MetroSetPanel()
        Me.pnlPatterns = New MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel()
        Me.fpanelPat = New System.Windows.Forms.FlowLayoutPanel()
        Me.MetroSetPanel2 = New MetroSet_UI.Controls.MetroSetPanel()
        Me.pnlSuggest = New MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel()
        Me.fPanelSug = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblCandles = New System.Windows.Forms.Label()
        Me.lblStoch = New System.Windows.Forms.Label()
        Me.lblMACD = New System.Windows.Forms.Label()
        Me.lblATR = New System.Windows.Forms.Label()
        Me.lblRSI = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPeriod = New System.Windows.Forms.ComboBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblTPSL = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnSwitch = New MetroSet_UI.Controls.MetroSetButton()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        CType(Me.picCandles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStoch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMACD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picATR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRSI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLayout.SuspendLayout()
        Me.pnlAI.SuspendLayout()
        Me.MetroSetPanel1.SuspendLayout()
        Me.pnlPatterns.SuspendLayout()
        Me.MetroSetPanel2.SuspendLayout()
        Me.pnlSuggest.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picCandles
        '
        Me.picCandles.Location = New System.Drawing.Point(3, 278)
        Me.picCandles.Name = "picCandles"
        Me.picCandles.Size = New System.Drawing.Size(869, 317)
        Me.picCandles.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCandles.TabIndex = 0
        Me.picCandles.TabStop = False
        '
        'picStoch
        '
        Me.picStoch.Location = New System.Drawing.Point(3, 618)
        Me.picStoch.Name = "picStoch"
        Me.picStoch.Size = New System.Drawing.Size(869, 174)
        Me.picStoch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picStoch.TabIndex = 1
        Me.picStoch.TabStop = False
        '
        'picMACD
        '
        Me.picMACD.Location = New System.Drawing.Point(3, 815)
        Me.picMACD.Name = "picMACD"
        Me.picMACD.Size = New System.Drawing.Size(869, 174)
        Me.picMACD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMACD.TabIndex = 2
        Me.picMACD.TabStop = False
        '
        'picATR
        '
        Me.picATR.Location = New System.Drawing.Point(3, 1012)
        Me.picATR.Name = "picATR"
        Me.picATR.Size = New System.Drawing.Size(869, 174)
        Me.picATR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picATR.TabIndex = 3
        Me.picATR.TabStop = False
        '
        'picRSI
        '
        Me.picRSI.Image = My.Resources.Resources.rsi
        Me.picRSI.Location = New System.Drawing.Point(3, 1209)
        Me.picRSI.Name = "picRSI"
        Me.picRSI.Size = New System.Drawing.Size(869, 174)
        Me.picRSI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picRSI.TabIndex = 4
        Me.picRSI.TabStop = False
        '
        'pnlLayout
        '
        Me.pnlLayout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLayout.AutoScroll = True
        Me.pnlLayout.Controls.Add(Me.pnlAI)
        Me.pnlLayout.Controls.Add(Me.lblCandles)
        Me.pnlLayout.Controls.Add(Me.picCandles)
        Me.pnlLayout.Controls.Add(Me.lblStoch)
        Me.pnlLayout.Controls.Add(Me.picStoch)
        Me.pnlLayout.Controls.Add(Me.lblMACD)
        Me.pnlLayout.Controls.Add(Me.picMACD)
        Me.pnlLayout.Controls.Add(Me.lblATR)
        Me.pnlLayout.Controls.Add(Me.picATR)
        Me.pnlLayout.Controls.Add(Me.lblRSI)
        Me.pnlLayout.Controls.Add(Me.picRSI)
        Me.pnlLayout.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlLayout.Location = New System.Drawing.Point(0, 179)
        Me.pnlLayout.Name = "pnlLayout"
        Me.pnlLayout.Size = New System.Drawing.Size(910, 616)
        Me.pnlLayout.TabIndex = 2
        Me.pnlLayout.WrapContents = False
        '
        'pnlAI
        '
        Me.pnlAI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAI.Controls.Add(Me.MetroSetPanel1)
        Me.pnlAI.Controls.Add(Me.MetroSetPanel2)
        Me.pnlAI.Location = New System.Drawing.Point(3, 3)
        Me.pnlAI.Name = "pnlAI"
        Me.pnlAI.Size = New System.Drawing.Size(869, 252)
        Me.pnlAI.TabIndex = 7
        '
        'MetroSetPanel1
        '
        Me.MetroSetPanel1.BackgroundColor = System.Drawing.Color.White
        Me.MetroSetPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.MetroSetPanel1.BorderThickness = 1
        Me.MetroSetPanel1.Controls.Add(Me.pnlPatterns)
        Me.MetroSetPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MetroSetPanel1.IsDerivedStyle = True
        Me.MetroSetPanel1.Location = New System.Drawing.Point(3, 3)
        Me.MetroSetPanel1.Name = "MetroSetPanel1"
        Me.MetroSetPanel1.Size = New System.Drawing.Size(510, 250)
        Me.MetroSetPanel1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetPanel1.StyleManager = Nothing
        Me.MetroSetPanel1.TabIndex = 92
        Me.MetroSetPanel1.ThemeAuthor = "Narwin"
        Me.MetroSetPanel1.ThemeName = "MetroLite"
        '
        'pnlPatterns
        '
        Me.pnlPatterns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPatterns.ButtonSize = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonSize.Medium
        Me.pnlPatterns.ButtonStyle = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonStyle.Square
        Me.pnlPatterns.Controls.Add(Me.fpanelPat)
        Me.pnlPatterns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPatterns.ExpandedHeight = 0
        Me.pnlPatterns.IsExpanded = True
        Me.pnlPatterns.Location = New System.Drawing.Point(0, 0)
        Me.pnlPatterns.Name = "pnlPatterns"
        Me.pnlPatterns.Size = New System.Drawing.Size(510, 250)
        Me.pnlPatterns.TabIndex = 5
        Me.pnlPatterns.Text = "Trade Patterns"
        Me.pnlPatterns.UseAnimation = False
        '
        'fpanelPat
        '
        Me.fpanelPat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpanelPat.AutoScroll = True
        Me.fpanelPat.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpanelPat.Location = New System.Drawing.Point(8, 45)
        Me.fpanelPat.Name = "fpanelPat"
        Me.fpanelPat.Size = New System.Drawing.Size(497, 200)
        Me.fpanelPat.TabIndex = 2
        Me.fpanelPat.WrapContents = False
        '
        'MetroSetPanel2
        '
        Me.MetroSetPanel2.BackgroundColor = System.Drawing.Color.White
        Me.MetroSetPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.MetroSetPanel2.BorderThickness = 1
        Me.MetroSetPanel2.Controls.Add(Me.pnlSuggest)
        Me.MetroSetPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MetroSetPanel2.IsDerivedStyle = True
        Me.MetroSetPanel2.Location = New System.Drawing.Point(513, 3)
        Me.MetroSetPanel2.Name = "MetroSetPanel2"
        Me.MetroSetPanel2.Size = New System.Drawing.Size(359, 250)
        Me.MetroSetPanel2.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetPanel2.StyleManager = Nothing
        Me.MetroSetPanel2.TabIndex = 93
        Me.MetroSetPanel2.ThemeAuthor = "Narwin"
        Me.MetroSetPanel2.ThemeName = "MetroLite"
        '
        'pnlSuggest
        '
        Me.pnlSuggest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSuggest.ButtonSize = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonSize.Medium
        Me.pnlSuggest.ButtonStyle = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonStyle.Square
        Me.pnlSuggest.Controls.Add(Me.fPanelSug)
        Me.pnlSuggest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSuggest.ExpandedHeight = 0
        Me.pnlSuggest.IsExpanded = True
        Me.pnlSuggest.Location = New System.Drawing.Point(0, 0)
        Me.pnlSuggest.Name = "pnlSuggest"
        Me.pnlSuggest.Size = New System.Drawing.Size(359, 250)
        Me.pnlSuggest.TabIndex = 6
        Me.pnlSuggest.Text = "Suggestions"
        Me.pnlSuggest.UseAnimation = False
        '
        'fPanelSug
        '
        Me.fPanelSug.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fPanelSug.AutoScroll = True
        Me.fPanelSug.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fPanelSug.Location = New System.Drawing.Point(8, 45)
        Me.fPanelSug.Name = "fPanelSug"
        Me.fPanelSug.Size = New System.Drawing.Size(346, 200)
        Me.fPanelSug.TabIndex = 3
        Me.fPanelSug.WrapContents = False
        '
        'lblCandles
        '
        Me.lblCandles.AutoSize = True
        Me.lblCandles.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCandles.Location = New System.Drawing.Point(3, 258)
        Me.lblCandles.Name = "lblCandles"
        Me.lblCandles.Size = New System.Drawing.Size(57, 17)
        Me.lblCandles.TabIndex = 0
        Me.lblCandles.Text = "Label1"
        '
        'lblStoch
        '
        Me.lblStoch.AutoSize = True
        Me.lblStoch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStoch.Location = New System.Drawing.Point(3, 598)
        Me.lblStoch.Name = "lblStoch"
        Me.lblStoch.Size = New System.Drawing.Size(57, 17)
        Me.lblStoch.TabIndex = 1
        Me.lblStoch.Text = "Label1"
        '
        'lblMACD
        '
        Me.lblMACD.AutoSize = True
        Me.lblMACD.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMACD.Location = New System.Drawing.Point(3, 795)
        Me.lblMACD.Name = "lblMACD"
        Me.lblMACD.Size = New System.Drawing.Size(57, 17)
        Me.lblMACD.TabIndex = 2
        Me.lblMACD.Text = "Label1"
        '
        'lblATR
        '
        Me.lblATR.AutoSize = True
        Me.lblATR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblATR.Location = New System.Drawing.Point(3, 992)
        Me.lblATR.Name = "lblATR"
        Me.lblATR.Size = New System.Drawing.Size(57, 17)
        Me.lblATR.TabIndex = 3
        Me.lblATR.Text = "Label1"
        '
        'lblRSI
        '
        Me.lblRSI.AutoSize = True
        Me.lblRSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRSI.Location = New System.Drawing.Point(3, 1189)
        Me.lblRSI.Name = "lblRSI"
        Me.lblRSI.Size = New System.Drawing.Size(57, 17)
        Me.lblRSI.TabIndex = 4
        Me.lblRSI.Text = "Label1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Current Period Displayed:"
        '
        'txtPeriod
        '
        Me.txtPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPeriod.FormattingEnabled = True
        Me.txtPeriod.Location = New System.Drawing.Point(233, 89)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.Size = New System.Drawing.Size(374, 28)
        Me.txtPeriod.TabIndex = 5
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.Location = New System.Drawing.Point(15, 123)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(20, 17)
        Me.lblData.TabIndex = 6
        Me.lblData.Text = "..."
        '
        'lblTPSL
        '
        Me.lblTPSL.AutoSize = True
        Me.lblTPSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTPSL.Location = New System.Drawing.Point(15, 150)
        Me.lblTPSL.Name = "lblTPSL"
        Me.lblTPSL.Size = New System.Drawing.Size(20, 17)
        Me.lblTPSL.TabIndex = 7
        Me.lblTPSL.Text = "..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Graph_icon
        Me.PictureBox1.Location = New System.Drawing.Point(864, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 89
        Me.PictureBox1.TabStop = False
        '
        'btnSwitch
        '
        Me.btnSwitch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSwitch.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSwitch.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSwitch.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSwitch.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSwitch.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSwitch.HoverTextColor = System.Drawing.Color.White
        Me.btnSwitch.IsDerivedStyle = True
        Me.btnSwitch.Location = New System.Drawing.Point(705, 89)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSwitch.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSwitch.NormalTextColor = System.Drawing.Color.White
        Me.btnSwitch.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSwitch.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSwitch.PressTextColor = System.Drawing.Color.White
        Me.btnSwitch.Size = New System.Drawing.Size(203, 28)
        Me.btnSwitch.Style = MetroSet_UI.Enums.Style.Light
        Me.btnSwitch.StyleManager = Nothing
        Me.btnSwitch.TabIndex = 90
        Me.btnSwitch.Text = "View Closing Trade  >>"
        Me.btnSwitch.ThemeAuthor = "Narwin"
        Me.btnSwitch.ThemeName = "MetroLite"
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(810, 1)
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
        'frmHistory
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(910, 796)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.btnSwitch)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblTPSL)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlLayout)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHistory"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recorded Indicators for:"
        CType(Me.picCandles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStoch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMACD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picATR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRSI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLayout.ResumeLayout(False)
        Me.pnlLayout.PerformLayout()
        Me.pnlAI.ResumeLayout(False)
        Me.MetroSetPanel1.ResumeLayout(False)
        Me.pnlPatterns.ResumeLayout(False)
        Me.pnlPatterns.PerformLayout()
        Me.MetroSetPanel2.ResumeLayout(False)
        Me.pnlSuggest.ResumeLayout(False)
        Me.pnlSuggest.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents picCandles As PictureBox
    Friend WithEvents picStoch As PictureBox
    Friend WithEvents picMACD As PictureBox
    Friend WithEvents picATR As PictureBox
    Friend WithEvents picRSI As PictureBox
    Friend WithEvents pnlLayout As FlowLayoutPanel
    Friend WithEvents lblCandles As Label
    Friend WithEvents lblStoch As Label
    Friend WithEvents lblMACD As Label
    Friend WithEvents lblATR As Label
    Friend WithEvents lblRSI As Label
    Friend WithEvents pnlPatterns As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Friend WithEvents pnlSuggest As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Friend WithEvents fpanelPat As FlowLayoutPanel
    Friend WithEvents fPanelSug As FlowLayoutPanel
    Friend WithEvents pnlAI As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPeriod As ComboBox
    Friend WithEvents lblData As Label
    Friend WithEvents lblTPSL As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnSwitch As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents MetroSetPanel1 As MetroSet_UI.Controls.MetroSetPanel
    Friend WithEvents MetroSetPanel2 As MetroSet_UI.Controls.MetroSetPanel
End Class
