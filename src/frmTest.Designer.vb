<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTest))
        Me.pnlLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlSuggest = New MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel()
        Me.fPanelSug = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlPatterns = New MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel()
        Me.fpanelPat = New System.Windows.Forms.FlowLayoutPanel()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.MetroSetPanel1 = New MetroSet_UI.Controls.MetroSetPanel()
        Me.btnHistorical = New MetroSet_UI.Controls.MetroSetButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlSuggest.SuspendLayout()
        Me.pnlPatterns.SuspendLayout()
        Me.MetroSetPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLayout
        '
        Me.pnlLayout.AutoScroll = True
        Me.pnlLayout.AutoSize = True
        Me.pnlLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLayout.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlLayout.Location = New System.Drawing.Point(0, 0)
        Me.pnlLayout.Name = "pnlLayout"
        Me.pnlLayout.Size = New System.Drawing.Size(984, 477)
        Me.pnlLayout.TabIndex = 0
        Me.pnlLayout.WrapContents = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlLayout)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSuggest)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlPatterns)
        Me.SplitContainer1.Size = New System.Drawing.Size(1316, 479)
        Me.SplitContainer1.SplitterDistance = 986
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 1
        '
        'pnlSuggest
        '
        Me.pnlSuggest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSuggest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSuggest.ButtonSize = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonSize.Small
        Me.pnlSuggest.ButtonStyle = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonStyle.TextOnly
        Me.pnlSuggest.Controls.Add(Me.fPanelSug)
        Me.pnlSuggest.ExpandedHeight = 0
        Me.pnlSuggest.IsExpanded = True
        Me.pnlSuggest.Location = New System.Drawing.Point(3, 255)
        Me.pnlSuggest.Name = "pnlSuggest"
        Me.pnlSuggest.Size = New System.Drawing.Size(323, 220)
        Me.pnlSuggest.TabIndex = 1
        Me.pnlSuggest.Text = "Indicator Suggestions"
        Me.pnlSuggest.UseAnimation = False
        '
        'fPanelSug
        '
        Me.fPanelSug.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fPanelSug.AutoScroll = True
        Me.fPanelSug.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fPanelSug.Location = New System.Drawing.Point(3, 48)
        Me.fPanelSug.Name = "fPanelSug"
        Me.fPanelSug.Size = New System.Drawing.Size(315, 168)
        Me.fPanelSug.TabIndex = 2
        Me.fPanelSug.WrapContents = False
        '
        'pnlPatterns
        '
        Me.pnlPatterns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPatterns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPatterns.ButtonSize = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonSize.Small
        Me.pnlPatterns.ButtonStyle = MakarovDev.ExpandCollapsePanel.ExpandCollapseButton.ExpandButtonStyle.TextOnly
        Me.pnlPatterns.Controls.Add(Me.fpanelPat)
        Me.pnlPatterns.ExpandedHeight = 0
        Me.pnlPatterns.IsExpanded = True
        Me.pnlPatterns.Location = New System.Drawing.Point(3, 5)
        Me.pnlPatterns.Name = "pnlPatterns"
        Me.pnlPatterns.Size = New System.Drawing.Size(323, 245)
        Me.pnlPatterns.TabIndex = 0
        Me.pnlPatterns.Text = "Patterns Detected"
        Me.pnlPatterns.UseAnimation = False
        '
        'fpanelPat
        '
        Me.fpanelPat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpanelPat.AutoScroll = True
        Me.fpanelPat.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpanelPat.Location = New System.Drawing.Point(3, 49)
        Me.fpanelPat.Name = "fpanelPat"
        Me.fpanelPat.Size = New System.Drawing.Size(315, 190)
        Me.fpanelPat.TabIndex = 1
        Me.fpanelPat.WrapContents = False
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(1252, 0)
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
        Me.MetroSetControlBox1.TabIndex = 2
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'MetroSetPanel1
        '
        Me.MetroSetPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetPanel1.BackgroundColor = System.Drawing.Color.White
        Me.MetroSetPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.MetroSetPanel1.BorderThickness = 1
        Me.MetroSetPanel1.Controls.Add(Me.SplitContainer1)
        Me.MetroSetPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.MetroSetPanel1.IsDerivedStyle = True
        Me.MetroSetPanel1.Location = New System.Drawing.Point(15, 92)
        Me.MetroSetPanel1.Name = "MetroSetPanel1"
        Me.MetroSetPanel1.Size = New System.Drawing.Size(1322, 485)
        Me.MetroSetPanel1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetPanel1.StyleManager = Nothing
        Me.MetroSetPanel1.TabIndex = 3
        Me.MetroSetPanel1.ThemeAuthor = "Narwin"
        Me.MetroSetPanel1.ThemeName = "MetroLite"
        '
        'btnHistorical
        '
        Me.btnHistorical.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistorical.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnHistorical.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnHistorical.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnHistorical.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnHistorical.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnHistorical.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnHistorical.HoverTextColor = System.Drawing.Color.White
        Me.btnHistorical.IsDerivedStyle = True
        Me.btnHistorical.Location = New System.Drawing.Point(1011, 56)
        Me.btnHistorical.Name = "btnHistorical"
        Me.btnHistorical.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnHistorical.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnHistorical.NormalTextColor = System.Drawing.Color.White
        Me.btnHistorical.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnHistorical.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnHistorical.PressTextColor = System.Drawing.Color.White
        Me.btnHistorical.Size = New System.Drawing.Size(103, 30)
        Me.btnHistorical.Style = MetroSet_UI.Enums.Style.Light
        Me.btnHistorical.StyleManager = Nothing
        Me.btnHistorical.TabIndex = 92
        Me.btnHistorical.Text = "View Historical"
        Me.btnHistorical.ThemeAuthor = "Narwin"
        Me.btnHistorical.ThemeName = "MetroLite"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = Global.MarketInvestorPro.My.Resources.Resources.Graph_icon
        Me.PictureBox1.Location = New System.Drawing.Point(1305, 39)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 90
        Me.PictureBox1.TabStop = False
        '
        'frmTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1352, 592)
        Me.Controls.Add(Me.btnHistorical)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MetroSetPanel1)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTest"
        Me.Padding = New System.Windows.Forms.Padding(12, 69, 12, 12)
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Technical Indicators"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlSuggest.ResumeLayout(False)
        Me.pnlSuggest.PerformLayout()
        Me.pnlPatterns.ResumeLayout(False)
        Me.pnlPatterns.PerformLayout()
        Me.MetroSetPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLayout As FlowLayoutPanel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents pnlSuggest As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Friend WithEvents pnlPatterns As MakarovDev.ExpandCollapsePanel.ExpandCollapsePanel
    Friend WithEvents fPanelSug As FlowLayoutPanel
    Friend WithEvents fpanelPat As FlowLayoutPanel
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents MetroSetPanel1 As MetroSet_UI.Controls.MetroSetPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnHistorical As MetroSet_UI.Controls.MetroSetButton
End Class
