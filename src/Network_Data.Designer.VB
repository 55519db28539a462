Partial Class Network_Data
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.   
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Network_Data))
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Router = New System.Data.DataSet
        Me.Device = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn8 = New System.Data.DataColumn
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.DataColumn15 = New System.Data.DataColumn
        Me.DataColumn16 = New System.Data.DataColumn
        Me.DataColumn17 = New System.Data.DataColumn
        Me.DataColumn18 = New System.Data.DataColumn
        Me.DataColumn19 = New System.Data.DataColumn
        Me.DataColumn20 = New System.Data.DataColumn
        Me.DataColumn21 = New System.Data.DataColumn
        Me.DataColumn22 = New System.Data.DataColumn
        Me.DataColumn23 = New System.Data.DataColumn
        Me.DataColumn24 = New System.Data.DataColumn
        Me.DataColumn25 = New System.Data.DataColumn
        Me.DataColumn26 = New System.Data.DataColumn
        Me.DataColumn27 = New System.Data.DataColumn
        Me.DataColumn28 = New System.Data.DataColumn
        Me.DataColumn29 = New System.Data.DataColumn
        Me.DataColumn30 = New System.Data.DataColumn
        Me.DataColumn31 = New System.Data.DataColumn
        Me.DataColumn32 = New System.Data.DataColumn
        Me.DataColumn33 = New System.Data.DataColumn
        Me.DataColumn34 = New System.Data.DataColumn
        Me.DataColumn35 = New System.Data.DataColumn
        Me.DataColumn36 = New System.Data.DataColumn
        Me.DataColumn37 = New System.Data.DataColumn
        Me.DataColumn38 = New System.Data.DataColumn
        Me.DataColumn39 = New System.Data.DataColumn
        Me.DataColumn40 = New System.Data.DataColumn
        Me.DataColumn41 = New System.Data.DataColumn
        Me.DataColumn42 = New System.Data.DataColumn
        Me.DataColumn43 = New System.Data.DataColumn
        Me.DataColumn44 = New System.Data.DataColumn
        Me.DataColumn45 = New System.Data.DataColumn
        Me.DataColumn46 = New System.Data.DataColumn
        Me.DataColumn47 = New System.Data.DataColumn
        Me.DataColumn48 = New System.Data.DataColumn
        Me.DataColumn49 = New System.Data.DataColumn
        Me.DataColumn50 = New System.Data.DataColumn
        Me.DataColumn51 = New System.Data.DataColumn
        Me.DataColumn52 = New System.Data.DataColumn
        Me.DataColumn53 = New System.Data.DataColumn
        Me.DataColumn54 = New System.Data.DataColumn
        Me.DataColumn55 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DataColumn56 = New System.Data.DataColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Button9 = New System.Windows.Forms.Button
        Me.TimerReadEntry = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLamp = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Data1 = New System.Windows.Forms.DataGridView
        Me.ADDRESSDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MACDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TYPEDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DominioDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ZonaIdronicaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomeEstesoDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Link = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewZonaIdronica = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewDomain = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NewNomeEsteso = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.s10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AddressMaster = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AccessPoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TimeTXAccessPoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newS10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newAccessPoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newTXAccessPoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.newAddressMaster = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.na10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Modificato = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TimerRead = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.property_short = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.property_mac = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.property_softrel = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.property_time = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Property_ZoneName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.property_Address = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.property_name = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.TimerWrite = New System.Windows.Forms.Timer(Me.components)
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.TestTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menu_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.TimerChange = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button15 = New System.Windows.Forms.Button
        Me.menu_6 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.Router, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Device, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Data1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "zona.ico")
        Me.ImageList1.Images.SetKeyName(1, "Fan-coil_16-Slave.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Fan-coil_16-Master.bmp")
        Me.ImageList1.Images.SetKeyName(3, "W95MBX01.ICO")
        Me.ImageList1.Images.SetKeyName(4, "pen.ico")
        Me.ImageList1.Images.SetKeyName(5, "ac0036-16.ico")
        Me.ImageList1.Images.SetKeyName(6, "app.ico")
        '
        'Router
        '
        Me.Router.DataSetName = "Route"
        Me.Router.Tables.AddRange(New System.Data.DataTable() {Me.Device})
        '
        'Device
        '
        Me.Device.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn3, Me.DataColumn2, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn4, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15, Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn30, Me.DataColumn31, Me.DataColumn32, Me.DataColumn33, Me.DataColumn34, Me.DataColumn35, Me.DataColumn36, Me.DataColumn37, Me.DataColumn38, Me.DataColumn39, Me.DataColumn40, Me.DataColumn41, Me.DataColumn42, Me.DataColumn43, Me.DataColumn44, Me.DataColumn45, Me.DataColumn46, Me.DataColumn47, Me.DataColumn48, Me.DataColumn49, Me.DataColumn50, Me.DataColumn51, Me.DataColumn52, Me.DataColumn53, Me.DataColumn54, Me.DataColumn55, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn56})
        Me.Device.TableName = "Device"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "MAC"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "ADDRESS"
        Me.DataColumn3.DataType = GetType(Integer)
        Me.DataColumn3.DefaultValue = 0
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "TYPE"
        Me.DataColumn2.DefaultValue = ""
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Dominio"
        Me.DataColumn8.DefaultValue = ""
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "ZonaIdronica"
        Me.DataColumn9.DefaultValue = ""
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "NomeEsteso"
        Me.DataColumn10.DefaultValue = ""
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "NewType"
        Me.DataColumn4.DefaultValue = ""
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "NewZonaIdronica"
        Me.DataColumn11.DefaultValue = ""
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "NewDomain"
        Me.DataColumn12.DefaultValue = ""
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "NewNomeEsteso"
        Me.DataColumn13.DefaultValue = ""
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "s1"
        Me.DataColumn14.DefaultValue = ""
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "s2"
        Me.DataColumn15.DefaultValue = ""
        '
        'DataColumn16
        '
        Me.DataColumn16.ColumnName = "s3"
        Me.DataColumn16.DefaultValue = ""
        '
        'DataColumn17
        '
        Me.DataColumn17.ColumnName = "s4"
        Me.DataColumn17.DefaultValue = ""
        '
        'DataColumn18
        '
        Me.DataColumn18.ColumnName = "s5"
        Me.DataColumn18.DefaultValue = ""
        '
        'DataColumn19
        '
        Me.DataColumn19.ColumnName = "s6"
        Me.DataColumn19.DefaultValue = ""
        '
        'DataColumn20
        '
        Me.DataColumn20.ColumnName = "s7"
        Me.DataColumn20.DefaultValue = ""
        '
        'DataColumn21
        '
        Me.DataColumn21.ColumnName = "s8"
        Me.DataColumn21.DefaultValue = ""
        '
        'DataColumn22
        '
        Me.DataColumn22.ColumnName = "s9"
        Me.DataColumn22.DefaultValue = ""
        '
        'DataColumn23
        '
        Me.DataColumn23.ColumnName = "s10"
        Me.DataColumn23.DefaultValue = ""
        '
        'DataColumn24
        '
        Me.DataColumn24.ColumnName = "AddressMaster"
        Me.DataColumn24.DefaultValue = ""
        '
        'DataColumn25
        '
        Me.DataColumn25.ColumnName = "AccessPoint"
        Me.DataColumn25.DefaultValue = ""
        '
        'DataColumn26
        '
        Me.DataColumn26.ColumnName = "TimeTXAccessPoint"
        Me.DataColumn26.DefaultValue = "0"
        '
        'DataColumn27
        '
        Me.DataColumn27.ColumnName = "newS1"
        Me.DataColumn27.DefaultValue = "0"
        '
        'DataColumn28
        '
        Me.DataColumn28.ColumnName = "newS2"
        Me.DataColumn28.DefaultValue = "0"
        '
        'DataColumn29
        '
        Me.DataColumn29.ColumnName = "newS3"
        Me.DataColumn29.DefaultValue = "0"
        '
        'DataColumn30
        '
        Me.DataColumn30.ColumnName = "newS4"
        Me.DataColumn30.DefaultValue = "0"
        '
        'DataColumn31
        '
        Me.DataColumn31.ColumnName = "newS5"
        Me.DataColumn31.DefaultValue = "0"
        '
        'DataColumn32
        '
        Me.DataColumn32.ColumnName = "newS6"
        Me.DataColumn32.DefaultValue = "0"
        '
        'DataColumn33
        '
        Me.DataColumn33.ColumnName = "newS7"
        Me.DataColumn33.DefaultValue = "0"
        '
        'DataColumn34
        '
        Me.DataColumn34.ColumnName = "newS8"
        Me.DataColumn34.DefaultValue = "0"
        '
        'DataColumn35
        '
        Me.DataColumn35.ColumnName = "newS9"
        Me.DataColumn35.DefaultValue = "0"
        '
        'DataColumn36
        '
        Me.DataColumn36.ColumnName = "newS10"
        Me.DataColumn36.DefaultValue = "0"
        '
        'DataColumn37
        '
        Me.DataColumn37.ColumnName = "newAccessPoint"
        Me.DataColumn37.DefaultValue = "0"
        '
        'DataColumn38
        '
        Me.DataColumn38.ColumnName = "newTXAccessPoint"
        Me.DataColumn38.DefaultValue = ""
        '
        'DataColumn39
        '
        Me.DataColumn39.ColumnName = "newAddressMaster"
        Me.DataColumn39.DefaultValue = "0"
        '
        'DataColumn40
        '
        Me.DataColumn40.ColumnName = "SHORT"
        '
        'DataColumn41
        '
        Me.DataColumn41.ColumnName = "na1"
        Me.DataColumn41.DefaultValue = ""
        '
        'DataColumn42
        '
        Me.DataColumn42.ColumnName = "na2"
        Me.DataColumn42.DefaultValue = ""
        '
        'DataColumn43
        '
        Me.DataColumn43.ColumnName = "na3"
        Me.DataColumn43.DefaultValue = ""
        '
        'DataColumn44
        '
        Me.DataColumn44.ColumnName = "na4"
        Me.DataColumn44.DefaultValue = ""
        '
        'DataColumn45
        '
        Me.DataColumn45.ColumnName = "na5"
        Me.DataColumn45.DefaultValue = ""
        '
        'DataColumn46
        '
        Me.DataColumn46.ColumnName = "na6"
        Me.DataColumn46.DefaultValue = ""
        '
        'DataColumn47
        '
        Me.DataColumn47.ColumnName = "na7"
        Me.DataColumn47.DefaultValue = ""
        '
        'DataColumn48
        '
        Me.DataColumn48.ColumnName = "na8"
        Me.DataColumn48.DefaultValue = ""
        '
        'DataColumn49
        '
        Me.DataColumn49.ColumnName = "na9"
        Me.DataColumn49.DefaultValue = ""
        '
        'DataColumn50
        '
        Me.DataColumn50.ColumnName = "na10"
        Me.DataColumn50.DefaultValue = ""
        '
        'DataColumn51
        '
        Me.DataColumn51.ColumnName = "Status"
        Me.DataColumn51.DefaultValue = ""
        '
        'DataColumn52
        '
        Me.DataColumn52.ColumnName = "Rel"
        Me.DataColumn52.DefaultValue = ""
        '
        'DataColumn53
        '
        Me.DataColumn53.ColumnName = "Link"
        Me.DataColumn53.DefaultValue = "0"
        '
        'DataColumn54
        '
        Me.DataColumn54.ColumnName = "Modificato"
        Me.DataColumn54.DefaultValue = ""
        '
        'DataColumn55
        '
        Me.DataColumn55.ColumnName = "Terminale"
        Me.DataColumn55.DefaultValue = ""
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "dignum"
        Me.DataColumn5.DefaultValue = "0"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "intnum"
        Me.DataColumn6.DefaultValue = "0"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "ananum"
        Me.DataColumn7.DefaultValue = "0"
        '
        'DataColumn56
        '
        Me.DataColumn56.ColumnName = "error"
        Me.DataColumn56.DefaultValue = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 22)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Devices On Network"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(311, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 22)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Current Domain"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button5.Location = New System.Drawing.Point(7, 473)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 58)
        Me.Button5.TabIndex = 15
        Me.Button5.Text = "&Start Search"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button5, "Search device on local Network")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(851, 473)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(108, 58)
        Me.Button8.TabIndex = 20
        Me.Button8.Text = "Back"
        Me.ToolTip1.SetToolTip(Me.Button8, "Close window")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        Me.ToolStripButton5.ToolTipText = "Start View"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "ToolStripButton6"
        Me.ToolStripButton6.ToolTipText = "Stop View"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Apply"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "Rename Zone"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "Remove Zone"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Clear All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button9.Location = New System.Drawing.Point(103, 473)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(90, 58)
        Me.Button9.TabIndex = 21
        Me.Button9.Text = "&New Node"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button9, "Search new device from Service Network")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TimerReadEntry
        '
        Me.TimerReadEntry.Interval = 1000
        '
        'TimerLamp
        '
        Me.TimerLamp.Interval = 500
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 545)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(967, 22)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Ready"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Data1
        '
        Me.Data1.AllowDrop = True
        Me.Data1.AllowUserToAddRows = False
        Me.Data1.AllowUserToDeleteRows = False
        Me.Data1.AllowUserToOrderColumns = True
        Me.Data1.AllowUserToResizeColumns = False
        Me.Data1.AllowUserToResizeRows = False
        Me.Data1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Data1.AutoGenerateColumns = False
        Me.Data1.BackgroundColor = System.Drawing.Color.White
        Me.Data1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Data1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Data1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Data1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ADDRESSDataGridViewTextBoxColumn, Me.Rel, Me.MACDataGridViewTextBoxColumn, Me.DataGridViewTextBoxColumn1, Me.TYPEDataGridViewTextBoxColumn, Me.DominioDataGridViewTextBoxColumn, Me.ZonaIdronicaDataGridViewTextBoxColumn, Me.NomeEstesoDataGridViewTextBoxColumn, Me.Link, Me.NewType, Me.NewZonaIdronica, Me.NewDomain, Me.NewNomeEsteso, Me.s1, Me.s2, Me.s3, Me.s4, Me.s5, Me.s6, Me.s7, Me.s8, Me.s9, Me.s10, Me.AddressMaster, Me.AccessPoint, Me.TimeTXAccessPoint, Me.newS1, Me.newS2, Me.newS3, Me.newS4, Me.newS5, Me.newS6, Me.newS7, Me.newS8, Me.newS9, Me.newS10, Me.newAccessPoint, Me.newTXAccessPoint, Me.newAddressMaster, Me.na1, Me.na2, Me.na3, Me.na4, Me.na5, Me.na6, Me.na7, Me.na8, Me.na9, Me.na10, Me.Modificato})
        Me.Data1.DataMember = "Device"
        Me.Data1.DataSource = Me.Router
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Data1.DefaultCellStyle = DataGridViewCellStyle8
        Me.Data1.Location = New System.Drawing.Point(7, 37)
        Me.Data1.MultiSelect = False
        Me.Data1.Name = "Data1"
        Me.Data1.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Data1.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.Data1.RowHeadersVisible = False
        Me.Data1.RowHeadersWidth = 20
        Me.Data1.RowTemplate.Height = 18
        Me.Data1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Data1.Size = New System.Drawing.Size(298, 426)
        Me.Data1.TabIndex = 24
        '
        'ADDRESSDataGridViewTextBoxColumn
        '
        Me.ADDRESSDataGridViewTextBoxColumn.DataPropertyName = "ADDRESS"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ADDRESSDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.ADDRESSDataGridViewTextBoxColumn.HeaderText = "ADD"
        Me.ADDRESSDataGridViewTextBoxColumn.Name = "ADDRESSDataGridViewTextBoxColumn"
        Me.ADDRESSDataGridViewTextBoxColumn.ReadOnly = True
        Me.ADDRESSDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ADDRESSDataGridViewTextBoxColumn.Width = 40
        '
        'Rel
        '
        Me.Rel.DataPropertyName = "Rel"
        Me.Rel.HeaderText = "R.S."
        Me.Rel.Name = "Rel"
        Me.Rel.ReadOnly = True
        Me.Rel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Rel.Visible = False
        Me.Rel.Width = 60
        '
        'MACDataGridViewTextBoxColumn
        '
        Me.MACDataGridViewTextBoxColumn.DataPropertyName = "MAC"
        Me.MACDataGridViewTextBoxColumn.HeaderText = "Device MAC"
        Me.MACDataGridViewTextBoxColumn.Name = "MACDataGridViewTextBoxColumn"
        Me.MACDataGridViewTextBoxColumn.ReadOnly = True
        Me.MACDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.MACDataGridViewTextBoxColumn.Visible = False
        Me.MACDataGridViewTextBoxColumn.Width = 130
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "SHORT"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Short"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'TYPEDataGridViewTextBoxColumn
        '
        Me.TYPEDataGridViewTextBoxColumn.DataPropertyName = "TYPE"
        Me.TYPEDataGridViewTextBoxColumn.HeaderText = "Device Type"
        Me.TYPEDataGridViewTextBoxColumn.Name = "TYPEDataGridViewTextBoxColumn"
        Me.TYPEDataGridViewTextBoxColumn.ReadOnly = True
        Me.TYPEDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TYPEDataGridViewTextBoxColumn.Width = 85
        '
        'DominioDataGridViewTextBoxColumn
        '
        Me.DominioDataGridViewTextBoxColumn.DataPropertyName = "Dominio"
        Me.DominioDataGridViewTextBoxColumn.HeaderText = "Domain Name"
        Me.DominioDataGridViewTextBoxColumn.Name = "DominioDataGridViewTextBoxColumn"
        Me.DominioDataGridViewTextBoxColumn.ReadOnly = True
        Me.DominioDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DominioDataGridViewTextBoxColumn.Visible = False
        Me.DominioDataGridViewTextBoxColumn.Width = 130
        '
        'ZonaIdronicaDataGridViewTextBoxColumn
        '
        Me.ZonaIdronicaDataGridViewTextBoxColumn.DataPropertyName = "ZonaIdronica"
        Me.ZonaIdronicaDataGridViewTextBoxColumn.HeaderText = "Zone Name"
        Me.ZonaIdronicaDataGridViewTextBoxColumn.Name = "ZonaIdronicaDataGridViewTextBoxColumn"
        Me.ZonaIdronicaDataGridViewTextBoxColumn.ReadOnly = True
        Me.ZonaIdronicaDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ZonaIdronicaDataGridViewTextBoxColumn.Visible = False
        Me.ZonaIdronicaDataGridViewTextBoxColumn.Width = 130
        '
        'NomeEstesoDataGridViewTextBoxColumn
        '
        Me.NomeEstesoDataGridViewTextBoxColumn.DataPropertyName = "NomeEsteso"
        Me.NomeEstesoDataGridViewTextBoxColumn.HeaderText = "Device Name"
        Me.NomeEstesoDataGridViewTextBoxColumn.Name = "NomeEstesoDataGridViewTextBoxColumn"
        Me.NomeEstesoDataGridViewTextBoxColumn.ReadOnly = True
        Me.NomeEstesoDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NomeEstesoDataGridViewTextBoxColumn.Visible = False
        Me.NomeEstesoDataGridViewTextBoxColumn.Width = 130
        '
        'Link
        '
        Me.Link.DataPropertyName = "Link"
        Me.Link.HeaderText = "Link"
        Me.Link.Name = "Link"
        Me.Link.ReadOnly = True
        Me.Link.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Link.Width = 125
        '
        'NewType
        '
        Me.NewType.DataPropertyName = "NewType"
        Me.NewType.HeaderText = "NewType"
        Me.NewType.Name = "NewType"
        Me.NewType.ReadOnly = True
        Me.NewType.Visible = False
        '
        'NewZonaIdronica
        '
        Me.NewZonaIdronica.DataPropertyName = "NewZonaIdronica"
        Me.NewZonaIdronica.HeaderText = "NewZonaIdronica"
        Me.NewZonaIdronica.Name = "NewZonaIdronica"
        Me.NewZonaIdronica.ReadOnly = True
        Me.NewZonaIdronica.Visible = False
        '
        'NewDomain
        '
        Me.NewDomain.DataPropertyName = "NewDomain"
        Me.NewDomain.HeaderText = "NewDomain"
        Me.NewDomain.Name = "NewDomain"
        Me.NewDomain.ReadOnly = True
        Me.NewDomain.Visible = False
        '
        'NewNomeEsteso
        '
        Me.NewNomeEsteso.DataPropertyName = "NewNomeEsteso"
        Me.NewNomeEsteso.HeaderText = "NewNomeEsteso"
        Me.NewNomeEsteso.Name = "NewNomeEsteso"
        Me.NewNomeEsteso.ReadOnly = True
        Me.NewNomeEsteso.Visible = False
        '
        's1
        '
        Me.s1.DataPropertyName = "s1"
        Me.s1.HeaderText = "s1"
        Me.s1.Name = "s1"
        Me.s1.ReadOnly = True
        Me.s1.Visible = False
        '
        's2
        '
        Me.s2.DataPropertyName = "s2"
        Me.s2.HeaderText = "s2"
        Me.s2.Name = "s2"
        Me.s2.ReadOnly = True
        Me.s2.Visible = False
        '
        's3
        '
        Me.s3.DataPropertyName = "s3"
        Me.s3.HeaderText = "s3"
        Me.s3.Name = "s3"
        Me.s3.ReadOnly = True
        Me.s3.Visible = False
        '
        's4
        '
        Me.s4.DataPropertyName = "s4"
        Me.s4.HeaderText = "s4"
        Me.s4.Name = "s4"
        Me.s4.ReadOnly = True
        Me.s4.Visible = False
        '
        's5
        '
        Me.s5.DataPropertyName = "s5"
        Me.s5.HeaderText = "s5"
        Me.s5.Name = "s5"
        Me.s5.ReadOnly = True
        Me.s5.Visible = False
        '
        's6
        '
        Me.s6.DataPropertyName = "s6"
        Me.s6.HeaderText = "s6"
        Me.s6.Name = "s6"
        Me.s6.ReadOnly = True
        Me.s6.Visible = False
        '
        's7
        '
        Me.s7.DataPropertyName = "s7"
        Me.s7.HeaderText = "s7"
        Me.s7.Name = "s7"
        Me.s7.ReadOnly = True
        Me.s7.Visible = False
        '
        's8
        '
        Me.s8.DataPropertyName = "s8"
        Me.s8.HeaderText = "s8"
        Me.s8.Name = "s8"
        Me.s8.ReadOnly = True
        Me.s8.Visible = False
        '
        's9
        '
        Me.s9.DataPropertyName = "s9"
        Me.s9.HeaderText = "s9"
        Me.s9.Name = "s9"
        Me.s9.ReadOnly = True
        Me.s9.Visible = False
        '
        's10
        '
        Me.s10.DataPropertyName = "s10"
        Me.s10.HeaderText = "s10"
        Me.s10.Name = "s10"
        Me.s10.ReadOnly = True
        Me.s10.Visible = False
        '
        'AddressMaster
        '
        Me.AddressMaster.DataPropertyName = "AddressMaster"
        Me.AddressMaster.HeaderText = "AddressMaster"
        Me.AddressMaster.Name = "AddressMaster"
        Me.AddressMaster.ReadOnly = True
        Me.AddressMaster.Visible = False
        '
        'AccessPoint
        '
        Me.AccessPoint.DataPropertyName = "AccessPoint"
        Me.AccessPoint.HeaderText = "AccessPoint"
        Me.AccessPoint.Name = "AccessPoint"
        Me.AccessPoint.ReadOnly = True
        Me.AccessPoint.Visible = False
        '
        'TimeTXAccessPoint
        '
        Me.TimeTXAccessPoint.DataPropertyName = "TimeTXAccessPoint"
        Me.TimeTXAccessPoint.HeaderText = "TimeTXAccessPoint"
        Me.TimeTXAccessPoint.Name = "TimeTXAccessPoint"
        Me.TimeTXAccessPoint.ReadOnly = True
        Me.TimeTXAccessPoint.Visible = False
        '
        'newS1
        '
        Me.newS1.DataPropertyName = "newS1"
        Me.newS1.HeaderText = "newS1"
        Me.newS1.Name = "newS1"
        Me.newS1.ReadOnly = True
        Me.newS1.Visible = False
        '
        'newS2
        '
        Me.newS2.DataPropertyName = "newS2"
        Me.newS2.HeaderText = "newS2"
        Me.newS2.Name = "newS2"
        Me.newS2.ReadOnly = True
        Me.newS2.Visible = False
        '
        'newS3
        '
        Me.newS3.DataPropertyName = "newS3"
        Me.newS3.HeaderText = "newS3"
        Me.newS3.Name = "newS3"
        Me.newS3.ReadOnly = True
        Me.newS3.Visible = False
        '
        'newS4
        '
        Me.newS4.DataPropertyName = "newS4"
        Me.newS4.HeaderText = "newS4"
        Me.newS4.Name = "newS4"
        Me.newS4.ReadOnly = True
        Me.newS4.Visible = False
        '
        'newS5
        '
        Me.newS5.DataPropertyName = "newS5"
        Me.newS5.HeaderText = "newS5"
        Me.newS5.Name = "newS5"
        Me.newS5.ReadOnly = True
        Me.newS5.Visible = False
        '
        'newS6
        '
        Me.newS6.DataPropertyName = "newS6"
        Me.newS6.HeaderText = "newS6"
        Me.newS6.Name = "newS6"
        Me.newS6.ReadOnly = True
        Me.newS6.Visible = False
        '
        'newS7
        '
        Me.newS7.DataPropertyName = "newS7"
        Me.newS7.HeaderText = "newS7"
        Me.newS7.Name = "newS7"
        Me.newS7.ReadOnly = True
        Me.newS7.Visible = False
        '
        'newS8
        '
        Me.newS8.DataPropertyName = "newS8"
        Me.newS8.HeaderText = "newS8"
        Me.newS8.Name = "newS8"
        Me.newS8.ReadOnly = True
        Me.newS8.Visible = False
        '
        'newS9
        '
        Me.newS9.DataPropertyName = "newS9"
        Me.newS9.HeaderText = "newS9"
        Me.newS9.Name = "newS9"
        Me.newS9.ReadOnly = True
        Me.newS9.Visible = False
        '
        'newS10
        '
        Me.newS10.DataPropertyName = "newS10"
        Me.newS10.HeaderText = "newS10"
        Me.newS10.Name = "newS10"
        Me.newS10.ReadOnly = True
        Me.newS10.Visible = False
        '
        'newAccessPoint
        '
        Me.newAccessPoint.DataPropertyName = "newAccessPoint"
        Me.newAccessPoint.HeaderText = "newAccessPoint"
        Me.newAccessPoint.Name = "newAccessPoint"
        Me.newAccessPoint.ReadOnly = True
        Me.newAccessPoint.Visible = False
        '
        'newTXAccessPoint
        '
        Me.newTXAccessPoint.DataPropertyName = "newTXAccessPoint"
        Me.newTXAccessPoint.HeaderText = "newTXAccessPoint"
        Me.newTXAccessPoint.Name = "newTXAccessPoint"
        Me.newTXAccessPoint.ReadOnly = True
        Me.newTXAccessPoint.Visible = False
        '
        'newAddressMaster
        '
        Me.newAddressMaster.DataPropertyName = "newAddressMaster"
        Me.newAddressMaster.HeaderText = "newAddressMaster"
        Me.newAddressMaster.Name = "newAddressMaster"
        Me.newAddressMaster.ReadOnly = True
        Me.newAddressMaster.Visible = False
        '
        'na1
        '
        Me.na1.DataPropertyName = "na1"
        Me.na1.HeaderText = "na1"
        Me.na1.Name = "na1"
        Me.na1.ReadOnly = True
        Me.na1.Visible = False
        Me.na1.Width = 60
        '
        'na2
        '
        Me.na2.DataPropertyName = "na2"
        Me.na2.HeaderText = "na2"
        Me.na2.Name = "na2"
        Me.na2.ReadOnly = True
        Me.na2.Visible = False
        Me.na2.Width = 60
        '
        'na3
        '
        Me.na3.DataPropertyName = "na3"
        Me.na3.HeaderText = "na3"
        Me.na3.Name = "na3"
        Me.na3.ReadOnly = True
        Me.na3.Visible = False
        Me.na3.Width = 60
        '
        'na4
        '
        Me.na4.DataPropertyName = "na4"
        Me.na4.HeaderText = "na4"
        Me.na4.Name = "na4"
        Me.na4.ReadOnly = True
        Me.na4.Visible = False
        Me.na4.Width = 60
        '
        'na5
        '
        Me.na5.DataPropertyName = "na5"
        Me.na5.HeaderText = "na5"
        Me.na5.Name = "na5"
        Me.na5.ReadOnly = True
        Me.na5.Visible = False
        Me.na5.Width = 60
        '
        'na6
        '
        Me.na6.DataPropertyName = "na6"
        Me.na6.HeaderText = "na6"
        Me.na6.Name = "na6"
        Me.na6.ReadOnly = True
        Me.na6.Visible = False
        Me.na6.Width = 60
        '
        'na7
        '
        Me.na7.DataPropertyName = "na7"
        Me.na7.HeaderText = "na7"
        Me.na7.Name = "na7"
        Me.na7.ReadOnly = True
        Me.na7.Visible = False
        Me.na7.Width = 60
        '
        'na8
        '
        Me.na8.DataPropertyName = "na8"
        Me.na8.HeaderText = "na8"
        Me.na8.Name = "na8"
        Me.na8.ReadOnly = True
        Me.na8.Visible = False
        Me.na8.Width = 60
        '
        'na9
        '
        Me.na9.DataPropertyName = "na9"
        Me.na9.HeaderText = "na9"
        Me.na9.Name = "na9"
        Me.na9.ReadOnly = True
        Me.na9.Visible = False
        Me.na9.Width = 60
        '
        'na10
        '
        Me.na10.DataPropertyName = "na10"
        Me.na10.HeaderText = "na10"
        Me.na10.Name = "na10"
        Me.na10.ReadOnly = True
        Me.na10.Visible = False
        Me.na10.Width = 60
        '
        'Modificato
        '
        Me.Modificato.DataPropertyName = "Modificato"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modificato.DefaultCellStyle = DataGridViewCellStyle2
        Me.Modificato.HeaderText = ""
        Me.Modificato.Name = "Modificato"
        Me.Modificato.ReadOnly = True
        Me.Modificato.Width = 20
        '
        'TimerRead
        '
        Me.TimerRead.Interval = 500
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(413, 13)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 23)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "Change"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.Location = New System.Drawing.Point(535, 473)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(108, 58)
        Me.Button4.TabIndex = 27
        Me.Button4.Text = "&Update Network"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button4, "Update the network structure")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(477, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 22)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "no name"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.property_short)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.property_mac)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.property_softrel)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.property_time)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Property_ZoneName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.property_Address)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.property_name)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(652, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 224)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Router Property and commands"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Info
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(16, 91)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 20)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Device SHORT Address"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'property_short
        '
        Me.property_short.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold)
        Me.property_short.ForeColor = System.Drawing.Color.Black
        Me.property_short.Location = New System.Drawing.Point(158, 91)
        Me.property_short.MaxLength = 16
        Me.property_short.Name = "property_short"
        Me.property_short.Size = New System.Drawing.Size(140, 21)
        Me.property_short.TabIndex = 40
        Me.property_short.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Info
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(16, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 20)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Device MAC"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'property_mac
        '
        Me.property_mac.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold)
        Me.property_mac.ForeColor = System.Drawing.Color.Black
        Me.property_mac.Location = New System.Drawing.Point(158, 68)
        Me.property_mac.MaxLength = 16
        Me.property_mac.Name = "property_mac"
        Me.property_mac.Size = New System.Drawing.Size(140, 21)
        Me.property_mac.TabIndex = 38
        Me.property_mac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Info
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(16, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 20)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Software Rel."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'property_softrel
        '
        Me.property_softrel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.property_softrel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.property_softrel.Location = New System.Drawing.Point(158, 136)
        Me.property_softrel.MaxLength = 16
        Me.property_softrel.Name = "property_softrel"
        Me.property_softrel.ReadOnly = True
        Me.property_softrel.Size = New System.Drawing.Size(140, 20)
        Me.property_softrel.TabIndex = 35
        Me.property_softrel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Info
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(16, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 20)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Time to Access Point (min)"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'property_time
        '
        Me.property_time.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.property_time.ForeColor = System.Drawing.Color.Black
        Me.property_time.Location = New System.Drawing.Point(158, 184)
        Me.property_time.MaxLength = 16
        Me.property_time.Name = "property_time"
        Me.property_time.Size = New System.Drawing.Size(140, 20)
        Me.property_time.TabIndex = 14
        Me.property_time.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"true", "false"})
        Me.ComboBox1.Location = New System.Drawing.Point(158, 159)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(140, 21)
        Me.ComboBox1.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Info
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(16, 159)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 20)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "With Access Point"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Info
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(16, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Idronic Zone Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Property_ZoneName
        '
        Me.Property_ZoneName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Property_ZoneName.ForeColor = System.Drawing.Color.Black
        Me.Property_ZoneName.Location = New System.Drawing.Point(158, 24)
        Me.Property_ZoneName.MaxLength = 16
        Me.Property_ZoneName.Name = "Property_ZoneName"
        Me.Property_ZoneName.Size = New System.Drawing.Size(140, 20)
        Me.Property_ZoneName.TabIndex = 7
        Me.Property_ZoneName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(16, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 20)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Address"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'property_Address
        '
        Me.property_Address.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.property_Address.ForeColor = System.Drawing.Color.Black
        Me.property_Address.Location = New System.Drawing.Point(158, 114)
        Me.property_Address.MaxLength = 16
        Me.property_Address.Name = "property_Address"
        Me.property_Address.Size = New System.Drawing.Size(140, 20)
        Me.property_Address.TabIndex = 5
        Me.property_Address.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Info
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(16, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Device Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'property_name
        '
        Me.property_name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.property_name.ForeColor = System.Drawing.Color.Black
        Me.property_name.Location = New System.Drawing.Point(158, 46)
        Me.property_name.MaxLength = 16
        Me.property_name.Name = "property_name"
        Me.property_name.Size = New System.Drawing.Size(140, 20)
        Me.property_name.TabIndex = 0
        Me.property_name.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(159, 145)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(136, 34)
        Me.Button3.TabIndex = 30
        Me.Button3.Text = "Upgrade"
        Me.Button3.UseVisualStyleBackColor = False
        Me.Button3.Visible = False
        '
        'TimerWrite
        '
        Me.TimerWrite.Interval = 500
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button10.Location = New System.Drawing.Point(423, 473)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(106, 58)
        Me.Button10.TabIndex = 33
        Me.Button10.Text = "S&ave Configuration"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button10, "Save the current configuration to file")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button11.Location = New System.Drawing.Point(311, 473)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(106, 58)
        Me.Button11.TabIndex = 32
        Me.Button11.Text = "&Load Configuration"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button11, "Load a configuration from file")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button13.BackColor = System.Drawing.SystemColors.Control
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button13.Location = New System.Drawing.Point(199, 473)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(106, 58)
        Me.Button13.TabIndex = 35
        Me.Button13.Text = "&Refresh Link Level"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button13, "Refresh the link level for each router")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.BackColor = System.Drawing.Color.White
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(311, 37)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(330, 426)
        Me.TreeView1.TabIndex = 36
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_1, Me.menu_2, Me.menu_3, Me.menu_5, Me.menu_4, Me.menu_6})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 158)
        '
        'menu_1
        '
        Me.menu_1.Name = "menu_1"
        Me.menu_1.Size = New System.Drawing.Size(152, 22)
        Me.menu_1.Text = "Service Data"
        '
        'menu_2
        '
        Me.menu_2.Name = "menu_2"
        Me.menu_2.Size = New System.Drawing.Size(152, 22)
        Me.menu_2.Text = "Reset"
        '
        'menu_3
        '
        Me.menu_3.Name = "menu_3"
        Me.menu_3.Size = New System.Drawing.Size(152, 22)
        Me.menu_3.Text = "Identify"
        '
        'menu_5
        '
        Me.menu_5.Name = "menu_5"
        Me.menu_5.Size = New System.Drawing.Size(152, 22)
        Me.menu_5.Text = "Stop Identify"
        '
        'menu_4
        '
        Me.menu_4.Name = "menu_4"
        Me.menu_4.Size = New System.Drawing.Size(152, 22)
        Me.menu_4.Text = "Dissociates"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Location = New System.Drawing.Point(652, 250)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(307, 69)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Network Command"
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Location = New System.Drawing.Point(97, 22)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(108, 34)
        Me.Button7.TabIndex = 1
        Me.Button7.Text = "Open Network"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TimerChange
        '
        Me.TimerChange.Interval = 500
        '
        'Button15
        '
        Me.Button15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button15.Location = New System.Drawing.Point(649, 473)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(133, 58)
        Me.Button15.TabIndex = 38
        Me.Button15.Text = "&Print Network Structure"
        Me.Button15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button15, "Print the data table")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'menu_6
        '
        Me.menu_6.Name = "menu_6"
        Me.menu_6.Size = New System.Drawing.Size(152, 22)
        Me.menu_6.Text = "Delete"
        '
        'Network_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button8
        Me.ClientSize = New System.Drawing.Size(967, 567)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Data1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.MinimumSize = New System.Drawing.Size(983, 600)
        Me.Name = "Network_Data"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Network Structure"
        CType(Me.Router, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Device, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Data1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
