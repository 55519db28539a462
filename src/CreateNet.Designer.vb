<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateNet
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Channel = New System.Windows.Forms.NumericUpDown
        Me.PanID = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.Channel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Channel"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "PanID (hex) 0x"
        '
        'Channel
        '
        Me.Channel.Location = New System.Drawing.Point(110, 14)
        Me.Channel.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.Channel.Minimum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.Channel.Name = "Channel"
        Me.Channel.Size = New System.Drawing.Size(80, 20)
        Me.Channel.TabIndex = 1
        Me.Channel.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'PanID
        '
        Me.PanID.Hexadecimal = True
        Me.PanID.Location = New System.Drawing.Point(110, 46)
        Me.PanID.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.PanID.Name = "PanID"
        Me.PanID.Size = New System.Drawing.Size(80, 20)
        Me.PanID.TabIndex = 3
        Me.PanID.Value = New Decimal(New Integer() {4096, 0, 0, 0})
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(110, 80)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 36)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Create"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CreateNet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(210, 128)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PanID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Channel)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "CreateNet"
        Me.Text = "Create Network"
        CType(Me.Channel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Channel As System.Windows.Forms.NumericUpDown
    Friend WithEvents PanID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
