<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicense))
        Me.cbRemember = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPassw = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnLogin = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnRegister = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnTrial = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnPassVis = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.MetroSetLink1 = New MetroSet_UI.Controls.MetroSetLink()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnPassVis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbRemember
        '
        Me.cbRemember.AutoSize = True
        Me.cbRemember.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.cbRemember.Location = New System.Drawing.Point(106, 91)
        Me.cbRemember.Name = "cbRemember"
        Me.cbRemember.Size = New System.Drawing.Size(119, 21)
        Me.cbRemember.TabIndex = 35
        Me.cbRemember.Text = "Remember me"
        Me.cbRemember.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 17)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Email:"
        '
        'txtUser
        '
        Me.txtUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtUser.Location = New System.Drawing.Point(106, 32)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(367, 23)
        Me.txtUser.TabIndex = 29
        Me.txtUser.Text = "user@zalmetix.example"
        '
        'txtPassw
        '
        Me.txtPassw.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtPassw.Location = New System.Drawing.Point(106, 58)
        Me.txtPassw.Name = "txtPassw"
        Me.txtPassw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPassw.Size = New System.Drawing.Size(367, 23)
        Me.txtPassw.TabIndex = 31
        Me.txtPassw.Text = "YOUR_PASSWORD"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(6, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 17)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Password:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnLogin)
        Me.GroupBox1.Controls.Add(Me.btnRegister)
        Me.GroupBox1.Controls.Add(Me.btnTrial)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtPassw)
        Me.GroupBox1.Controls.Add(Me.txtUser)
        Me.GroupBox1.Controls.Add(Me.cbRemember)
        Me.GroupBox1.Controls.Add(Me.btnPassVis)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 187)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(511, 183)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Account Access"
        '
        'btnLogin
        '
        Me.btnLogin.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnLogin.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnLogin.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnLogin.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnLogin.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnLogin.HoverTextColor = System.Drawing.Color.White
        Me.btnLogin.IsDerivedStyle = True
        Me.btnLogin.Location = New System.Drawing.Point(390, 138)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnLogin.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnLogin.NormalTextColor = System.Drawing.Color.White
        Me.btnLogin.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnLogin.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnLogin.PressTextColor = System.Drawing.Color.White
        Me.btnLogin.Size = New System.Drawing.Size(114, 34)
        Me.btnLogin.Style = MetroSet_UI.Enums.Style.Light
        Me.btnLogin.StyleManager = Nothing
        Me.btnLogin.TabIndex = 39
        Me.btnLogin.Text = "Login"
        Me.btnLogin.ThemeAuthor = "Narwin"
        Me.btnLogin.ThemeName = "MetroLite"
        '
        'btnRegister
        '
        Me.btnRegister.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRegister.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRegister.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnRegister.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnRegister.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRegister.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRegister.HoverTextColor = System.Drawing.Color.White
        Me.btnRegister.IsDerivedStyle = True
        Me.btnRegister.Location = New System.Drawing.Point(10, 138)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRegister.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnRegister.NormalTextColor = System.Drawing.Color.White
        Me.btnRegister.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnRegister.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnRegister.PressTextColor = System.Drawing.Color.White
        Me.btnRegister.Size = New System.Drawing.Size(114, 34)
        Me.btnRegister.Style = MetroSet_UI.Enums.Style.Light
        Me.btnRegister.StyleManager = Nothing
        Me.btnRegister.TabIndex = 38
        Me.btnRegister.Text = "Register"
        Me.btnRegister.ThemeAuthor = "Narwin"
        Me.btnRegister.ThemeName = "MetroLite"
        '
        'btnTrial
        '
        Me.btnTrial.DisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTrial.DisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTrial.DisabledForeColor = System.Drawing.Color.Gray
        Me.btnTrial.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.btnTrial.HoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnTrial.HoverColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnTrial.HoverTextColor = System.Drawing.Color.White
        Me.btnTrial.IsDerivedStyle = True
        Me.btnTrial.Location = New System.Drawing.Point(200, 138)
        Me.btnTrial.Name = "btnTrial"
        Me.btnTrial.NormalBorderColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTrial.NormalColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTrial.NormalTextColor = System.Drawing.Color.White
        Me.btnTrial.PressBorderColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnTrial.PressColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(195, Byte), Integer))
        Me.btnTrial.PressTextColor = System.Drawing.Color.White
        Me.btnTrial.Size = New System.Drawing.Size(114, 34)
        Me.btnTrial.Style = MetroSet_UI.Enums.Style.Light
        Me.btnTrial.StyleManager = Nothing
        Me.btnTrial.TabIndex = 37
        Me.btnTrial.Text = "Trial"
        Me.btnTrial.ThemeAuthor = "Narwin"
        Me.btnTrial.ThemeName = "MetroLite"
        '
        'btnPassVis
        '
        Me.btnPassVis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPassVis.Image = My.Resources.Resources.show
        Me.btnPassVis.Location = New System.Drawing.Point(476, 58)
        Me.btnPassVis.Name = "btnPassVis"
        Me.btnPassVis.Size = New System.Drawing.Size(26, 23)
        Me.btnPassVis.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnPassVis.TabIndex = 32
        Me.btnPassVis.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.elecrop
        Me.PictureBox1.Location = New System.Drawing.Point(215, 73)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(114, 105)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 40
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
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(441, 0)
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
        Me.MetroSetControlBox1.TabIndex = 41
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'MetroSetLink1
        '
        Me.MetroSetLink1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MetroSetLink1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MetroSetLink1.IsDerivedStyle = True
        Me.MetroSetLink1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.MetroSetLink1.Location = New System.Drawing.Point(15, 373)
        Me.MetroSetLink1.Name = "MetroSetLink1"
        Me.MetroSetLink1.Size = New System.Drawing.Size(511, 23)
        Me.MetroSetLink1.Style = MetroSet_UI.Enums.Style.Dark
        Me.MetroSetLink1.StyleManager = Nothing
        Me.MetroSetLink1.TabIndex = 42
        Me.MetroSetLink1.TabStop = True
        Me.MetroSetLink1.Text = "https://zalmetix.example/mipro"
        Me.MetroSetLink1.ThemeAuthor = "Narwin"
        Me.MetroSetLink1.ThemeName = "MetroLite"
        Me.MetroSetLink1.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(205, Byte), Integer))
        '
        'frmLicense
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(541, 398)
        Me.Controls.Add(Me.MetroSetLink1)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLicense"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MiPro License"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnPassVis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbRemember As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnPassVis As PictureBox
    Friend WithEvents txtUser As TextBox
    Friend WithEvents txtPassw As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents btnLogin As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnRegister As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnTrial As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents MetroSetLink1 As MetroSet_UI.Controls.MetroSetLink
End Class
