Namespace DorlaVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.btnClose = New DevComponents.DotNetBar.ButtonX
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lbBuild = New DevComponents.DotNetBar.LabelX
        Me.rlbAppName = New DevComponents.DotNetBar.Controls.ReflectionLabel
        Me.lbUrl = New DevComponents.DotNetBar.LabelX
        Me.lbMail = New DevComponents.DotNetBar.LabelX
        Me.lbInfo = New DevComponents.DotNetBar.LabelX
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.Location = New System.Drawing.Point(168, 224)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "&Close"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(128, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(144, 40)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'lbBuild
        '
        Me.lbBuild.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbBuild.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbBuild.Location = New System.Drawing.Point(16, 96)
        Me.lbBuild.Name = "lbBuild"
        Me.lbBuild.Size = New System.Drawing.Size(360, 23)
        Me.lbBuild.TabIndex = 15
        Me.lbBuild.Text = "[]"
        Me.lbBuild.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'rlbAppName
        '
        Me.rlbAppName.Location = New System.Drawing.Point(48, 8)
        Me.rlbAppName.Name = "rlbAppName"
        Me.rlbAppName.ReflectionEnabled = True
        Me.rlbAppName.ReflectionOffset = 2.0R
        Me.rlbAppName.ReflectionOpacity = 0.5R
        Me.rlbAppName.Size = New System.Drawing.Size(300, 32)
        Me.rlbAppName.TabIndex = 17
        Me.rlbAppName.Text = "MireTec™"
        Me.rlbAppName.TextAlignment = System.Drawing.StringAlignment.Center
        Me.rlbAppName.TextLineAlignment = System.Drawing.StringAlignment.Center
        '
        'lbUrl
        '
        Me.lbUrl.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbUrl.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbUrl.Location = New System.Drawing.Point(16, 152)
        Me.lbUrl.Name = "lbUrl"
        Me.lbUrl.Size = New System.Drawing.Size(360, 23)
        Me.lbUrl.TabIndex = 20
        Me.lbUrl.Text = "www.product-site.example"
        Me.lbUrl.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lbMail
        '
        Me.lbMail.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbMail.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbMail.Location = New System.Drawing.Point(16, 128)
        Me.lbMail.Name = "lbMail"
        Me.lbMail.Size = New System.Drawing.Size(360, 23)
        Me.lbMail.TabIndex = 19
        Me.lbMail.Text = "info@product-site.example"
        Me.lbMail.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lbInfo
        '
        Me.lbInfo.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbInfo.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbInfo.Location = New System.Drawing.Point(16, 176)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(360, 28)
        Me.lbInfo.TabIndex = 21
        Me.lbInfo.Text = "This is open source software released under the MIT license." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbInfo.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 256)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.lbUrl)
        Me.Controls.Add(Me.lbMail)
        Me.Controls.Add(Me.rlbAppName)
        Me.Controls.Add(Me.lbBuild)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbBuild As DevComponents.DotNetBar.LabelX
    Friend WithEvents rlbAppName As DevComponents.DotNetBar.Controls.ReflectionLabel
    Friend WithEvents lbUrl As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbMail As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbInfo As DevComponents.DotNetBar.LabelX
End Class
End Namespace
