<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTVTechIndicators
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTVTechIndicators))
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlsymbolinfo = New System.Windows.Forms.Panel()
        Me.pnlCandles = New System.Windows.Forms.Panel()
        Me.pnlAnalysis = New System.Windows.Forms.Panel()
        Me.pnlcompanyprofile = New System.Windows.Forms.Panel()
        Me.pnlfundamentalinfo = New System.Windows.Forms.Panel()
        Me.pnlsp500_3m = New System.Windows.Forms.Panel()
        Me.MetroSetControlBox1 = New MetroSet_UI.Controls.MetroSetControlBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.BackgroundImage = My.Resources.Resources.background1
        Me.FlowLayoutPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlsymbolinfo)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlCandles)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlAnalysis)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlcompanyprofile)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlfundamentalinfo)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlsp500_3m)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(2, 96)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(1048, 475)
        Me.FlowLayoutPanel2.TabIndex = 4
        '
        'pnlsymbolinfo
        '
        Me.pnlsymbolinfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlsymbolinfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlsymbolinfo.Location = New System.Drawing.Point(3, 3)
        Me.pnlsymbolinfo.Name = "pnlsymbolinfo"
        Me.pnlsymbolinfo.Size = New System.Drawing.Size(1006, 205)
        Me.pnlsymbolinfo.TabIndex = 5
        '
        'pnlCandles
        '
        Me.pnlCandles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCandles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCandles.Location = New System.Drawing.Point(3, 214)
        Me.pnlCandles.Name = "pnlCandles"
        Me.pnlCandles.Size = New System.Drawing.Size(1006, 647)
        Me.pnlCandles.TabIndex = 0
        '
        'pnlAnalysis
        '
        Me.pnlAnalysis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAnalysis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAnalysis.Location = New System.Drawing.Point(3, 867)
        Me.pnlAnalysis.Name = "pnlAnalysis"
        Me.pnlAnalysis.Size = New System.Drawing.Size(500, 474)
        Me.pnlAnalysis.TabIndex = 1
        '
        'pnlcompanyprofile
        '
        Me.pnlcompanyprofile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlcompanyprofile.Location = New System.Drawing.Point(509, 867)
        Me.pnlcompanyprofile.Name = "pnlcompanyprofile"
        Me.pnlcompanyprofile.Size = New System.Drawing.Size(500, 474)
        Me.pnlcompanyprofile.TabIndex = 2
        '
        'pnlfundamentalinfo
        '
        Me.pnlfundamentalinfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlfundamentalinfo.Location = New System.Drawing.Point(3, 1347)
        Me.pnlfundamentalinfo.Name = "pnlfundamentalinfo"
        Me.pnlfundamentalinfo.Size = New System.Drawing.Size(500, 474)
        Me.pnlfundamentalinfo.TabIndex = 3
        '
        'pnlsp500_3m
        '
        Me.pnlsp500_3m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlsp500_3m.Location = New System.Drawing.Point(509, 1347)
        Me.pnlsp500_3m.Name = "pnlsp500_3m"
        Me.pnlsp500_3m.Size = New System.Drawing.Size(500, 474)
        Me.pnlsp500_3m.TabIndex = 6
        '
        'MetroSetControlBox1
        '
        Me.MetroSetControlBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroSetControlBox1.CloseHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.MetroSetControlBox1.CloseHoverForeColor = System.Drawing.Color.White
        Me.MetroSetControlBox1.CloseNormalForeColor = System.Drawing.Color.Gray
        Me.MetroSetControlBox1.DisabledForeColor = System.Drawing.Color.DimGray
        Me.MetroSetControlBox1.IsDerivedStyle = True
        Me.MetroSetControlBox1.Location = New System.Drawing.Point(951, 2)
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
        Me.MetroSetControlBox1.TabIndex = 5
        Me.MetroSetControlBox1.Text = "MetroSetControlBox1"
        Me.MetroSetControlBox1.ThemeAuthor = "Narwin"
        Me.MetroSetControlBox1.ThemeName = "MetroLite"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = My.Resources.Resources.tradingview32
        Me.PictureBox2.Location = New System.Drawing.Point(1008, 40)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 92
        Me.PictureBox2.TabStop = False
        '
        'frmTVTechIndicators
        '
        Me.AllowResize = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1053, 574)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.MetroSetControlBox1)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTVTechIndicators"
        Me.ShowBorder = True
        Me.Text = "TradingView Technical Analysis"
        Me.FlowLayoutPanel2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents pnlsymbolinfo As Panel
    Friend WithEvents pnlCandles As Panel
    Friend WithEvents pnlAnalysis As Panel
    Friend WithEvents pnlcompanyprofile As Panel
    Friend WithEvents pnlfundamentalinfo As Panel
    Friend WithEvents pnlsp500_3m As Panel
    Friend WithEvents MetroSetControlBox1 As MetroSet_UI.Controls.MetroSetControlBox
    Friend WithEvents PictureBox2 As PictureBox
End Class
