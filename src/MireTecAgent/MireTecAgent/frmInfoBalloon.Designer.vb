Namespace MireTecAgent
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoBalloon
    Inherits System.Windows.Forms.Form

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
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.lbCaption = New DevComponents.DotNetBar.LabelX
        Me.lbInfo = New DevComponents.DotNetBar.LabelX
        Me.lbBuyCode = New DevComponents.DotNetBar.LabelX
        Me.picCloseIcon = New System.Windows.Forms.PictureBox
        CType(Me.picCloseIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 20000
        '
        'lbCaption
        '
        Me.lbCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbCaption.Location = New System.Drawing.Point(8, 6)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(270, 20)
        '
        'lbInfo
        '
        Me.lbInfo.Location = New System.Drawing.Point(8, 30)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(284, 44)
        '
        'lbBuyCode
        '
        Me.lbBuyCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbBuyCode.ForeColor = System.Drawing.Color.Blue
        Me.lbBuyCode.Location = New System.Drawing.Point(8, 78)
        Me.lbBuyCode.Name = "lbBuyCode"
        Me.lbBuyCode.Size = New System.Drawing.Size(200, 20)
        '
        'picCloseIcon
        '
        Me.picCloseIcon.BackColor = System.Drawing.Color.Gray
        Me.picCloseIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCloseIcon.Location = New System.Drawing.Point(280, 6)
        Me.picCloseIcon.Name = "picCloseIcon"
        Me.picCloseIcon.Size = New System.Drawing.Size(14, 14)
        '
        'frmInfoBalloon
        '
        Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 225)
        Me.ClientSize = New System.Drawing.Size(300, 104)
        Me.Controls.Add(Me.picCloseIcon)
        Me.Controls.Add(Me.lbBuyCode)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.lbCaption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInfoBalloon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        CType(Me.picCloseIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents lbBuyCode As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbCaption As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents picCloseIcon As System.Windows.Forms.PictureBox
End Class
End Namespace
