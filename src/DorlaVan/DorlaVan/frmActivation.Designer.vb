Namespace DorlaVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActivation))
        Me.btnActivate = New DevComponents.DotNetBar.ButtonX
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX
        Me.lbInfo1 = New DevComponents.DotNetBar.LabelX
        Me.txtCode1 = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lbInfo2 = New DevComponents.DotNetBar.LabelX
        Me.txtCode2 = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtCode3 = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtCode4 = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.lbActProgress = New DevComponents.DotNetBar.LabelX
        Me.lbBuyCode = New DevComponents.DotNetBar.LabelX
        Me.SuspendLayout()
        '
        'btnActivate
        '
        Me.btnActivate.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnActivate.Location = New System.Drawing.Point(208, 256)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(75, 23)
        Me.btnActivate.TabIndex = 6
        Me.btnActivate.Text = "&Activate"
        '
        'btnCancel
        '
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.Location = New System.Drawing.Point(128, 256)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        '
        'lbInfo1
        '
        Me.lbInfo1.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbInfo1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbInfo1.Location = New System.Drawing.Point(8, 8)
        Me.lbInfo1.Name = "lbInfo1"
        Me.lbInfo1.Size = New System.Drawing.Size(376, 23)
        Me.lbInfo1.TabIndex = 22
        Me.lbInfo1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtCode1
        '
        Me.txtCode1.Border.Class = "TextBoxBorder"
        Me.txtCode1.ButtonClear.Visible = True
        Me.txtCode1.ButtonCustom.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode1.ButtonCustom.Text = "&Paste"
        Me.txtCode1.ButtonCustom.Visible = True
        Me.txtCode1.ButtonCustom2.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode1.ButtonCustom2.Text = "&Add"
        Me.txtCode1.Location = New System.Drawing.Point(56, 40)
        Me.txtCode1.Name = "txtCode1"
        Me.txtCode1.Size = New System.Drawing.Size(80, 20)
        Me.txtCode1.TabIndex = 23
        '
        'lbInfo2
        '
        Me.lbInfo2.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbInfo2.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbInfo2.Location = New System.Drawing.Point(8, 32)
        Me.lbInfo2.Name = "lbInfo2"
        Me.lbInfo2.Size = New System.Drawing.Size(376, 23)
        Me.lbInfo2.TabIndex = 24
        Me.lbInfo2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtCode2
        '
        Me.txtCode2.Border.Class = "TextBoxBorder"
        Me.txtCode2.ButtonClear.Visible = True
        Me.txtCode2.ButtonCustom.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode2.ButtonCustom.Text = "&Paste"
        Me.txtCode2.ButtonCustom.Visible = True
        Me.txtCode2.ButtonCustom2.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode2.ButtonCustom2.Text = "&Add"
        Me.txtCode2.Location = New System.Drawing.Point(144, 40)
        Me.txtCode2.Name = "txtCode2"
        Me.txtCode2.Size = New System.Drawing.Size(80, 20)
        Me.txtCode2.TabIndex = 25
        '
        'txtCode3
        '
        Me.txtCode3.Border.Class = "TextBoxBorder"
        Me.txtCode3.ButtonClear.Visible = True
        Me.txtCode3.ButtonCustom.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode3.ButtonCustom.Text = "&Paste"
        Me.txtCode3.ButtonCustom.Visible = True
        Me.txtCode3.ButtonCustom2.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode3.ButtonCustom2.Text = "&Add"
        Me.txtCode3.Location = New System.Drawing.Point(232, 40)
        Me.txtCode3.Name = "txtCode3"
        Me.txtCode3.Size = New System.Drawing.Size(80, 20)
        Me.txtCode3.TabIndex = 26
        '
        'txtCode4
        '
        Me.txtCode4.Border.Class = "TextBoxBorder"
        Me.txtCode4.ButtonClear.Visible = True
        Me.txtCode4.ButtonCustom.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode4.ButtonCustom.Text = "&Paste"
        Me.txtCode4.ButtonCustom.Visible = True
        Me.txtCode4.ButtonCustom2.Shortcut = DevComponents.DotNetBar.eShortcut.None
        Me.txtCode4.ButtonCustom2.Text = "&Add"
        Me.txtCode4.Location = New System.Drawing.Point(320, 40)
        Me.txtCode4.Name = "txtCode4"
        Me.txtCode4.Size = New System.Drawing.Size(80, 20)
        Me.txtCode4.TabIndex = 27
        '
        'lbActProgress
        '
        Me.lbActProgress.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbActProgress.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbActProgress.Location = New System.Drawing.Point(8, 216)
        Me.lbActProgress.Name = "lbActProgress"
        Me.lbActProgress.Size = New System.Drawing.Size(376, 23)
        Me.lbActProgress.TabIndex = 28
        Me.lbActProgress.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lbBuyCode
        '
        Me.lbBuyCode.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbBuyCode.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbBuyCode.FieldSeparator = " "
        Me.lbBuyCode.Location = New System.Drawing.Point(8, 72)
        Me.lbBuyCode.Name = "lbBuyCode"
        Me.lbBuyCode.Size = New System.Drawing.Size(376, 23)
        Me.lbBuyCode.TabIndex = 29
        Me.lbBuyCode.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'frmActivation
        '
        Me.AcceptButton = Me.btnActivate
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 288)
        Me.Controls.Add(Me.lbBuyCode)
        Me.Controls.Add(Me.lbActProgress)
        Me.Controls.Add(Me.txtCode1)
        Me.Controls.Add(Me.txtCode2)
        Me.Controls.Add(Me.txtCode3)
        Me.Controls.Add(Me.txtCode4)
        Me.Controls.Add(Me.lbInfo2)
        Me.Controls.Add(Me.lbInfo1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnActivate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActivation"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MireTec™ Activation"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnActivate As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbInfo1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtCode1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbInfo2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtCode2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCode3 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCode4 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbActProgress As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbBuyCode As DevComponents.DotNetBar.LabelX
End Class
End Namespace
