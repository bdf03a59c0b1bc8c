<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndicator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndicator))
        Me.btnEMAColor = New System.Windows.Forms.Button()
        Me.txtEMAPeriod = New System.Windows.Forms.ComboBox()
        Me.btnSMAColor = New System.Windows.Forms.Button()
        Me.txtSMAPeriod = New System.Windows.Forms.ComboBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.MetroSetTabControl1 = New MetroSet_UI.Controls.MetroSetTabControl()
        Me.MetroSetSetTabPage1 = New MetroSet_UI.Child.MetroSetSetTabPage()
        Me.btnEMA = New MetroSet_UI.Controls.MetroSetButton()
        Me.MetroSetLabel2 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetLabel1 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetSetTabPage2 = New MetroSet_UI.Child.MetroSetSetTabPage()
        Me.btnSMA = New MetroSet_UI.Controls.MetroSetButton()
        Me.MetroSetLabel3 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetLabel4 = New MetroSet_UI.Controls.MetroSetLabel()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.MetroSetTabControl1.SuspendLayout()
        Me.MetroSetSetTabPage1.SuspendLayout()
        Me.MetroSetSetTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEMAColor
        '
        Me.btnEMAColor.Location = New System.Drawing.Point(73, 43)
        Me.btnEMAColor.Name = "btnEMAColor"
        Me.btnEMAColor.Size = New System.Drawing.Size(63, 23)
        Me.btnEMAColor.TabIndex = 2
        Me.btnEMAColor.Text = "Pick"
        Me.btnEMAColor.UseVisualStyleBackColor = True
        '
        'txtEMAPeriod
        '
        Me.txtEMAPeriod.FormattingEnabled = True
        Me.txtEMAPeriod.Items.AddRange(New Object() {"4", "18", "20", "50", "100", "150", "200", "250"})
        Me.txtEMAPeriod.Location = New System.Drawing.Point(73, 13)
        Me.txtEMAPeriod.Name = "txtEMAPeriod"
        Me.txtEMAPeriod.Size = New System.Drawing.Size(63, 24)
        Me.txtEMAPeriod.TabIndex = 1
        Me.txtEMAPeriod.Text = "18"
        '
        'btnSMAColor
        '
        Me.btnSMAColor.Location = New System.Drawing.Point(73, 43)
        Me.btnSMAColor.Name = "btnSMAColor"
        Me.btnSMAColor.Size = New System.Drawing.Size(63, 23)
        Me.btnSMAColor.TabIndex = 7
        Me.btnSMAColor.Text = "Pick"
        Me.btnSMAColor.UseVisualStyleBackColor = True
        '
        'txtSMAPeriod
        '
        Me.txtSMAPeriod.FormattingEnabled = True
        Me.txtSMAPeriod.Items.AddRange(New Object() {"4", "18", "20", "50", "100", "150", "200", "250"})
        Me.txtSMAPeriod.Location = New System.Drawing.Point(73, 13)
        Me.txtSMAPeriod.Name = "txtSMAPeriod"
        Me.txtSMAPeriod.Size = New System.Drawing.Size(63, 24)
        Me.txtSMAPeriod.TabIndex = 6
        Me.txtSMAPeriod.Text = "18"
        '
        'MetroSetTabControl1
        '
        Me.MetroSetTabControl1.AnimateEasingType = MetroSet_UI.Enums.EasingType.CubeOut
        Me.MetroSetTabControl1.AnimateTime = 200
        Me.MetroSetTabControl1.BackgroundColor = System.Drawing.Color.White
        Me.MetroSetTabControl1.Controls.Add(Me.MetroSetSetTabPage1)
        Me.MetroSetTabControl1.Controls.Add(Me.MetroSetSetTabPage2)
        Me.MetroSetTabControl1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroSetTabControl1.IsDerivedStyle = True
        Me.MetroSetTabControl1.ItemSize = New System.Drawing.Size(100, 38)
        Me.MetroSetTabControl1.Location = New System.Drawing.Point(15, 90)
        Me.MetroSetTabControl1.Name = "MetroSetTabControl1"
        Me.MetroSetTabControl1.SelectedIndex = 0
        Me.MetroSetTabControl1.SelectedTextColor = System.Drawing.Color.White
        Me.MetroSetTabControl1.Size = New System.Drawing.Size(339, 181)
        Me.MetroSetTabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.MetroSetTabControl1.Speed = 100
        Me.MetroSetTabControl1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetTabControl1.StyleManager = Nothing
        Me.MetroSetTabControl1.TabIndex = 1
        Me.MetroSetTabControl1.ThemeAuthor = "Narwin"
        Me.MetroSetTabControl1.ThemeName = "MetroLite"
        Me.MetroSetTabControl1.UnselectedTextColor = System.Drawing.Color.Gray
        Me.MetroSetTabControl1.UseAnimation = False
        '
        'MetroSetSetTabPage1
        '
        Me.MetroSetSetTabPage1.BaseColor = System.Drawing.Color.White
        Me.MetroSetSetTabPage1.Controls.Add(Me.btnEMA)
        Me.MetroSetSetTabPage1.Controls.Add(Me.MetroSetLabel2)
        Me.MetroSetSetTabPage1.Controls.Add(Me.btnEMAColor)
        Me.MetroSetSetTabPage1.Controls.Add(Me.MetroSetLabel1)
        Me.MetroSetSetTabPage1.Controls.Add(Me.txtEMAPeriod)
        Me.MetroSetSetTabPage1.Font = Nothing
        Me.MetroSetSetTabPage1.ImageIndex = 0
        Me.MetroSetSetTabPage1.ImageKey = Nothing
        Me.MetroSetSetTabPage1.IsDerivedStyle = True
        Me.MetroSetSetTabPage1.Location = New System.Drawing.Point(4, 42)
        Me.MetroSetSetTabPage1.Name = "MetroSetSetTabPage1"
        Me.MetroSetSetTabPage1.Size = New System.Drawing.Size(331, 135)
        Me.MetroSetSetTabPage1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetSetTabPage1.StyleManager = Nothing
        Me.MetroSetSetTabPage1.TabIndex = 0
        Me.MetroSetSetTabPage1.Text = "EMA"
        Me.MetroSetSetTabPage1.ThemeAuthor = "Narwin"
        Me.MetroSetSetTabPage1.ThemeName = "MetroLite"
        Me.MetroSetSetTabPage1.ToolTipText = Nothing
        '
        'btnEMA
        '
        Me.btnEMA.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnEMA.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnEMA.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnEMA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnEMA.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEMA.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEMA.HoverTextColor = System.Drawing.Color.White
        Me.btnEMA.IsDerivedStyle = True
        Me.btnEMA.Location = New System.Drawing.Point(222, 90)
        Me.btnEMA.Name = "btnEMA"
        Me.btnEMA.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnEMA.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnEMA.NormalTextColor = System.Drawing.Color.White
        Me.btnEMA.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnEMA.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnEMA.PressTextColor = System.Drawing.Color.White
        Me.btnEMA.Size = New System.Drawing.Size(106, 42)
        Me.btnEMA.Style = MetroSet_UI.Enums.Style.Light
        Me.btnEMA.StyleManager = Nothing
        Me.btnEMA.TabIndex = 6
        Me.btnEMA.Text = "Add"
        Me.btnEMA.ThemeAuthor = "Narwin"
        Me.btnEMA.ThemeName = "MetroLite"
        '
        'MetroSetLabel2
        '
        Me.MetroSetLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel2.IsDerivedStyle = True
        Me.MetroSetLabel2.Location = New System.Drawing.Point(0, 43)
        Me.MetroSetLabel2.Name = "MetroSetLabel2"
        Me.MetroSetLabel2.Size = New System.Drawing.Size(67, 23)
        Me.MetroSetLabel2.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel2.StyleManager = Nothing
        Me.MetroSetLabel2.TabIndex = 5
        Me.MetroSetLabel2.Text = "Colour:"
        Me.MetroSetLabel2.ThemeAuthor = "Narwin"
        Me.MetroSetLabel2.ThemeName = "MetroLite"
        '
        'MetroSetLabel1
        '
        Me.MetroSetLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel1.IsDerivedStyle = True
        Me.MetroSetLabel1.Location = New System.Drawing.Point(0, 14)
        Me.MetroSetLabel1.Name = "MetroSetLabel1"
        Me.MetroSetLabel1.Size = New System.Drawing.Size(67, 23)
        Me.MetroSetLabel1.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel1.StyleManager = Nothing
        Me.MetroSetLabel1.TabIndex = 4
        Me.MetroSetLabel1.Text = "Period:"
        Me.MetroSetLabel1.ThemeAuthor = "Narwin"
        Me.MetroSetLabel1.ThemeName = "MetroLite"
        '
        'MetroSetSetTabPage2
        '
        Me.MetroSetSetTabPage2.BaseColor = System.Drawing.Color.White
        Me.MetroSetSetTabPage2.Controls.Add(Me.btnSMA)
        Me.MetroSetSetTabPage2.Controls.Add(Me.MetroSetLabel3)
        Me.MetroSetSetTabPage2.Controls.Add(Me.MetroSetLabel4)
        Me.MetroSetSetTabPage2.Controls.Add(Me.btnSMAColor)
        Me.MetroSetSetTabPage2.Controls.Add(Me.txtSMAPeriod)
        Me.MetroSetSetTabPage2.Font = Nothing
        Me.MetroSetSetTabPage2.ImageIndex = 0
        Me.MetroSetSetTabPage2.ImageKey = Nothing
        Me.MetroSetSetTabPage2.IsDerivedStyle = True
        Me.MetroSetSetTabPage2.Location = New System.Drawing.Point(4, 42)
        Me.MetroSetSetTabPage2.Name = "MetroSetSetTabPage2"
        Me.MetroSetSetTabPage2.Size = New System.Drawing.Size(331, 135)
        Me.MetroSetSetTabPage2.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetSetTabPage2.StyleManager = Nothing
        Me.MetroSetSetTabPage2.TabIndex = 1
        Me.MetroSetSetTabPage2.Text = "SMA"
        Me.MetroSetSetTabPage2.ThemeAuthor = "Narwin"
        Me.MetroSetSetTabPage2.ThemeName = "MetroLite"
        Me.MetroSetSetTabPage2.ToolTipText = Nothing
        '
        'btnSMA
        '
        Me.btnSMA.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSMA.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSMA.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnSMA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnSMA.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSMA.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSMA.HoverTextColor = System.Drawing.Color.White
        Me.btnSMA.IsDerivedStyle = True
        Me.btnSMA.Location = New System.Drawing.Point(222, 90)
        Me.btnSMA.Name = "btnSMA"
        Me.btnSMA.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSMA.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnSMA.NormalTextColor = System.Drawing.Color.White
        Me.btnSMA.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSMA.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnSMA.PressTextColor = System.Drawing.Color.White
        Me.btnSMA.Size = New System.Drawing.Size(106, 42)
        Me.btnSMA.Style = MetroSet_UI.Enums.Style.Light
        Me.btnSMA.StyleManager = Nothing
        Me.btnSMA.TabIndex = 8
        Me.btnSMA.Text = "Add"
        Me.btnSMA.ThemeAuthor = "Narwin"
        Me.btnSMA.ThemeName = "MetroLite"
        '
        'MetroSetLabel3
        '
        Me.MetroSetLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel3.IsDerivedStyle = True
        Me.MetroSetLabel3.Location = New System.Drawing.Point(0, 43)
        Me.MetroSetLabel3.Name = "MetroSetLabel3"
        Me.MetroSetLabel3.Size = New System.Drawing.Size(67, 23)
        Me.MetroSetLabel3.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel3.StyleManager = Nothing
        Me.MetroSetLabel3.TabIndex = 7
        Me.MetroSetLabel3.Text = "Colour:"
        Me.MetroSetLabel3.ThemeAuthor = "Narwin"
        Me.MetroSetLabel3.ThemeName = "MetroLite"
        '
        'MetroSetLabel4
        '
        Me.MetroSetLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLabel4.IsDerivedStyle = True
        Me.MetroSetLabel4.Location = New System.Drawing.Point(0, 14)
        Me.MetroSetLabel4.Name = "MetroSetLabel4"
        Me.MetroSetLabel4.Size = New System.Drawing.Size(67, 23)
        Me.MetroSetLabel4.Style = MetroSet_UI.Enums.Style.Light
        Me.MetroSetLabel4.StyleManager = Nothing
        Me.MetroSetLabel4.TabIndex = 6
        Me.MetroSetLabel4.Text = "Period:"
        Me.MetroSetLabel4.ThemeAuthor = "Narwin"
        Me.MetroSetLabel4.ThemeName = "MetroLite"
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(258, 1)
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
        Me.MetroSetControlBox1.TabIndex = 2
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'frmIndicator
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(361, 277)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.MetroSetTabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIndicator"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Indicator"
        Me.MetroSetTabControl1.ResumeLayout(False)
        Me.MetroSetSetTabPage1.ResumeLayout(False)
        Me.MetroSetSetTabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnEMAColor As Button
    Friend WithEvents txtEMAPeriod As ComboBox
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents btnSMAColor As Button
    Friend WithEvents txtSMAPeriod As ComboBox
    Friend WithEvents MetroSetTabControl1 As MetroSet_UI.Controls.MetroSetTabControl
    Friend WithEvents MetroSetSetTabPage1 As MetroSet_UI.Child.MetroSetSetTabPage
    Friend WithEvents btnEMA As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents MetroSetLabel2 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetLabel1 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetSetTabPage2 As MetroSet_UI.Child.MetroSetSetTabPage
    Friend WithEvents btnSMA As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents MetroSetLabel3 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetLabel4 As MetroSet_UI.Controls.MetroSetLabel
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
End Class
