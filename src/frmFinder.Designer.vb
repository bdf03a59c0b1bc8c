<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFinder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFinder))
        Me.pnlCrit = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtATR = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSDays = New System.Windows.Forms.TextBox()
        Me.cbSIgnore = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSBelow = New System.Windows.Forms.TextBox()
        Me.txtSAbove = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbEIgnore = New System.Windows.Forms.CheckBox()
        Me.rbEBear = New System.Windows.Forms.RadioButton()
        Me.rbEBull = New System.Windows.Forms.RadioButton()
        Me.txtVol = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCloseMax = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCloseMin = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlRes = New System.Windows.Forms.GroupBox()
        Me.dgStocks = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblAdding = New System.Windows.Forms.Label()
        Me.btnAbort = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnFind = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnIgnore = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnRecall = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnSave = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnView = New MetroSet_UI.Controls.MetroSetButton()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.pnlCrit.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlRes.SuspendLayout()
        CType(Me.dgStocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCrit
        '
        Me.pnlCrit.Controls.Add(Me.GroupBox5)
        Me.pnlCrit.Controls.Add(Me.GroupBox3)
        Me.pnlCrit.Controls.Add(Me.GroupBox2)
        Me.pnlCrit.Controls.Add(Me.txtVol)
        Me.pnlCrit.Controls.Add(Me.Label5)
        Me.pnlCrit.Controls.Add(Me.txtCloseMax)
        Me.pnlCrit.Controls.Add(Me.Label4)
        Me.pnlCrit.Controls.Add(Me.txtCloseMin)
        Me.pnlCrit.Controls.Add(Me.Label3)
        Me.pnlCrit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.pnlCrit.Location = New System.Drawing.Point(15, 98)
        Me.pnlCrit.Name = "pnlCrit"
        Me.pnlCrit.Size = New System.Drawing.Size(317, 453)
        Me.pnlCrit.TabIndex = 10
        Me.pnlCrit.TabStop = False
        Me.pnlCrit.Text = "Search Criteria"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtATR)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 383)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(299, 60)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ATR"
        '
        'txtATR
        '
        Me.txtATR.Location = New System.Drawing.Point(224, 21)
        Me.txtATR.Name = "txtATR"
        Me.txtATR.Size = New System.Drawing.Size(67, 23)
        Me.txtATR.TabIndex = 19
        Me.txtATR.Text = "3"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 17)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Min ATR:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtSDays)
        Me.GroupBox3.Controls.Add(Me.cbSIgnore)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtSBelow)
        Me.GroupBox3.Controls.Add(Me.txtSAbove)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 110)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(299, 141)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Stochastics"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 17)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Lookback:"
        '
        'txtSDays
        '
        Me.txtSDays.Location = New System.Drawing.Point(224, 24)
        Me.txtSDays.Name = "txtSDays"
        Me.txtSDays.Size = New System.Drawing.Size(69, 23)
        Me.txtSDays.TabIndex = 21
        Me.txtSDays.Text = "2"
        '
        'cbSIgnore
        '
        Me.cbSIgnore.AutoSize = True
        Me.cbSIgnore.Location = New System.Drawing.Point(7, 104)
        Me.cbSIgnore.Name = "cbSIgnore"
        Me.cbSIgnore.Size = New System.Drawing.Size(67, 21)
        Me.cbSIgnore.TabIndex = 20
        Me.cbSIgnore.Text = "Ignore"
        Me.cbSIgnore.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Below Value:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Above Value:"
        '
        'txtSBelow
        '
        Me.txtSBelow.Location = New System.Drawing.Point(224, 76)
        Me.txtSBelow.Name = "txtSBelow"
        Me.txtSBelow.Size = New System.Drawing.Size(69, 23)
        Me.txtSBelow.TabIndex = 3
        Me.txtSBelow.Text = "34"
        '
        'txtSAbove
        '
        Me.txtSAbove.Location = New System.Drawing.Point(224, 50)
        Me.txtSAbove.Name = "txtSAbove"
        Me.txtSAbove.Size = New System.Drawing.Size(69, 23)
        Me.txtSAbove.TabIndex = 2
        Me.txtSAbove.Text = "20"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbEIgnore)
        Me.GroupBox2.Controls.Add(Me.rbEBear)
        Me.GroupBox2.Controls.Add(Me.rbEBull)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 264)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(299, 113)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EMAs - SMAs"
        '
        'cbEIgnore
        '
        Me.cbEIgnore.AutoSize = True
        Me.cbEIgnore.Location = New System.Drawing.Point(7, 74)
        Me.cbEIgnore.Name = "cbEIgnore"
        Me.cbEIgnore.Size = New System.Drawing.Size(67, 21)
        Me.cbEIgnore.TabIndex = 21
        Me.cbEIgnore.Text = "Ignore"
        Me.cbEIgnore.UseVisualStyleBackColor = True
        '
        'rbEBear
        '
        Me.rbEBear.AutoSize = True
        Me.rbEBear.Location = New System.Drawing.Point(7, 50)
        Me.rbEBear.Name = "rbEBear"
        Me.rbEBear.Size = New System.Drawing.Size(221, 21)
        Me.rbEBear.TabIndex = 1
        Me.rbEBear.Text = "Stacked Bearish EMAs + SMAs"
        Me.rbEBear.UseVisualStyleBackColor = True
        '
        'rbEBull
        '
        Me.rbEBull.AutoSize = True
        Me.rbEBull.Checked = True
        Me.rbEBull.Location = New System.Drawing.Point(7, 27)
        Me.rbEBull.Name = "rbEBull"
        Me.rbEBull.Size = New System.Drawing.Size(214, 21)
        Me.rbEBull.TabIndex = 0
        Me.rbEBull.TabStop = True
        Me.rbEBull.Text = "Stacked Bullish EMAs + SMAs"
        Me.rbEBull.UseVisualStyleBackColor = True
        '
        'txtVol
        '
        Me.txtVol.Location = New System.Drawing.Point(233, 77)
        Me.txtVol.Name = "txtVol"
        Me.txtVol.Size = New System.Drawing.Size(69, 23)
        Me.txtVol.TabIndex = 15
        Me.txtVol.Text = "500000"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(159, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Volume (Greater Than):"
        '
        'txtCloseMax
        '
        Me.txtCloseMax.Location = New System.Drawing.Point(233, 51)
        Me.txtCloseMax.Name = "txtCloseMax"
        Me.txtCloseMax.Size = New System.Drawing.Size(69, 23)
        Me.txtCloseMax.TabIndex = 13
        Me.txtCloseMax.Text = "600"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 17)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Last Close Max:"
        '
        'txtCloseMin
        '
        Me.txtCloseMin.Location = New System.Drawing.Point(233, 25)
        Me.txtCloseMin.Name = "txtCloseMin"
        Me.txtCloseMin.Size = New System.Drawing.Size(69, 23)
        Me.txtCloseMin.TabIndex = 11
        Me.txtCloseMin.Text = "40"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Last Close Min:"
        '
        'pnlRes
        '
        Me.pnlRes.Controls.Add(Me.dgStocks)
        Me.pnlRes.Controls.Add(Me.lblStat)
        Me.pnlRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.pnlRes.Location = New System.Drawing.Point(338, 98)
        Me.pnlRes.Name = "pnlRes"
        Me.pnlRes.Size = New System.Drawing.Size(444, 453)
        Me.pnlRes.TabIndex = 11
        Me.pnlRes.TabStop = False
        Me.pnlRes.Text = "Results"
        '
        'dgStocks
        '
        Me.dgStocks.AllowUserToAddRows = False
        Me.dgStocks.AllowUserToDeleteRows = False
        Me.dgStocks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgStocks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgStocks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStocks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.dgStocks.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgStocks.Location = New System.Drawing.Point(6, 26)
        Me.dgStocks.MultiSelect = False
        Me.dgStocks.Name = "dgStocks"
        Me.dgStocks.ReadOnly = True
        Me.dgStocks.RowHeadersVisible = False
        Me.dgStocks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgStocks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgStocks.ShowEditingIcon = False
        Me.dgStocks.Size = New System.Drawing.Size(432, 421)
        Me.dgStocks.TabIndex = 14
        '
        'Column1
        '
        Me.Column1.HeaderText = "Symbol"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Last Close"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Industry"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.0!)
        Me.lblStat.Location = New System.Drawing.Point(14, -9)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(0, 7)
        Me.lblStat.TabIndex = 9
        '
        'Timer1
        '
        Me.Timer1.Interval = 250
        '
        'lblAdding
        '
        Me.lblAdding.AutoSize = True
        Me.lblAdding.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblAdding.Location = New System.Drawing.Point(15, 589)
        Me.lblAdding.Name = "lblAdding"
        Me.lblAdding.Size = New System.Drawing.Size(20, 17)
        Me.lblAdding.TabIndex = 12
        Me.lblAdding.Text = "..."
        '
        'btnAbort
        '
        Me.btnAbort.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnAbort.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnAbort.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnAbort.Enabled = False
        Me.btnAbort.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnAbort.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAbort.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAbort.HoverTextColor = System.Drawing.Color.White
        Me.btnAbort.IsDerivedStyle = True
        Me.btnAbort.Location = New System.Drawing.Point(15, 557)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnAbort.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnAbort.NormalTextColor = System.Drawing.Color.White
        Me.btnAbort.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnAbort.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnAbort.PressTextColor = System.Drawing.Color.White
        Me.btnAbort.Size = New System.Drawing.Size(75, 30)
        Me.btnAbort.Style = MetroSet_UI.Enums.Style.Light
        Me.btnAbort.StyleManager = Nothing
        Me.btnAbort.TabIndex = 90
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.ThemeAuthor = "Narwin"
        Me.btnAbort.ThemeName = "MetroLite"
        '
        'btnFind
        '
        Me.btnFind.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnFind.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnFind.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnFind.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFind.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnFind.HoverTextColor = System.Drawing.Color.White
        Me.btnFind.IsDerivedStyle = True
        Me.btnFind.Location = New System.Drawing.Point(257, 557)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnFind.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnFind.NormalTextColor = System.Drawing.Color.White
        Me.btnFind.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnFind.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnFind.PressTextColor = System.Drawing.Color.White
        Me.btnFind.Size = New System.Drawing.Size(75, 30)
        Me.btnFind.Style = MetroSet_UI.Enums.Style.Light
        Me.btnFind.StyleManager = Nothing
        Me.btnFind.TabIndex = 91
        Me.btnFind.Text = "Find"
        Me.btnFind.ThemeAuthor = "Narwin"
        Me.btnFind.ThemeName = "MetroLite"
        '
        'btnIgnore
        '
        Me.btnIgnore.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIgnore.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIgnore.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnIgnore.Enabled = False
        Me.btnIgnore.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnIgnore.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIgnore.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIgnore.HoverTextColor = System.Drawing.Color.White
        Me.btnIgnore.IsDerivedStyle = True
        Me.btnIgnore.Location = New System.Drawing.Point(563, 557)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIgnore.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnIgnore.NormalTextColor = System.Drawing.Color.White
        Me.btnIgnore.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnIgnore.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnIgnore.PressTextColor = System.Drawing.Color.White
        Me.btnIgnore.Size = New System.Drawing.Size(75, 30)
        Me.btnIgnore.Style = MetroSet_UI.Enums.Style.Light
        Me.btnIgnore.StyleManager = Nothing
        Me.btnIgnore.TabIndex = 92
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.ThemeAuthor = "Narwin"
        Me.btnIgnore.ThemeName = "MetroLite"
        '
        'btnRecall
        '
        Me.btnRecall.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRecall.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRecall.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnRecall.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnRecall.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRecall.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRecall.HoverTextColor = System.Drawing.Color.White
        Me.btnRecall.IsDerivedStyle = True
        Me.btnRecall.Location = New System.Drawing.Point(338, 557)
        Me.btnRecall.Name = "btnRecall"
        Me.btnRecall.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRecall.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRecall.NormalTextColor = System.Drawing.Color.White
        Me.btnRecall.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnRecall.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnRecall.PressTextColor = System.Drawing.Color.White
        Me.btnRecall.Size = New System.Drawing.Size(75, 30)
        Me.btnRecall.Style = MetroSet_UI.Enums.Style.Light
        Me.btnRecall.StyleManager = Nothing
        Me.btnRecall.TabIndex = 93
        Me.btnRecall.Text = "Recall"
        Me.btnRecall.ThemeAuthor = "Narwin"
        Me.btnRecall.ThemeName = "MetroLite"
        '
        'btnSave
        '
        Me.btnSave.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSave.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSave.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnSave.Enabled = False
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSave.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSave.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSave.HoverTextColor = System.Drawing.Color.White
        Me.btnSave.IsDerivedStyle = True
        Me.btnSave.Location = New System.Drawing.Point(419, 557)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSave.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSave.NormalTextColor = System.Drawing.Color.White
        Me.btnSave.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSave.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSave.PressTextColor = System.Drawing.Color.White
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.Style = MetroSet_UI.Enums.Style.Light
        Me.btnSave.StyleManager = Nothing
        Me.btnSave.TabIndex = 94
        Me.btnSave.Text = "Save"
        Me.btnSave.ThemeAuthor = "Narwin"
        Me.btnSave.ThemeName = "MetroLite"
        '
        'btnView
        '
        Me.btnView.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnView.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnView.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnView.Enabled = False
        Me.btnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnView.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnView.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnView.HoverTextColor = System.Drawing.Color.White
        Me.btnView.IsDerivedStyle = True
        Me.btnView.Location = New System.Drawing.Point(707, 557)
        Me.btnView.Name = "btnView"
        Me.btnView.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnView.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnView.NormalTextColor = System.Drawing.Color.White
        Me.btnView.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnView.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnView.PressTextColor = System.Drawing.Color.White
        Me.btnView.Size = New System.Drawing.Size(75, 30)
        Me.btnView.Style = MetroSet_UI.Enums.Style.Light
        Me.btnView.StyleManager = Nothing
        Me.btnView.TabIndex = 95
        Me.btnView.Text = "View"
        Me.btnView.ThemeAuthor = "Narwin"
        Me.btnView.ThemeName = "MetroLite"
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(695, 0)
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
        Me.MetroSetControlBox1.TabIndex = 96
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Start_Menu_Search_icon32
        Me.PictureBox1.Location = New System.Drawing.Point(748, 43)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 89
        Me.PictureBox1.TabStop = False
        '
        'BackgroundWorker1
        '
        '
        'frmFinder
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(794, 616)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRecall)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.btnIgnore)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblAdding)
        Me.Controls.Add(Me.pnlRes)
        Me.Controls.Add(Me.pnlCrit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFinder"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Finder"
        Me.pnlCrit.ResumeLayout(False)
        Me.pnlCrit.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlRes.ResumeLayout(False)
        Me.pnlRes.PerformLayout()
        CType(Me.dgStocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCrit As System.Windows.Forms.GroupBox
    Friend WithEvents txtCloseMax As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCloseMin As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVol As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbEBear As System.Windows.Forms.RadioButton
    Friend WithEvents rbEBull As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSBelow As System.Windows.Forms.TextBox
    Friend WithEvents txtSAbove As System.Windows.Forms.TextBox
    Friend WithEvents pnlRes As System.Windows.Forms.GroupBox
    Friend WithEvents cbSIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbEIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSDays As System.Windows.Forms.TextBox
    Friend WithEvents lblStat As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents txtATR As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents dgStocks As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnFind As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnAbort As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents lblAdding As Label
    Friend WithEvents btnIgnore As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnRecall As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnSave As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnView As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
