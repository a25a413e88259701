Namespace DorlaVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartupWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lbInfo1 = New DevComponents.DotNetBar.LabelX
        Me.lbInfo2 = New DevComponents.DotNetBar.LabelX
        Me.lbNight1 = New DevComponents.DotNetBar.LabelX
        Me.lbEvening1 = New DevComponents.DotNetBar.LabelX
        Me.lbAfternoon1 = New DevComponents.DotNetBar.LabelX
        Me.lbMorning1 = New DevComponents.DotNetBar.LabelX
        Me.lbOften1 = New DevComponents.DotNetBar.LabelX
        Me.lbRarely1 = New DevComponents.DotNetBar.LabelX
        Me.lbRarely2 = New DevComponents.DotNetBar.LabelX
        Me.lbOften2 = New DevComponents.DotNetBar.LabelX
        Me.btnOK = New DevComponents.DotNetBar.ButtonX
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX
        Me.gbWeekdays = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.gbWeekends = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.chk101 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk102 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk103 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk104 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk111 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk112 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk113 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk114 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk201 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk202 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk203 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk204 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk211 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk212 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk213 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk214 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkUseMireTecScreenSaver = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkSendAnonymousStatistics = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.SuspendLayout()
        Me.lbInfo1.Location = New System.Drawing.Point(12, 10)
        Me.lbInfo1.Size = New System.Drawing.Size(430, 20)
        Me.lbInfo1.Name = "lbInfo1"
        Me.lbInfo1.Text = "Welcome to MireTec. When do you use this computer?"
        Me.lbInfo2.Location = New System.Drawing.Point(12, 32)
        Me.lbInfo2.Size = New System.Drawing.Size(430, 20)
        Me.lbInfo2.Name = "lbInfo2"
        Me.lbInfo2.Text = "Often: lighter saving. Rarely: stronger saving."
        Me.gbWeekdays.Location = New System.Drawing.Point(12, 60)
        Me.gbWeekdays.Size = New System.Drawing.Size(210, 190)
        Me.gbWeekdays.Name = "gbWeekdays"
        Me.gbWeekdays.Text = "Weekdays"
        Me.gbWeekends.Location = New System.Drawing.Point(232, 60)
        Me.gbWeekends.Size = New System.Drawing.Size(210, 190)
        Me.gbWeekends.Name = "gbWeekends"
        Me.gbWeekends.Text = "Weekends"
        Me.lbMorning1.Location = New System.Drawing.Point(10, 50)
        Me.lbMorning1.Size = New System.Drawing.Size(80, 22)
        Me.lbMorning1.Name = "lbMorning1"
        Me.lbMorning1.Text = "Morning"
        Me.gbWeekdays.Controls.Add(Me.lbMorning1)
        Me.lbAfternoon1.Location = New System.Drawing.Point(10, 82)
        Me.lbAfternoon1.Size = New System.Drawing.Size(80, 22)
        Me.lbAfternoon1.Name = "lbAfternoon1"
        Me.lbAfternoon1.Text = "Afternoon"
        Me.gbWeekdays.Controls.Add(Me.lbAfternoon1)
        Me.lbEvening1.Location = New System.Drawing.Point(10, 114)
        Me.lbEvening1.Size = New System.Drawing.Size(80, 22)
        Me.lbEvening1.Name = "lbEvening1"
        Me.lbEvening1.Text = "Evening"
        Me.gbWeekdays.Controls.Add(Me.lbEvening1)
        Me.lbNight1.Location = New System.Drawing.Point(10, 146)
        Me.lbNight1.Size = New System.Drawing.Size(80, 22)
        Me.lbNight1.Name = "lbNight1"
        Me.lbNight1.Text = "Night"
        Me.gbWeekdays.Controls.Add(Me.lbNight1)
        Me.lbOften1.Location = New System.Drawing.Point(90, 22)
        Me.lbOften1.Size = New System.Drawing.Size(60, 22)
        Me.lbOften1.Name = "lbOften1"
        Me.lbOften1.Text = "Often"
        Me.gbWeekdays.Controls.Add(Me.lbOften1)
        Me.lbRarely1.Location = New System.Drawing.Point(150, 22)
        Me.lbRarely1.Size = New System.Drawing.Size(60, 22)
        Me.lbRarely1.Name = "lbRarely1"
        Me.lbRarely1.Text = "Rarely"
        Me.gbWeekdays.Controls.Add(Me.lbRarely1)
        Me.chk101.Location = New System.Drawing.Point(100, 50)
        Me.chk101.Size = New System.Drawing.Size(22, 22)
        Me.chk101.Name = "chk101"
        Me.gbWeekdays.Controls.Add(Me.chk101)
        Me.chk102.Location = New System.Drawing.Point(100, 82)
        Me.chk102.Size = New System.Drawing.Size(22, 22)
        Me.chk102.Name = "chk102"
        Me.gbWeekdays.Controls.Add(Me.chk102)
        Me.chk103.Location = New System.Drawing.Point(100, 114)
        Me.chk103.Size = New System.Drawing.Size(22, 22)
        Me.chk103.Name = "chk103"
        Me.gbWeekdays.Controls.Add(Me.chk103)
        Me.chk104.Location = New System.Drawing.Point(100, 146)
        Me.chk104.Size = New System.Drawing.Size(22, 22)
        Me.chk104.Name = "chk104"
        Me.gbWeekdays.Controls.Add(Me.chk104)
        Me.chk111.Location = New System.Drawing.Point(160, 50)
        Me.chk111.Size = New System.Drawing.Size(22, 22)
        Me.chk111.Name = "chk111"
        Me.chk111.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekdays.Controls.Add(Me.chk111)
        Me.chk112.Location = New System.Drawing.Point(160, 82)
        Me.chk112.Size = New System.Drawing.Size(22, 22)
        Me.chk112.Name = "chk112"
        Me.chk112.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekdays.Controls.Add(Me.chk112)
        Me.chk113.Location = New System.Drawing.Point(160, 114)
        Me.chk113.Size = New System.Drawing.Size(22, 22)
        Me.chk113.Name = "chk113"
        Me.chk113.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekdays.Controls.Add(Me.chk113)
        Me.chk114.Location = New System.Drawing.Point(160, 146)
        Me.chk114.Size = New System.Drawing.Size(22, 22)
        Me.chk114.Name = "chk114"
        Me.chk114.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekdays.Controls.Add(Me.chk114)
        Me.lbOften2.Location = New System.Drawing.Point(30, 22)
        Me.lbOften2.Size = New System.Drawing.Size(60, 22)
        Me.lbOften2.Name = "lbOften2"
        Me.lbOften2.Text = "Often"
        Me.gbWeekends.Controls.Add(Me.lbOften2)
        Me.lbRarely2.Location = New System.Drawing.Point(90, 22)
        Me.lbRarely2.Size = New System.Drawing.Size(60, 22)
        Me.lbRarely2.Name = "lbRarely2"
        Me.lbRarely2.Text = "Rarely"
        Me.gbWeekends.Controls.Add(Me.lbRarely2)
        Me.chk201.Location = New System.Drawing.Point(40, 50)
        Me.chk201.Size = New System.Drawing.Size(22, 22)
        Me.chk201.Name = "chk201"
        Me.gbWeekends.Controls.Add(Me.chk201)
        Me.chk202.Location = New System.Drawing.Point(40, 82)
        Me.chk202.Size = New System.Drawing.Size(22, 22)
        Me.chk202.Name = "chk202"
        Me.gbWeekends.Controls.Add(Me.chk202)
        Me.chk203.Location = New System.Drawing.Point(40, 114)
        Me.chk203.Size = New System.Drawing.Size(22, 22)
        Me.chk203.Name = "chk203"
        Me.gbWeekends.Controls.Add(Me.chk203)
        Me.chk204.Location = New System.Drawing.Point(40, 146)
        Me.chk204.Size = New System.Drawing.Size(22, 22)
        Me.chk204.Name = "chk204"
        Me.gbWeekends.Controls.Add(Me.chk204)
        Me.chk211.Location = New System.Drawing.Point(100, 50)
        Me.chk211.Size = New System.Drawing.Size(22, 22)
        Me.chk211.Name = "chk211"
        Me.chk211.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekends.Controls.Add(Me.chk211)
        Me.chk212.Location = New System.Drawing.Point(100, 82)
        Me.chk212.Size = New System.Drawing.Size(22, 22)
        Me.chk212.Name = "chk212"
        Me.chk212.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekends.Controls.Add(Me.chk212)
        Me.chk213.Location = New System.Drawing.Point(100, 114)
        Me.chk213.Size = New System.Drawing.Size(22, 22)
        Me.chk213.Name = "chk213"
        Me.chk213.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekends.Controls.Add(Me.chk213)
        Me.chk214.Location = New System.Drawing.Point(100, 146)
        Me.chk214.Size = New System.Drawing.Size(22, 22)
        Me.chk214.Name = "chk214"
        Me.chk214.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.gbWeekends.Controls.Add(Me.chk214)
        Me.chkUseMireTecScreenSaver.Location = New System.Drawing.Point(12, 260)
        Me.chkUseMireTecScreenSaver.Size = New System.Drawing.Size(300, 22)
        Me.chkUseMireTecScreenSaver.Name = "chkUseMireTecScreenSaver"
        Me.chkUseMireTecScreenSaver.Text = "Use the MireTec screen saver"
        Me.chkSendAnonymousStatistics.Location = New System.Drawing.Point(12, 285)
        Me.chkSendAnonymousStatistics.Size = New System.Drawing.Size(300, 22)
        Me.chkSendAnonymousStatistics.Name = "chkSendAnonymousStatistics"
        Me.chkSendAnonymousStatistics.Text = "Send anonymous statistics"
        Me.PictureBox1.Location = New System.Drawing.Point(402, 262)
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.btnOK.Location = New System.Drawing.Point(272, 330)
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        Me.btnCancel.Location = New System.Drawing.Point(362, 330)
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.ClientSize = New System.Drawing.Size(456, 370)
        Me.Controls.Add(Me.lbInfo1)
        Me.Controls.Add(Me.lbInfo2)
        Me.Controls.Add(Me.gbWeekdays)
        Me.Controls.Add(Me.gbWeekends)
        Me.Controls.Add(Me.chkUseMireTecScreenSaver)
        Me.Controls.Add(Me.chkSendAnonymousStatistics)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartupWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MireTec"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbInfo1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbInfo2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents gbWeekdays As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents lbNight1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbEvening1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbAfternoon1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbMorning1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbOften1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbRarely1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbRarely2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbOften2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents gbWeekends As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents chk114 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk113 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk112 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk111 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk104 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk103 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk102 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk101 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk214 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk213 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk212 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk211 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk204 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk203 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk202 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk201 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkUseMireTecScreenSaver As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkSendAnonymousStatistics As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
End Namespace
