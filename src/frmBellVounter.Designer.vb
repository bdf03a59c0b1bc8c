<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBellVounter
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBellVounter))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPostCountDown = New System.Windows.Forms.Label()
        Me.lblMarketCountdown = New System.Windows.Forms.Label()
        Me.lblPreCountDown = New System.Windows.Forms.Label()
        Me.lblMarketStatus = New System.Windows.Forms.Label()
        Me.lblCurrESTTime = New System.Windows.Forms.Label()
        Me.lblCurrLocalTime = New System.Windows.Forms.Label()
        Me.wbBell = New SpreadsheetGear.Windows.Forms.WorkbookView()
        Me.tmrBellC = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Current Local Time:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Eastern Standard Time:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Market Status:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Time to Pre Market Open:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(145, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Time to Market Open:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(177, 17)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Time to Post Market Open:"
        '
        'lblPostCountDown
        '
        Me.lblPostCountDown.AutoSize = True
        Me.lblPostCountDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostCountDown.Location = New System.Drawing.Point(212, 139)
        Me.lblPostCountDown.Name = "lblPostCountDown"
        Me.lblPostCountDown.Size = New System.Drawing.Size(20, 17)
        Me.lblPostCountDown.TabIndex = 11
        Me.lblPostCountDown.Text = "..."
        '
        'lblMarketCountdown
        '
        Me.lblMarketCountdown.AutoSize = True
        Me.lblMarketCountdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarketCountdown.Location = New System.Drawing.Point(212, 113)
        Me.lblMarketCountdown.Name = "lblMarketCountdown"
        Me.lblMarketCountdown.Size = New System.Drawing.Size(20, 17)
        Me.lblMarketCountdown.TabIndex = 10
        Me.lblMarketCountdown.Text = "..."
        '
        'lblPreCountDown
        '
        Me.lblPreCountDown.AutoSize = True
        Me.lblPreCountDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreCountDown.Location = New System.Drawing.Point(212, 87)
        Me.lblPreCountDown.Name = "lblPreCountDown"
        Me.lblPreCountDown.Size = New System.Drawing.Size(20, 17)
        Me.lblPreCountDown.TabIndex = 9
        Me.lblPreCountDown.Text = "..."
        '
        'lblMarketStatus
        '
        Me.lblMarketStatus.AutoSize = True
        Me.lblMarketStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarketStatus.Location = New System.Drawing.Point(212, 61)
        Me.lblMarketStatus.Name = "lblMarketStatus"
        Me.lblMarketStatus.Size = New System.Drawing.Size(20, 17)
        Me.lblMarketStatus.TabIndex = 8
        Me.lblMarketStatus.Text = "..."
        '
        'lblCurrESTTime
        '
        Me.lblCurrESTTime.AutoSize = True
        Me.lblCurrESTTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrESTTime.Location = New System.Drawing.Point(212, 35)
        Me.lblCurrESTTime.Name = "lblCurrESTTime"
        Me.lblCurrESTTime.Size = New System.Drawing.Size(20, 17)
        Me.lblCurrESTTime.TabIndex = 7
        Me.lblCurrESTTime.Text = "..."
        '
        'lblCurrLocalTime
        '
        Me.lblCurrLocalTime.AutoSize = True
        Me.lblCurrLocalTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrLocalTime.Location = New System.Drawing.Point(212, 9)
        Me.lblCurrLocalTime.Name = "lblCurrLocalTime"
        Me.lblCurrLocalTime.Size = New System.Drawing.Size(20, 17)
        Me.lblCurrLocalTime.TabIndex = 6
        Me.lblCurrLocalTime.Text = "..."
        '
        'wbBell
        '
        Me.wbBell.FormulaBar = Nothing
        Me.wbBell.Location = New System.Drawing.Point(18, 173)
        Me.wbBell.Margin = New System.Windows.Forms.Padding(2)
        Me.wbBell.Name = "wbBell"
        Me.wbBell.Size = New System.Drawing.Size(771, 266)
        Me.wbBell.TabIndex = 12
        Me.wbBell.WorkbookSetState = resources.GetString("wbBell.WorkbookSetState")
        '
        'tmrBellC
        '
        Me.tmrBellC.Interval = 5000
        '
        'frmBellVounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.wbBell)
        Me.Controls.Add(Me.lblPostCountDown)
        Me.Controls.Add(Me.lblMarketCountdown)
        Me.Controls.Add(Me.lblPreCountDown)
        Me.Controls.Add(Me.lblMarketStatus)
        Me.Controls.Add(Me.lblCurrESTTime)
        Me.Controls.Add(Me.lblCurrLocalTime)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmBellVounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bell Counter (Test)"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblPostCountDown As Label
    Friend WithEvents lblMarketCountdown As Label
    Friend WithEvents lblPreCountDown As Label
    Friend WithEvents lblMarketStatus As Label
    Friend WithEvents lblCurrESTTime As Label
    Friend WithEvents lblCurrLocalTime As Label
    Friend WithEvents wbBell As SpreadsheetGear.Windows.Forms.WorkbookView
    Friend WithEvents tmrBellC As System.Windows.Forms.Timer
End Class
