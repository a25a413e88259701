Namespace DorlaVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProfileSettings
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
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnOK = New DevComponents.DotNetBar.ButtonX()
        Me.chkTurnOffMonitor = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbInfo = New DevComponents.DotNetBar.LabelX()
        Me.numMonitorTimeout = New System.Windows.Forms.NumericUpDown()
        Me.lbMinutes1 = New DevComponents.DotNetBar.LabelX()
        Me.chkTurnOffSystem = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbMinutes2 = New DevComponents.DotNetBar.LabelX()
        Me.numSystemTimeout = New System.Windows.Forms.NumericUpDown()
        Me.rbHibernate = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rbSleep = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.numSystemTimeoutAcOffline = New System.Windows.Forms.NumericUpDown()
        Me.numMonitorTimeoutAcOffline = New System.Windows.Forms.NumericUpDown()
        Me.lbAcPower = New DevComponents.DotNetBar.LabelX()
        Me.lbBattery = New DevComponents.DotNetBar.LabelX()
        Me.btnDefault = New DevComponents.DotNetBar.ButtonX()
        CType(Me.numMonitorTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSystemTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSystemTimeoutAcOffline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMonitorTimeoutAcOffline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbInfo
        '
        Me.lbInfo.Location = New System.Drawing.Point(12, 12)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(396, 23)
        Me.lbInfo.TabIndex = 0
        '
        'lbAcPower
        '
        Me.lbAcPower.Location = New System.Drawing.Point(200, 45)
        Me.lbAcPower.Name = "lbAcPower"
        Me.lbAcPower.Size = New System.Drawing.Size(80, 23)
        Me.lbAcPower.TabIndex = 1
        '
        'lbBattery
        '
        Me.lbBattery.Location = New System.Drawing.Point(290, 45)
        Me.lbBattery.Name = "lbBattery"
        Me.lbBattery.Size = New System.Drawing.Size(80, 23)
        Me.lbBattery.TabIndex = 2
        '
        'chkTurnOffMonitor
        '
        Me.chkTurnOffMonitor.Location = New System.Drawing.Point(12, 75)
        Me.chkTurnOffMonitor.Name = "chkTurnOffMonitor"
        Me.chkTurnOffMonitor.Size = New System.Drawing.Size(180, 23)
        Me.chkTurnOffMonitor.TabIndex = 3
        '
        'numMonitorTimeout
        '
        Me.numMonitorTimeout.Location = New System.Drawing.Point(200, 77)
        Me.numMonitorTimeout.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numMonitorTimeout.Name = "numMonitorTimeout"
        Me.numMonitorTimeout.Size = New System.Drawing.Size(60, 20)
        Me.numMonitorTimeout.TabIndex = 4
        '
        'numMonitorTimeoutAcOffline
        '
        Me.numMonitorTimeoutAcOffline.Location = New System.Drawing.Point(290, 77)
        Me.numMonitorTimeoutAcOffline.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numMonitorTimeoutAcOffline.Name = "numMonitorTimeoutAcOffline"
        Me.numMonitorTimeoutAcOffline.Size = New System.Drawing.Size(60, 20)
        Me.numMonitorTimeoutAcOffline.TabIndex = 5
        '
        'lbMinutes1
        '
        Me.lbMinutes1.Location = New System.Drawing.Point(360, 75)
        Me.lbMinutes1.Name = "lbMinutes1"
        Me.lbMinutes1.Size = New System.Drawing.Size(60, 23)
        Me.lbMinutes1.TabIndex = 6
        '
        'chkTurnOffSystem
        '
        Me.chkTurnOffSystem.Location = New System.Drawing.Point(12, 105)
        Me.chkTurnOffSystem.Name = "chkTurnOffSystem"
        Me.chkTurnOffSystem.Size = New System.Drawing.Size(180, 23)
        Me.chkTurnOffSystem.TabIndex = 7
        '
        'numSystemTimeout
        '
        Me.numSystemTimeout.Location = New System.Drawing.Point(200, 107)
        Me.numSystemTimeout.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numSystemTimeout.Name = "numSystemTimeout"
        Me.numSystemTimeout.Size = New System.Drawing.Size(60, 20)
        Me.numSystemTimeout.TabIndex = 8
        '
        'numSystemTimeoutAcOffline
        '
        Me.numSystemTimeoutAcOffline.Location = New System.Drawing.Point(290, 107)
        Me.numSystemTimeoutAcOffline.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numSystemTimeoutAcOffline.Name = "numSystemTimeoutAcOffline"
        Me.numSystemTimeoutAcOffline.Size = New System.Drawing.Size(60, 20)
        Me.numSystemTimeoutAcOffline.TabIndex = 9
        '
        'lbMinutes2
        '
        Me.lbMinutes2.Location = New System.Drawing.Point(360, 105)
        Me.lbMinutes2.Name = "lbMinutes2"
        Me.lbMinutes2.Size = New System.Drawing.Size(60, 23)
        Me.lbMinutes2.TabIndex = 10
        '
        'rbSleep
        '
        Me.rbSleep.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbSleep.Location = New System.Drawing.Point(30, 135)
        Me.rbSleep.Name = "rbSleep"
        Me.rbSleep.Size = New System.Drawing.Size(160, 23)
        Me.rbSleep.TabIndex = 11
        '
        'rbHibernate
        '
        Me.rbHibernate.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rbHibernate.Location = New System.Drawing.Point(30, 160)
        Me.rbHibernate.Name = "rbHibernate"
        Me.rbHibernate.Size = New System.Drawing.Size(160, 23)
        Me.rbHibernate.TabIndex = 12
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(12, 200)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(100, 25)
        Me.btnDefault.TabIndex = 13
        Me.btnDefault.Text = "Default"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(238, 200)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(328, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'frmProfileSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 240)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.lbAcPower)
        Me.Controls.Add(Me.lbBattery)
        Me.Controls.Add(Me.chkTurnOffMonitor)
        Me.Controls.Add(Me.numMonitorTimeout)
        Me.Controls.Add(Me.numMonitorTimeoutAcOffline)
        Me.Controls.Add(Me.lbMinutes1)
        Me.Controls.Add(Me.chkTurnOffSystem)
        Me.Controls.Add(Me.numSystemTimeout)
        Me.Controls.Add(Me.numSystemTimeoutAcOffline)
        Me.Controls.Add(Me.lbMinutes2)
        Me.Controls.Add(Me.rbSleep)
        Me.Controls.Add(Me.rbHibernate)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProfileSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.numMonitorTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSystemTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSystemTimeoutAcOffline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMonitorTimeoutAcOffline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkTurnOffMonitor As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents numMonitorTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbMinutes1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkTurnOffSystem As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lbMinutes2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents numSystemTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbHibernate As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents rbSleep As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents numSystemTimeoutAcOffline As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMonitorTimeoutAcOffline As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbAcPower As DevComponents.DotNetBar.LabelX
    
    Friend WithEvents lbBattery As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnDefault As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
