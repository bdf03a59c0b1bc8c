<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTPAL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTPAL))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTP = New System.Windows.Forms.TextBox()
        Me.txtSL = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtQTY = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnTPSL = New System.Windows.Forms.Button()
        Me.btnCost = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMarketVal = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLoss = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtProfit = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.picSLWarn = New System.Windows.Forms.PictureBox()
        Me.picTPWarn = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.btnOK = New MetroSet_UI.Controls.MetroSetButton()
        CType(Me.picSLWarn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTPWarn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(10, 163)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Target Price:"
        '
        'txtTP
        '
        Me.txtTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTP.Location = New System.Drawing.Point(180, 160)
        Me.txtTP.Name = "txtTP"
        Me.txtTP.Size = New System.Drawing.Size(100, 23)
        Me.txtTP.TabIndex = 1
        '
        'txtSL
        '
        Me.txtSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSL.Location = New System.Drawing.Point(180, 186)
        Me.txtSL.Name = "txtSL"
        Me.txtSL.Size = New System.Drawing.Size(100, 23)
        Me.txtSL.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(10, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Stop Loss:"
        '
        'txtCP
        '
        Me.txtCP.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtCP.Location = New System.Drawing.Point(180, 108)
        Me.txtCP.Name = "txtCP"
        Me.txtCP.ReadOnly = True
        Me.txtCP.Size = New System.Drawing.Size(100, 23)
        Me.txtCP.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(10, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Market Price:"
        '
        'txtQTY
        '
        Me.txtQTY.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtQTY.Location = New System.Drawing.Point(180, 134)
        Me.txtQTY.Name = "txtQTY"
        Me.txtQTY.ReadOnly = True
        Me.txtQTY.Size = New System.Drawing.Size(100, 23)
        Me.txtQTY.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(10, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Quantity:"
        '
        'btnTPSL
        '
        Me.btnTPSL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTPSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTPSL.Location = New System.Drawing.Point(156, 160)
        Me.btnTPSL.Name = "btnTPSL"
        Me.btnTPSL.Size = New System.Drawing.Size(20, 49)
        Me.btnTPSL.TabIndex = 33
        Me.btnTPSL.Text = "T" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "S"
        Me.btnTPSL.UseVisualStyleBackColor = True
        '
        'btnCost
        '
        Me.btnCost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCost.Location = New System.Drawing.Point(156, 108)
        Me.btnCost.Name = "btnCost"
        Me.btnCost.Size = New System.Drawing.Size(20, 23)
        Me.btnCost.TabIndex = 32
        Me.btnCost.Text = "C"
        Me.btnCost.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "TPSL Data"
        '
        'txtMarketVal
        '
        Me.txtMarketVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtMarketVal.Location = New System.Drawing.Point(180, 212)
        Me.txtMarketVal.Name = "txtMarketVal"
        Me.txtMarketVal.ReadOnly = True
        Me.txtMarketVal.Size = New System.Drawing.Size(100, 23)
        Me.txtMarketVal.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(10, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 17)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "Market Value:"
        '
        'txtLoss
        '
        Me.txtLoss.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtLoss.ForeColor = System.Drawing.Color.DarkRed
        Me.txtLoss.Location = New System.Drawing.Point(180, 264)
        Me.txtLoss.Name = "txtLoss"
        Me.txtLoss.ReadOnly = True
        Me.txtLoss.Size = New System.Drawing.Size(100, 23)
        Me.txtLoss.TabIndex = 41
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(10, 267)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Potential Loss:"
        '
        'txtProfit
        '
        Me.txtProfit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtProfit.ForeColor = System.Drawing.Color.DarkGreen
        Me.txtProfit.Location = New System.Drawing.Point(180, 238)
        Me.txtProfit.Name = "txtProfit"
        Me.txtProfit.ReadOnly = True
        Me.txtProfit.Size = New System.Drawing.Size(100, 23)
        Me.txtProfit.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(10, 241)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 17)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Potential Profit:"
        '
        'picSLWarn
        '
        Me.picSLWarn.Image = My.Resources.Resources.Warning_icon
        Me.picSLWarn.Location = New System.Drawing.Point(137, 190)
        Me.picSLWarn.Name = "picSLWarn"
        Me.picSLWarn.Size = New System.Drawing.Size(16, 16)
        Me.picSLWarn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSLWarn.TabIndex = 35
        Me.picSLWarn.TabStop = False
        Me.picSLWarn.Visible = False
        '
        'picTPWarn
        '
        Me.picTPWarn.Image = My.Resources.Resources.Warning_icon
        Me.picTPWarn.Location = New System.Drawing.Point(137, 163)
        Me.picTPWarn.Name = "picTPWarn"
        Me.picTPWarn.Size = New System.Drawing.Size(16, 16)
        Me.picTPWarn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picTPWarn.TabIndex = 34
        Me.picTPWarn.TabStop = False
        Me.picTPWarn.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.pl
        Me.PictureBox1.Location = New System.Drawing.Point(250, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 89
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
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(194, 2)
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
        Me.btnOK.Location = New System.Drawing.Point(180, 313)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnOK.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnOK.NormalTextColor = System.Drawing.Color.White
        Me.btnOK.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnOK.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnOK.PressTextColor = System.Drawing.Color.White
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.Style = MetroSet_UI.Enums.Style.Light
        Me.btnOK.StyleManager = Nothing
        Me.btnOK.TabIndex = 91
        Me.btnOK.Text = "Update"
        Me.btnOK.ThemeAuthor = "Narwin"
        Me.btnOK.ThemeName = "MetroLite"
        '
        'frmTPAL
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(297, 363)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtLoss)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtProfit)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMarketVal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.picSLWarn)
        Me.Controls.Add(Me.picTPWarn)
        Me.Controls.Add(Me.btnTPSL)
        Me.Controls.Add(Me.btnCost)
        Me.Controls.Add(Me.txtQTY)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCP)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTP)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTPAL"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TP / SL"
        CType(Me.picSLWarn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTPWarn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtTP As TextBox
    Friend WithEvents txtSL As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCP As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtQTY As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents picSLWarn As PictureBox
    Friend WithEvents picTPWarn As PictureBox
    Friend WithEvents btnTPSL As Button
    Friend WithEvents btnCost As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtMarketVal As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtLoss As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtProfit As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents btnOK As MetroSet_UI.Controls.MetroSetButton
End Class
