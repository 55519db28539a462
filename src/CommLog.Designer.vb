<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommLog
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()

        Me.Name = "CommLog"
        Me.Text = "CommLog"
    End Sub

End Class
