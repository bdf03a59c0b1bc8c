<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTutorial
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTutorial))
        Me.txtTutorial = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtTutorial
        '
        Me.txtTutorial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTutorial.BackColor = System.Drawing.Color.White
        Me.txtTutorial.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtTutorial.Location = New System.Drawing.Point(12, 70)
        Me.txtTutorial.Multiline = True
        Me.txtTutorial.Name = "txtTutorial"
        Me.txtTutorial.ReadOnly = True
        Me.txtTutorial.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTutorial.Size = New System.Drawing.Size(576, 418)
        Me.txtTutorial.Text = resources.GetString("txtTutorial.Text")
        '
        'frmTutorial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 500)
        Me.Controls.Add(Me.txtTutorial)
        Me.Name = "frmTutorial"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MiPro Quick Tutorial"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtTutorial As TextBox
End Class
