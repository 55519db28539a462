<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Window = New System.Windows.Forms.ToolStripMenuItem
        Me.NetworkFinderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComunicationLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectNetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Connect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ExitProgram = New System.Windows.Forms.ToolStripButton
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.status_Stato = New System.Windows.Forms.ToolStripStatusLabel
        Me.info_MAC = New System.Windows.Forms.ToolStripStatusLabel
        Me.info_PanID = New System.Windows.Forms.ToolStripStatusLabel
        Me.Info_Channel = New System.Windows.Forms.ToolStripStatusLabel
        Me.info_Firmware = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.txled = New System.Windows.Forms.ToolStripStatusLabel
        Me.rxled = New System.Windows.Forms.ToolStripStatusLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Window
        '
        Me.Window.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NetworkFinderToolStripMenuItem, Me.ComunicationLogToolStripMenuItem})
        Me.Window.Name = "Window"
        Me.Window.Size = New System.Drawing.Size(63, 20)
        Me.Window.Text = "Window"
        '
        'NetworkFinderToolStripMenuItem
        '
        Me.NetworkFinderToolStripMenuItem.Name = "NetworkFinderToolStripMenuItem"
        Me.NetworkFinderToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.NetworkFinderToolStripMenuItem.Text = "Network Finder"
        '
        'ComunicationLogToolStripMenuItem
        '
        Me.ComunicationLogToolStripMenuItem.Name = "ComunicationLogToolStripMenuItem"
        Me.ComunicationLogToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.ComunicationLogToolStripMenuItem.Text = "Comunication Log"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectNetworkToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(43, 20)
        Me.ToolStripMenuItem1.Text = "Start"
        '
        'SelectNetworkToolStripMenuItem
        '
        Me.SelectNetworkToolStripMenuItem.Name = "SelectNetworkToolStripMenuItem"
        Me.SelectNetworkToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SelectNetworkToolStripMenuItem.Text = "Connect..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Connect, Me.ToolStripButton1, Me.ExitProgram})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(926, 25)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Connect
        '
        Me.Connect.Image = CType(resources.GetObject("Connect.Image"), System.Drawing.Image)
        Me.Connect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Connect.Name = "Connect"
        Me.Connect.Size = New System.Drawing.Size(72, 22)
        Me.Connect.Text = "Connect"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton1.Text = "About"
        '
        'ExitProgram
        '
        Me.ExitProgram.Image = CType(resources.GetObject("ExitProgram.Image"), System.Drawing.Image)
        Me.ExitProgram.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExitProgram.Name = "ExitProgram"
        Me.ExitProgram.Size = New System.Drawing.Size(45, 22)
        Me.ExitProgram.Text = "Exit"
        '
        'StatusBar
        '
        Me.StatusBar.AutoSize = False
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status_Stato, Me.info_MAC, Me.info_PanID, Me.Info_Channel, Me.info_Firmware, Me.ToolStripStatusLabel1, Me.txled, Me.rxled})
        Me.StatusBar.Location = New System.Drawing.Point(0, 509)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(926, 26)
        Me.StatusBar.TabIndex = 11
        Me.StatusBar.Text = "StatusStrip"
        '
        'status_Stato
        '
        Me.status_Stato.AutoSize = False
        Me.status_Stato.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.status_Stato.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.status_Stato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.status_Stato.Name = "status_Stato"
        Me.status_Stato.Size = New System.Drawing.Size(150, 21)
        Me.status_Stato.Text = "Ready"
        Me.status_Stato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'info_MAC
        '
        Me.info_MAC.AutoSize = False
        Me.info_MAC.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.info_MAC.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.info_MAC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.info_MAC.Name = "info_MAC"
        Me.info_MAC.Size = New System.Drawing.Size(190, 21)
        Me.info_MAC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'info_PanID
        '
        Me.info_PanID.AutoSize = False
        Me.info_PanID.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.info_PanID.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.info_PanID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.info_PanID.Name = "info_PanID"
        Me.info_PanID.Size = New System.Drawing.Size(100, 21)
        Me.info_PanID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Info_Channel
        '
        Me.Info_Channel.AutoSize = False
        Me.Info_Channel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.Info_Channel.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.Info_Channel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Info_Channel.Name = "Info_Channel"
        Me.Info_Channel.Size = New System.Drawing.Size(100, 21)
        Me.Info_Channel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'info_Firmware
        '
        Me.info_Firmware.AutoSize = False
        Me.info_Firmware.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.info_Firmware.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.info_Firmware.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.info_Firmware.Name = "info_Firmware"
        Me.info_Firmware.Size = New System.Drawing.Size(130, 21)
        Me.info_Firmware.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Green
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(91, 21)
        Me.ToolStripStatusLabel1.Text = "Serial activities"
        '
        'txled
        '
        Me.txled.AutoSize = False
        Me.txled.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.txled.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.txled.Name = "txled"
        Me.txled.Size = New System.Drawing.Size(40, 21)
        Me.txled.Text = "TX"
        '
        'rxled
        '
        Me.rxled.AutoSize = False
        Me.rxled.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.rxled.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.rxled.Name = "rxled"
        Me.rxled.Size = New System.Drawing.Size(40, 21)
        Me.rxled.Text = "RX"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 20
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(926, 535)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RaldeRix V1.4"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectNetworkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Window As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetworkFinderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComunicationLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Connect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExitProgram As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents status_Stato As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents info_MAC As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents info_PanID As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Info_Channel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents info_Firmware As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txled As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents rxled As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton

End Class
