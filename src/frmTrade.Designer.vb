<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrade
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
        Me.lblSymbol = New System.Windows.Forms.Label()
        Me.rbBuy = New System.Windows.Forms.RadioButton()
        Me.rbSell = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPrice = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtQTY = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtTrade = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnOK = New MetroSet_UI.Controls.MetroSetButton()
        Me.btnCancel = New MetroSet_UI.Controls.MetroSetButton()
        CType(Me.txtPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQTY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSymbol
        '
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblSymbol.Location = New System.Drawing.Point(12, 75)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(270, 25)
        '
        'rbBuy
        '
        Me.rbBuy.Checked = True
        Me.rbBuy.Location = New System.Drawing.Point(15, 110)
        Me.rbBuy.Name = "rbBuy"
        Me.rbBuy.Size = New System.Drawing.Size(80, 24)
        Me.rbBuy.Text = "Buy"
        '
        'rbSell
        '
        Me.rbSell.Location = New System.Drawing.Point(110, 110)
        Me.rbSell.Name = "rbSell"
        Me.rbSell.Size = New System.Drawing.Size(80, 24)
        Me.rbSell.Text = "Sell"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "Price:"
        '
        'txtPrice
        '
        Me.txtPrice.DecimalPlaces = 2
        Me.txtPrice.Location = New System.Drawing.Point(110, 143)
        Me.txtPrice.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(170, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "Quantity:"
        '
        'txtQTY
        '
        Me.txtQTY.Location = New System.Drawing.Point(110, 173)
        Me.txtQTY.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.txtQTY.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtQTY.Name = "txtQTY"
        Me.txtQTY.Size = New System.Drawing.Size(170, 20)
        Me.txtQTY.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 205)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.Text = "Date:"
        '
        'dtTrade
        '
        Me.dtTrade.CustomFormat = "yyyy-MM-dd"
        Me.dtTrade.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtTrade.Location = New System.Drawing.Point(110, 203)
        Me.dtTrade.Name = "dtTrade"
        Me.dtTrade.Size = New System.Drawing.Size(170, 20)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 235)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 20)
        Me.Label4.Text = "Notes:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(110, 233)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(170, 20)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(110, 270)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 270)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.Text = "Cancel"
        '
        'frmTrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(297, 315)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtTrade)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtQTY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rbSell)
        Me.Controls.Add(Me.rbBuy)
        Me.Controls.Add(Me.lblSymbol)
        Me.Name = "frmTrade"
        Me.ShowBorder = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trade"
        CType(Me.txtPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQTY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSymbol As Label
    Friend WithEvents rbBuy As RadioButton
    Friend WithEvents rbSell As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPrice As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents txtQTY As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents dtTrade As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents btnOK As MetroSet_UI.Controls.MetroSetButton
    Friend WithEvents btnCancel As MetroSet_UI.Controls.MetroSetButton
End Class
