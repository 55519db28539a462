Partial Class SerialPortManagerControl

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'SerialPortManagerControl
        '
        Me.BackColor = System.Drawing.Color.Red
        Me.Name = "SerialPortManagerControl"
        Me.Size = New System.Drawing.Size(38, 33)
        Me.ResumeLayout(False)

    End Sub

End Class
