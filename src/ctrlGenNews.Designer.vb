<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlGenNews
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlNews = New System.Windows.Forms.FlowLayoutPanel()
        Me.tmrNews = New System.Windows.Forms.Timer(Me.components)
        Me.btnRenew = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'pnlNews
        '
        Me.pnlNews.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNews.AutoScroll = True
        Me.pnlNews.BackColor = System.Drawing.Color.Transparent
        Me.pnlNews.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlNews.Location = New System.Drawing.Point(3, 30)
        Me.pnlNews.Name = "pnlNews"
        Me.pnlNews.Size = New System.Drawing.Size(482, 275)
        Me.pnlNews.TabIndex = 28
        Me.pnlNews.WrapContents = False
        '
        'tmrNews
        '
        Me.tmrNews.Interval = 1000
        '
        'btnRenew
        '
        Me.btnRenew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRenew.Location = New System.Drawing.Point(160, 3)
        Me.btnRenew.Name = "btnRenew"
        Me.btnRenew.Size = New System.Drawing.Size(325, 23)
        Me.btnRenew.TabIndex = 29
        Me.btnRenew.Text = "Renewing..."
        Me.btnRenew.UseVisualStyleBackColor = True
        '
        'ctrlGenNews
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlNews)
        Me.Controls.Add(Me.btnRenew)
        Me.Name = "ctrlGenNews"
        Me.Size = New System.Drawing.Size(488, 309)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlNews As FlowLayoutPanel
    Friend WithEvents tmrNews As Timer
    Friend WithEvents btnRenew As Button
End Class
