<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlIPOCalendar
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
        Me.pnlNews = New System.Windows.Forms.FlowLayoutPanel()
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
        Me.pnlNews.Location = New System.Drawing.Point(3, 3)
        Me.pnlNews.Name = "pnlNews"
        Me.pnlNews.Size = New System.Drawing.Size(482, 303)
        Me.pnlNews.TabIndex = 29
        Me.pnlNews.WrapContents = False
        '
        'ctrlIPOCalendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlNews)
        Me.Name = "ctrlIPOCalendar"
        Me.Size = New System.Drawing.Size(488, 309)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlNews As FlowLayoutPanel
End Class
