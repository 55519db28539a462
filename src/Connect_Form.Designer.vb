<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Connect_Form
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btn_Connect = New System.Windows.Forms.Button()
        Me.btn_Disconnect = New System.Windows.Forms.Button()
        Me.btn_shostart = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Name = "Connect_Form"
        Me.Text = "Connect_Form"
    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btn_Connect As System.Windows.Forms.Button
    Friend WithEvents btn_Disconnect As System.Windows.Forms.Button
    Friend WithEvents btn_shostart As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
