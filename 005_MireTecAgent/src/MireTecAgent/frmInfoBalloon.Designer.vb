Namespace MireTecAgent
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoBalloon
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents lbBuyCode As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbCaption As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents picCloseIcon As System.Windows.Forms.PictureBox
End Class
End Namespace
