<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TimerWrite = New System.Windows.Forms.Timer(Me.components)
        Me.Name = "DataForm"
        Me.Text = "DataForm"
    End Sub
    Friend WithEvents TimerWrite As System.Windows.Forms.Timer
End Class
