<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlCandles
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.txtAvg = New System.Windows.Forms.TextBox()
        Me.txtVol = New System.Windows.Forms.TextBox()
        Me.txtLow = New System.Windows.Forms.TextBox()
        Me.txtHigh = New System.Windows.Forms.TextBox()
        Me.txtOpen = New System.Windows.Forms.TextBox()
        Me.txtClose = New System.Windows.Forms.TextBox()
        Me.pnlIndicators = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MetroSetLabel1 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetLabel2 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetLabel3 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetLabel4 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.label9999 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.lblVol = New MetroSet_UI.Controls.MetroSetLabel()
        Me.btnIndicators = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnSaveIndicators = New MetroSet_UI.Controls.MetroSetButton()
        Me.lblData = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetPanel1 = New MetroSet_UI.Controls.MetroSetPanel()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIndicators.SuspendLayout()
        Me.MetroSetPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chart1
        '
        Me.Chart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 29)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(944, 344)
        Me.Chart1.TabIndex = 4
        Me.Chart1.Text = "Chart1"
        '
        'txtAvg
        '
        Me.txtAvg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAvg.Location = New System.Drawing.Point(855, 3)
        Me.txtAvg.Name = "txtAvg"
        Me.txtAvg.ReadOnly = True
        Me.txtAvg.Size = New System.Drawing.Size(80, 20)
        Me.txtAvg.TabIndex = 92
        '
        'txtVol
        '
        Me.txtVol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVol.Location = New System.Drawing.Point(683, 3)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.ReadOnly = True
        Me.txtVol.Size = New System.Drawing.Size(100, 20)
        Me.txtVol.TabIndex = 90
        '
        'txtLow
        '
        Me.txtLow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLow.Location = New System.Drawing.Point(517, 3)
        Me.txtLow.Name = "txtLow"
        Me.txtLow.ReadOnly = True
        Me.txtLow.Size = New System.Drawing.Size(100, 20)
        Me.txtLow.TabIndex = 88
        '
        'txtHigh
        '
        Me.txtHigh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHigh.Location = New System.Drawing.Point(365, 3)
        Me.txtHigh.Name = "txtHigh"
        Me.txtHigh.ReadOnly = True
        Me.txtHigh.Size = New System.Drawing.Size(100, 20)
        Me.txtHigh.TabIndex = 86
        '
        'txtOpen
        '
        Me.txtOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtOpen.Location = New System.Drawing.Point(212, 3)
        Me.txtOpen.Name = "txtOpen"
        Me.txtOpen.ReadOnly = True
        Me.txtOpen.Size = New System.Drawing.Size(100, 20)
        Me.txtOpen.TabIndex = 84
        '
        'txtClose
        '
        Me.txtClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtClose.Location = New System.Drawing.Point(57, 3)
        Me.txtClose.Name = "txtClose"
        Me.txtClose.ReadOnly = True
        Me.txtClose.Size = New System.Drawing.Size(100, 20)
        Me.txtClose.TabIndex = 82
        '
        'pnlIndicators
        '
        Me.pnlIndicators.AutoScroll = True
        Me.pnlIndicators.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlIndicators.Controls.Add(Me.btnIndicators)
        Me.pnlIndicators.Controls.Add(Me.btnSaveIndicators)
        Me.pnlIndicators.Controls.Add(Me.Button1)
        Me.pnlIndicators.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIndicators.Location = New System.Drawing.Point(0, 0)
        Me.pnlIndicators.Name = "pnlIndicators"
        Me.pnlIndicators.Size = New System.Drawing.Size(863, 33)
        Me.pnlIndicators.TabIndex = 99
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DimGray
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.DimGray
        Me.Button1.Location = New System.Drawing.Point(205, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(3, 23)
        Me.Button1.TabIndex = 98
        Me.Button1.UseVisualStyleBackColor = False
        '
        'MetroSetLabel1
        '
        Me.MetroSetLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel1.IsDerivedStyle = True
        Me.MetroSetLabel1.Location = New System.Drawing.Point(3, 1)
        Me.MetroSetLabel1.Name = "MetroSetLabel1"
        Me.MetroSetLabel1.Size = New System.Drawing.Size(48, 23)
        Me.MetroSetLabel1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel1.StyleManager = Nothing
        Me.MetroSetLabel1.TabIndex = 100
        Me.MetroSetLabel1.Text = "Close:"
        Me.MetroSetLabel1.ThemeAuthor = "Narwin"
        Me.MetroSetLabel1.ThemeName = "MetroLite"
        '
        'MetroSetLabel2
        '
        Me.MetroSetLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel2.IsDerivedStyle = True
        Me.MetroSetLabel2.Location = New System.Drawing.Point(163, 1)
        Me.MetroSetLabel2.Name = "MetroSetLabel2"
        Me.MetroSetLabel2.Size = New System.Drawing.Size(47, 23)
        Me.MetroSetLabel2.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel2.StyleManager = Nothing
        Me.MetroSetLabel2.TabIndex = 101
        Me.MetroSetLabel2.Text = "Open:"
        Me.MetroSetLabel2.ThemeAuthor = "Narwin"
        Me.MetroSetLabel2.ThemeName = "MetroLite"
        '
        'MetroSetLabel3
        '
        Me.MetroSetLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel3.IsDerivedStyle = True
        Me.MetroSetLabel3.Location = New System.Drawing.Point(318, 1)
        Me.MetroSetLabel3.Name = "MetroSetLabel3"
        Me.MetroSetLabel3.Size = New System.Drawing.Size(41, 23)
        Me.MetroSetLabel3.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel3.StyleManager = Nothing
        Me.MetroSetLabel3.TabIndex = 102
        Me.MetroSetLabel3.Text = "High:"
        Me.MetroSetLabel3.ThemeAuthor = "Narwin"
        Me.MetroSetLabel3.ThemeName = "MetroLite"
        '
        'MetroSetLabel4
        '
        Me.MetroSetLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel4.IsDerivedStyle = True
        Me.MetroSetLabel4.Location = New System.Drawing.Point(471, 1)
        Me.MetroSetLabel4.Name = "MetroSetLabel4"
        Me.MetroSetLabel4.Size = New System.Drawing.Size(40, 23)
        Me.MetroSetLabel4.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel4.StyleManager = Nothing
        Me.MetroSetLabel4.TabIndex = 103
        Me.MetroSetLabel4.Text = "Low:"
        Me.MetroSetLabel4.ThemeAuthor = "Narwin"
        Me.MetroSetLabel4.ThemeName = "MetroLite"
        '
        'label9999
        '
        Me.label9999.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.label9999.IsDerivedStyle = True
        Me.label9999.Location = New System.Drawing.Point(623, 1)
        Me.label9999.Name = "label9999"
        Me.label9999.Size = New System.Drawing.Size(59, 23)
        Me.label9999.Style = MetroSet_UI.Enums.Style.Light
        Me.label9999.StyleManager = Nothing
        Me.label9999.TabIndex = 104
        Me.label9999.Text = "Volume:"
        Me.label9999.ThemeAuthor = "Narwin"
        Me.label9999.ThemeName = "MetroLite"
        '
        'lblVol
        '
        Me.lblVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVol.IsDerivedStyle = True
        Me.lblVol.Location = New System.Drawing.Point(789, 1)
        Me.lblVol.Name = "lblVol"
        Me.lblVol.Size = New System.Drawing.Size(66, 23)
        Me.lblVol.Style = MetroSet_UI.Enums.Style.Light
        Me.lblVol.StyleManager = Nothing
        Me.lblVol.TabIndex = 105
        Me.lblVol.Text = "Average:"
        Me.lblVol.ThemeAuthor = "Narwin"
        Me.lblVol.ThemeName = "MetroLite"
        '
        'btnIndicators
        '
        Me.btnIndicators.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIndicators.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIndicators.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnIndicators.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndicators.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndicators.HoverTextColor = System.Drawing.Color.White
        Me.btnIndicators.IsDerivedStyle = True
        Me.btnIndicators.Location = New System.Drawing.Point(3, 3)
        Me.btnIndicators.Name = "btnIndicators"
        Me.btnIndicators.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIndicators.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIndicators.NormalTextColor = System.Drawing.Color.White
        Me.btnIndicators.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnIndicators.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnIndicators.PressTextColor = System.Drawing.Color.White
        Me.btnIndicators.Size = New System.Drawing.Size(95, 26)
        Me.btnIndicators.Style = MetroSet_UI.Enums.Style.Light
        Me.btnIndicators.StyleManager = Nothing
        Me.btnIndicators.TabIndex = 106
        Me.btnIndicators.Text = "Add Indicator"
        Me.btnIndicators.ThemeAuthor = "Narwin"
        Me.btnIndicators.ThemeName = "MetroLite"
        '
        'btnSaveIndicators
        '
        Me.btnSaveIndicators.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSaveIndicators.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSaveIndicators.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnSaveIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSaveIndicators.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSaveIndicators.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSaveIndicators.HoverTextColor = System.Drawing.Color.White
        Me.btnSaveIndicators.IsDerivedStyle = True
        Me.btnSaveIndicators.Location = New System.Drawing.Point(104, 3)
        Me.btnSaveIndicators.Name = "btnSaveIndicators"
        Me.btnSaveIndicators.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSaveIndicators.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSaveIndicators.NormalTextColor = System.Drawing.Color.White
        Me.btnSaveIndicators.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSaveIndicators.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSaveIndicators.PressTextColor = System.Drawing.Color.White
        Me.btnSaveIndicators.Size = New System.Drawing.Size(95, 26)
        Me.btnSaveIndicators.Style = MetroSet_UI.Enums.Style.Light
        Me.btnSaveIndicators.StyleManager = Nothing
        Me.btnSaveIndicators.TabIndex = 107
        Me.btnSaveIndicators.Text = "Save Default"
        Me.btnSaveIndicators.ThemeAuthor = "Narwin"
        Me.btnSaveIndicators.ThemeName = "MetroLite"
        '
        'lblData
        '
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblData.IsDerivedStyle = True
        Me.lblData.Location = New System.Drawing.Point(0, 381)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(72, 23)
        Me.lblData.Style = MetroSet_UI.Enums.Style.Light
        Me.lblData.StyleManager = Nothing
        Me.lblData.TabIndex = 106
        Me.lblData.Text = "Candles"
        Me.lblData.ThemeAuthor = "Narwin"
        Me.lblData.ThemeName = "MetroLite"
        '
        'MetroSetPanel1
        '
        Me.MetroSetPanel1.BackgroundColor = System.Drawing.Color.White
        Me.MetroSetPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.MetroSetPanel1.BorderThickness = 1
        Me.MetroSetPanel1.Controls.Add(Me.pnlIndicators)
        Me.MetroSetPanel1.IsDerivedStyle = True
        Me.MetroSetPanel1.Location = New System.Drawing.Point(77, 377)
        Me.MetroSetPanel1.Name = "MetroSetPanel1"
        Me.MetroSetPanel1.Size = New System.Drawing.Size(863, 33)
        Me.MetroSetPanel1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetPanel1.StyleManager = Nothing
        Me.MetroSetPanel1.TabIndex = 107
        Me.MetroSetPanel1.ThemeAuthor = "Narwin"
        Me.MetroSetPanel1.ThemeName = "MetroLite"
        '
        'ctrlCandles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.MetroSetPanel1)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.lblVol)
        Me.Controls.Add(Me.label9999)
        Me.Controls.Add(Me.MetroSetLabel4)
        Me.Controls.Add(Me.MetroSetLabel3)
        Me.Controls.Add(Me.MetroSetLabel2)
        Me.Controls.Add(Me.MetroSetLabel1)
        Me.Controls.Add(Me.txtAvg)
        Me.Controls.Add(Me.txtVol)
        Me.Controls.Add(Me.txtLow)
        Me.Controls.Add(Me.txtHigh)
        Me.Controls.Add(Me.txtOpen)
        Me.Controls.Add(Me.txtClose)
        Me.Controls.Add(Me.Chart1)
        Me.Name = "ctrlCandles"
        Me.Size = New System.Drawing.Size(944, 412)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIndicators.ResumeLayout(False)
        Me.MetroSetPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents txtAvg As TextBox
    Friend WithEvents txtVol As TextBox
    Friend WithEvents txtLow As TextBox
    Friend WithEvents txtHigh As TextBox
    Friend WithEvents txtOpen As TextBox
    Friend WithEvents txtClose As TextBox
    Friend WithEvents pnlIndicators As FlowLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents MetroSetLabel1 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetLabel2 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetLabel3 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetLabel4 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents label9999 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents lblVol As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents btnIndicators As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnSaveIndicators As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents lblData As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetPanel1 As MetroSet_UI.Controls.MetroSetPanel
End Class
