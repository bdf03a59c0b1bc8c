<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCash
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.NumericUpDown()
        Me.rbDeposit = New System.Windows.Forms.RadioButton()
        Me.rbWithdraw = New System.Windows.Forms.RadioButton()
        Me.btnOK = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnCancel = New MetroSet_UI.Controls.MetroSetButton()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "Amount:"
        '
        'txtAmount
        '
        Me.txtAmount.DecimalPlaces = 2
        Me.txtAmount.Location = New System.Drawing.Point(110, 78)
        Me.txtAmount.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(170, 20)
        '
        'rbDeposit
        '
        Me.rbDeposit.Checked = True
        Me.rbDeposit.Location = New System.Drawing.Point(15, 110)
        Me.rbDeposit.Name = "rbDeposit"
        Me.rbDeposit.Size = New System.Drawing.Size(90, 24)
        Me.rbDeposit.Text = "Deposit"
        '
        'rbWithdraw
        '
        Me.rbWithdraw.Location = New System.Drawing.Point(110, 110)
        Me.rbWithdraw.Name = "rbWithdraw"
        Me.rbWithdraw.Size = New System.Drawing.Size(120, 24)
        Me.rbWithdraw.Text = "Withdraw"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(110, 145)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 145)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.Text = "Cancel"
        '
        'frmCash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(297, 190)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rbWithdraw)
        Me.Controls.Add(Me.rbDeposit)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmCash"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cash In / Out"
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtAmount As NumericUpDown
    Friend WithEvents rbDeposit As RadioButton
    Friend WithEvents rbWithdraw As RadioButton
    Friend WithEvents btnOK As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnCancel As MetroSet_UI.Controls.MetroSetButton
End Class
