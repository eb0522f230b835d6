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
        Me.txtRBLatS = New System.Windows.Forms.TextBox
        Me.label19 = New System.Windows.Forms.Label
        Me.panelMapView = New System.Windows.Forms.Panel
        Me.panel3 = New System.Windows.Forms.Panel
        Me.label18 = New System.Windows.Forms.Label
        Me.panel4 = New System.Windows.Forms.Panel
        Me.btnCacel = New System.Windows.Forms.Button
        Me.btnArea = New System.Windows.Forms.Button
        Me.btnLength = New System.Windows.Forms.Button
        Me.groupBox2 = New System.Windows.Forms.GroupBox
        Me.labelUnit = New System.Windows.Forms.Label
        Me.txtResult = New System.Windows.Forms.TextBox
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.listView1 = New System.Windows.Forms.ListView
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.columnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.txtRBLatM = New System.Windows.Forms.TextBox
        Me.label20 = New System.Windows.Forms.Label
        Me.txtRBLatD = New System.Windows.Forms.TextBox
        Me.label14 = New System.Windows.Forms.Label
        Me.label5 = New System.Windows.Forms.Label
        Me.label21 = New System.Windows.Forms.Label
        Me.btnDraw = New System.Windows.Forms.Button
        Me.radioDMS = New System.Windows.Forms.RadioButton
        Me.radioDegree = New System.Windows.Forms.RadioButton
        Me.comboMapKind = New System.Windows.Forms.ComboBox
        Me.txtRBLonS = New System.Windows.Forms.TextBox
        Me.label15 = New System.Windows.Forms.Label
        Me.txtRBLonM = New System.Windows.Forms.TextBox
        Me.label16 = New System.Windows.Forms.Label
        Me.txtRBLonD = New System.Windows.Forms.TextBox
        Me.label17 = New System.Windows.Forms.Label
        Me.label10 = New System.Windows.Forms.Label
        Me.txtLTLatS = New System.Windows.Forms.TextBox
        Me.label11 = New System.Windows.Forms.Label
        Me.txtLTLatM = New System.Windows.Forms.TextBox
        Me.label12 = New System.Windows.Forms.Label
        Me.panel5 = New System.Windows.Forms.Panel
        Me.txtLTLatD = New System.Windows.Forms.TextBox
        Me.label13 = New System.Windows.Forms.Label
        Me.label9 = New System.Windows.Forms.Label
        Me.txtLTLonS = New System.Windows.Forms.TextBox
        Me.label8 = New System.Windows.Forms.Label
        Me.txtLTLonM = New System.Windows.Forms.TextBox
        Me.txtRBLon = New System.Windows.Forms.TextBox
        Me.label7 = New System.Windows.Forms.Label
        Me.txtLTLonD = New System.Windows.Forms.TextBox
        Me.panelDMS = New System.Windows.Forms.Panel
        Me.label6 = New System.Windows.Forms.Label
        Me.panel2 = New System.Windows.Forms.Panel
        Me.panelDegree = New System.Windows.Forms.Panel
        Me.label1 = New System.Windows.Forms.Label
        Me.txtLTLon = New System.Windows.Forms.TextBox
        Me.txtLTLat = New System.Windows.Forms.TextBox
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.txtRBLat = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.panel1 = New System.Windows.Forms.Panel
        Me.labelUserStatus = New System.Windows.Forms.Label
        Me.labelHomePage = New System.Windows.Forms.Label
        Me.richTxtAbout = New System.Windows.Forms.RichTextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panel4.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.panel5.SuspendLayout()
        Me.panelDMS.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.panelDegree.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRBLatS
        '
        Me.txtRBLatS.Location = New System.Drawing.Point(408, 35)
        Me.txtRBLatS.Name = "txtRBLatS"
        Me.txtRBLatS.Size = New System.Drawing.Size(29, 19)
        Me.txtRBLatS.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.txtRBLatS, "Second (0 -- 60)")
        '
        'label19
        '
        Me.label19.AutoSize = True
        Me.label19.Location = New System.Drawing.Point(390, 38)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(14, 12)
        Me.label19.TabIndex = 27
        Me.label19.Text = "M"
        '
        'panelMapView
        '
        Me.panelMapView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelMapView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMapView.Location = New System.Drawing.Point(10, 70)
        Me.panelMapView.Name = "panelMapView"
        Me.panelMapView.Size = New System.Drawing.Size(634, 509)
        Me.panelMapView.TabIndex = 9
        '
        'panel3
        '
        Me.panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.panel3.Location = New System.Drawing.Point(0, 70)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(10, 509)
        Me.panel3.TabIndex = 7
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.Location = New System.Drawing.Point(440, 38)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(12, 12)
        Me.label18.TabIndex = 29
        Me.label18.Text = "S"
        '
        'panel4
        '
        Me.panel4.Controls.Add(Me.btnCacel)
        Me.panel4.Controls.Add(Me.btnArea)
        Me.panel4.Controls.Add(Me.btnLength)
        Me.panel4.Controls.Add(Me.groupBox2)
        Me.panel4.Controls.Add(Me.groupBox1)
        Me.panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.panel4.Location = New System.Drawing.Point(644, 70)
        Me.panel4.Name = "panel4"
        Me.panel4.Size = New System.Drawing.Size(250, 509)
        Me.panel4.TabIndex = 8
        '
        'btnCacel
        '
        Me.btnCacel.Enabled = False
        Me.btnCacel.Location = New System.Drawing.Point(166, 476)
        Me.btnCacel.Name = "btnCacel"
        Me.btnCacel.Size = New System.Drawing.Size(75, 23)
        Me.btnCacel.TabIndex = 5
        Me.btnCacel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCacel, "Cancel Measuring")
        Me.btnCacel.UseVisualStyleBackColor = True
        '
        'btnArea
        '
        Me.btnArea.Enabled = False
        Me.btnArea.Location = New System.Drawing.Point(85, 476)
        Me.btnArea.Name = "btnArea"
        Me.btnArea.Size = New System.Drawing.Size(75, 23)
        Me.btnArea.TabIndex = 4
        Me.btnArea.Text = "Area"
        Me.ToolTip1.SetToolTip(Me.btnArea, "Area Measuring")
        Me.btnArea.UseVisualStyleBackColor = True
        '
        'btnLength
        '
        Me.btnLength.Enabled = False
        Me.btnLength.Location = New System.Drawing.Point(6, 476)
        Me.btnLength.Name = "btnLength"
        Me.btnLength.Size = New System.Drawing.Size(75, 23)
        Me.btnLength.TabIndex = 3
        Me.btnLength.Text = "Length"
        Me.ToolTip1.SetToolTip(Me.btnLength, "Length Measuring")
        Me.btnLength.UseVisualStyleBackColor = True
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.labelUnit)
        Me.groupBox2.Controls.Add(Me.txtResult)
        Me.groupBox2.Enabled = False
        Me.groupBox2.Location = New System.Drawing.Point(6, 402)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(232, 68)
        Me.groupBox2.TabIndex = 2
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Measuring Result"
        '
        'labelUnit
        '
        Me.labelUnit.AutoSize = True
        Me.labelUnit.Location = New System.Drawing.Point(206, 31)
        Me.labelUnit.Name = "labelUnit"
        Me.labelUnit.Size = New System.Drawing.Size(20, 12)
        Me.labelUnit.TabIndex = 1
        Me.labelUnit.Text = "M2"
        '
        'txtResult
        '
        Me.txtResult.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtResult.Location = New System.Drawing.Point(6, 28)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.Size = New System.Drawing.Size(194, 19)
        Me.txtResult.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtResult, "Measuring result")
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.listView1)
        Me.groupBox1.Enabled = False
        Me.groupBox1.Location = New System.Drawing.Point(6, 6)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(232, 390)
        Me.groupBox1.TabIndex = 1
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Point List"
        '
        'listView1
        '
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2})
        Me.listView1.FullRowSelect = True
        Me.listView1.Location = New System.Drawing.Point(6, 18)
        Me.listView1.MultiSelect = False
        Me.listView1.Name = "listView1"
        Me.listView1.Size = New System.Drawing.Size(220, 366)
        Me.listView1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.listView1, "Point list for measuring")
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.Details
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Longitude"
        Me.columnHeader1.Width = 101
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "Latitude"
        Me.columnHeader2.Width = 96
        '
        'txtRBLatM
        '
        Me.txtRBLatM.Location = New System.Drawing.Point(359, 35)
        Me.txtRBLatM.Name = "txtRBLatM"
        Me.txtRBLatM.Size = New System.Drawing.Size(29, 19)
        Me.txtRBLatM.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.txtRBLatM, "Minute (0 -- 60)")
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Location = New System.Drawing.Point(343, 38)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(13, 12)
        Me.label20.TabIndex = 25
        Me.label20.Text = "D"
        '
        'txtRBLatD
        '
        Me.txtRBLatD.Location = New System.Drawing.Point(312, 35)
        Me.txtRBLatD.Name = "txtRBLatD"
        Me.txtRBLatD.Size = New System.Drawing.Size(29, 19)
        Me.txtRBLatD.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.txtRBLatD, "Degree (-90 -- 90)")
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(440, 10)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(12, 12)
        Me.label14.TabIndex = 22
        Me.label14.Text = "S"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(543, 14)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(54, 12)
        Me.label5.TabIndex = 8
        Me.label5.Text = "Map Kind:"
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Location = New System.Drawing.Point(225, 39)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(89, 12)
        Me.label21.TabIndex = 23
        Me.label21.Text = "Bottom Latitude:"
        '
        'btnDraw
        '
        Me.btnDraw.Location = New System.Drawing.Point(729, 40)
        Me.btnDraw.Name = "btnDraw"
        Me.btnDraw.Size = New System.Drawing.Size(75, 23)
        Me.btnDraw.TabIndex = 12
        Me.btnDraw.Text = "Draw"
        Me.ToolTip1.SetToolTip(Me.btnDraw, "Draw Map")
        Me.btnDraw.UseVisualStyleBackColor = True
        '
        'radioDMS
        '
        Me.radioDMS.AutoSize = True
        Me.radioDMS.Location = New System.Drawing.Point(3, 39)
        Me.radioDMS.Name = "radioDMS"
        Me.radioDMS.Size = New System.Drawing.Size(47, 16)
        Me.radioDMS.TabIndex = 15
        Me.radioDMS.Text = "DMS"
        Me.radioDMS.UseVisualStyleBackColor = True
        '
        'radioDegree
        '
        Me.radioDegree.AutoSize = True
        Me.radioDegree.Checked = True
        Me.radioDegree.Location = New System.Drawing.Point(2, 9)
        Me.radioDegree.Name = "radioDegree"
        Me.radioDegree.Size = New System.Drawing.Size(59, 16)
        Me.radioDegree.TabIndex = 14
        Me.radioDegree.TabStop = True
        Me.radioDegree.Text = "Degree"
        Me.radioDegree.UseVisualStyleBackColor = True
        '
        'comboMapKind
        '
        Me.comboMapKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMapKind.FormattingEnabled = True
        Me.comboMapKind.Items.AddRange(New Object() {"Satellite Map", "Satellite Label Map", "Terrain Map", "Street Map", "China Street Map", "Japan Street Map", "Germany Street Map", "France Street Map", "Russia Street Map", "Spain Street Map", "Norway Street Map", "Italy Street Map", "Finland Street Map", "Netherlands Street Map", "Denmark Street Map", "TaiWan Street Map"})
        Me.comboMapKind.Location = New System.Drawing.Point(603, 11)
        Me.comboMapKind.Name = "comboMapKind"
        Me.comboMapKind.Size = New System.Drawing.Size(199, 20)
        Me.comboMapKind.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.comboMapKind, "Map Kind")
        '
        'txtRBLonS
        '
        Me.txtRBLonS.Location = New System.Drawing.Point(408, 7)
        Me.txtRBLonS.Name = "txtRBLonS"
        Me.txtRBLonS.Size = New System.Drawing.Size(29, 19)
        Me.txtRBLonS.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtRBLonS, "Second (0 -- 60)")
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.Location = New System.Drawing.Point(390, 10)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(14, 12)
        Me.label15.TabIndex = 20
        Me.label15.Text = "M"
        '
        'txtRBLonM
        '
        Me.txtRBLonM.Location = New System.Drawing.Point(359, 7)
        Me.txtRBLonM.Name = "txtRBLonM"
        Me.txtRBLonM.Size = New System.Drawing.Size(29, 19)
        Me.txtRBLonM.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtRBLonM, "Minute (0 -- 60)")
        '
        'label16
        '
        Me.label16.AutoSize = True
        Me.label16.Location = New System.Drawing.Point(343, 10)
        Me.label16.Name = "label16"
        Me.label16.Size = New System.Drawing.Size(13, 12)
        Me.label16.TabIndex = 18
        Me.label16.Text = "D"
        '
        'txtRBLonD
        '
        Me.txtRBLonD.Location = New System.Drawing.Point(312, 7)
        Me.txtRBLonD.Name = "txtRBLonD"
        Me.txtRBLonD.Size = New System.Drawing.Size(29, 19)
        Me.txtRBLonD.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtRBLonD, "Degree (-180 -- 180)")
        '
        'label17
        '
        Me.label17.AutoSize = True
        Me.label17.Location = New System.Drawing.Point(227, 10)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(87, 12)
        Me.label17.TabIndex = 16
        Me.label17.Text = "Right Longitude:"
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(213, 39)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(12, 12)
        Me.label10.TabIndex = 15
        Me.label10.Text = "S"
        '
        'txtLTLatS
        '
        Me.txtLTLatS.Location = New System.Drawing.Point(181, 36)
        Me.txtLTLatS.Name = "txtLTLatS"
        Me.txtLTLatS.Size = New System.Drawing.Size(29, 19)
        Me.txtLTLatS.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtLTLatS, "Second (0 -- 60)")
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(163, 39)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(14, 12)
        Me.label11.TabIndex = 13
        Me.label11.Text = "M"
        '
        'txtLTLatM
        '
        Me.txtLTLatM.Location = New System.Drawing.Point(132, 36)
        Me.txtLTLatM.Name = "txtLTLatM"
        Me.txtLTLatM.Size = New System.Drawing.Size(29, 19)
        Me.txtLTLatM.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtLTLatM, "Minute (0 -- 60)")
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(116, 39)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(13, 12)
        Me.label12.TabIndex = 11
        Me.label12.Text = "D"
        '
        'panel5
        '
        Me.panel5.Controls.Add(Me.radioDMS)
        Me.panel5.Controls.Add(Me.radioDegree)
        Me.panel5.Location = New System.Drawing.Point(3, 3)
        Me.panel5.Name = "panel5"
        Me.panel5.Size = New System.Drawing.Size(64, 61)
        Me.panel5.TabIndex = 13
        '
        'txtLTLatD
        '
        Me.txtLTLatD.Location = New System.Drawing.Point(85, 36)
        Me.txtLTLatD.Name = "txtLTLatD"
        Me.txtLTLatD.Size = New System.Drawing.Size(29, 19)
        Me.txtLTLatD.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtLTLatD, "Degree (-90 -- 90)")
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(4, 39)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(71, 12)
        Me.label13.TabIndex = 9
        Me.label13.Text = "Top Latitude:"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(213, 10)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(12, 12)
        Me.label9.TabIndex = 8
        Me.label9.Text = "S"
        '
        'txtLTLonS
        '
        Me.txtLTLonS.Location = New System.Drawing.Point(181, 7)
        Me.txtLTLonS.Name = "txtLTLonS"
        Me.txtLTLonS.Size = New System.Drawing.Size(29, 19)
        Me.txtLTLonS.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtLTLonS, "Second (0 -- 60)")
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(163, 10)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(14, 12)
        Me.label8.TabIndex = 6
        Me.label8.Text = "M"
        '
        'txtLTLonM
        '
        Me.txtLTLonM.Location = New System.Drawing.Point(132, 7)
        Me.txtLTLonM.Name = "txtLTLonM"
        Me.txtLTLonM.Size = New System.Drawing.Size(29, 19)
        Me.txtLTLonM.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtLTLonM, "Minute (0 -- 60)")
        '
        'txtRBLon
        '
        Me.txtRBLon.Location = New System.Drawing.Point(320, 7)
        Me.txtRBLon.Name = "txtRBLon"
        Me.txtRBLon.Size = New System.Drawing.Size(117, 19)
        Me.txtRBLon.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtRBLon, "Degree (-180 -- 180)")
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(116, 10)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(13, 12)
        Me.label7.TabIndex = 4
        Me.label7.Text = "D"
        '
        'txtLTLonD
        '
        Me.txtLTLonD.Location = New System.Drawing.Point(85, 7)
        Me.txtLTLonD.Name = "txtLTLonD"
        Me.txtLTLonD.Size = New System.Drawing.Size(29, 19)
        Me.txtLTLonD.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtLTLonD, "Degree (-180 -- 180)")
        '
        'panelDMS
        '
        Me.panelDMS.Controls.Add(Me.label18)
        Me.panelDMS.Controls.Add(Me.txtRBLatS)
        Me.panelDMS.Controls.Add(Me.label19)
        Me.panelDMS.Controls.Add(Me.txtRBLatM)
        Me.panelDMS.Controls.Add(Me.label20)
        Me.panelDMS.Controls.Add(Me.txtRBLatD)
        Me.panelDMS.Controls.Add(Me.label21)
        Me.panelDMS.Controls.Add(Me.label14)
        Me.panelDMS.Controls.Add(Me.txtRBLonS)
        Me.panelDMS.Controls.Add(Me.label15)
        Me.panelDMS.Controls.Add(Me.txtRBLonM)
        Me.panelDMS.Controls.Add(Me.label16)
        Me.panelDMS.Controls.Add(Me.txtRBLonD)
        Me.panelDMS.Controls.Add(Me.label17)
        Me.panelDMS.Controls.Add(Me.label10)
        Me.panelDMS.Controls.Add(Me.txtLTLatS)
        Me.panelDMS.Controls.Add(Me.label11)
        Me.panelDMS.Controls.Add(Me.txtLTLatM)
        Me.panelDMS.Controls.Add(Me.label12)
        Me.panelDMS.Controls.Add(Me.txtLTLatD)
        Me.panelDMS.Controls.Add(Me.label13)
        Me.panelDMS.Controls.Add(Me.label9)
        Me.panelDMS.Controls.Add(Me.txtLTLonS)
        Me.panelDMS.Controls.Add(Me.label8)
        Me.panelDMS.Controls.Add(Me.txtLTLonM)
        Me.panelDMS.Controls.Add(Me.label7)
        Me.panelDMS.Controls.Add(Me.txtLTLonD)
        Me.panelDMS.Controls.Add(Me.label6)
        Me.panelDMS.Location = New System.Drawing.Point(70, 4)
        Me.panelDMS.Name = "panelDMS"
        Me.panelDMS.Size = New System.Drawing.Size(458, 66)
        Me.panelDMS.TabIndex = 0
        Me.panelDMS.Visible = False
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(4, 10)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(80, 12)
        Me.label6.TabIndex = 2
        Me.label6.Text = "Left Longitude:"
        '
        'panel2
        '
        Me.panel2.Controls.Add(Me.panelDMS)
        Me.panel2.Controls.Add(Me.panelDegree)
        Me.panel2.Controls.Add(Me.panel5)
        Me.panel2.Controls.Add(Me.btnDraw)
        Me.panel2.Controls.Add(Me.comboMapKind)
        Me.panel2.Controls.Add(Me.label5)
        Me.panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel2.Location = New System.Drawing.Point(0, 0)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(894, 70)
        Me.panel2.TabIndex = 6
        '
        'panelDegree
        '
        Me.panelDegree.Controls.Add(Me.label1)
        Me.panelDegree.Controls.Add(Me.txtLTLon)
        Me.panelDegree.Controls.Add(Me.txtLTLat)
        Me.panelDegree.Controls.Add(Me.label4)
        Me.panelDegree.Controls.Add(Me.label3)
        Me.panelDegree.Controls.Add(Me.txtRBLat)
        Me.panelDegree.Controls.Add(Me.label2)
        Me.panelDegree.Controls.Add(Me.txtRBLon)
        Me.panelDegree.Location = New System.Drawing.Point(73, 3)
        Me.panelDegree.Name = "panelDegree"
        Me.panelDegree.Size = New System.Drawing.Size(455, 61)
        Me.panelDegree.TabIndex = 13
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(4, 10)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(80, 12)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Left Longitude:"
        '
        'txtLTLon
        '
        Me.txtLTLon.Location = New System.Drawing.Point(90, 7)
        Me.txtLTLon.Name = "txtLTLon"
        Me.txtLTLon.Size = New System.Drawing.Size(120, 19)
        Me.txtLTLon.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtLTLon, "Degree (-180 -- 180)")
        '
        'txtLTLat
        '
        Me.txtLTLat.Location = New System.Drawing.Point(90, 38)
        Me.txtLTLat.Name = "txtLTLat"
        Me.txtLTLat.Size = New System.Drawing.Size(120, 19)
        Me.txtLTLat.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtLTLat, "Degree (-90 -- 90)")
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(227, 10)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(87, 12)
        Me.label4.TabIndex = 6
        Me.label4.Text = "Right Longitude:"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(228, 42)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(89, 12)
        Me.label3.TabIndex = 4
        Me.label3.Text = "Bottom Latitude:"
        '
        'txtRBLat
        '
        Me.txtRBLat.Location = New System.Drawing.Point(320, 39)
        Me.txtRBLat.Name = "txtRBLat"
        Me.txtRBLat.Size = New System.Drawing.Size(117, 19)
        Me.txtRBLat.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtRBLat, "Degree (-90 -- 90)")
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(4, 41)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(71, 12)
        Me.label2.TabIndex = 2
        Me.label2.Text = "Top Latitude:"
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.labelUserStatus)
        Me.panel1.Controls.Add(Me.labelHomePage)
        Me.panel1.Controls.Add(Me.richTxtAbout)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel1.Location = New System.Drawing.Point(0, 579)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(894, 64)
        Me.panel1.TabIndex = 5
        '
        'labelUserStatus
        '
        Me.labelUserStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelUserStatus.AutoSize = True
        Me.labelUserStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.labelUserStatus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelUserStatus.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.labelUserStatus.ForeColor = System.Drawing.Color.Fuchsia
        Me.labelUserStatus.Location = New System.Drawing.Point(689, 43)
        Me.labelUserStatus.Name = "labelUserStatus"
        Me.labelUserStatus.Size = New System.Drawing.Size(68, 12)
        Me.labelUserStatus.TabIndex = 11
        Me.labelUserStatus.Text = "User Status:"
        Me.ToolTip1.SetToolTip(Me.labelUserStatus, "User Status")
        '
        'labelHomePage
        '
        Me.labelHomePage.AutoSize = True
        Me.labelHomePage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.labelHomePage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelHomePage.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.labelHomePage.ForeColor = System.Drawing.Color.Fuchsia
        Me.labelHomePage.Location = New System.Drawing.Point(5, 45)
        Me.labelHomePage.Name = "labelHomePage"
        Me.labelHomePage.Size = New System.Drawing.Size(109, 12)
        Me.labelHomePage.TabIndex = 10
        Me.labelHomePage.Text = "www.TelteVel.com"
        Me.ToolTip1.SetToolTip(Me.labelHomePage, "Home Page")
        '
        'richTxtAbout
        '
        Me.richTxtAbout.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.richTxtAbout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.richTxtAbout.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.richTxtAbout.Location = New System.Drawing.Point(0, 9)
        Me.richTxtAbout.Name = "richTxtAbout"
        Me.richTxtAbout.ReadOnly = True
        Me.richTxtAbout.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.richTxtAbout.Size = New System.Drawing.Size(894, 55)
        Me.richTxtAbout.TabIndex = 0
        Me.richTxtAbout.Text = "Drawing Mark Sample" & Global.Microsoft.VisualBasic.ChrW(10) & "Copyright (C) OfflineS" & _
            "oft Corporation 2010"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 643)
        Me.Controls.Add(Me.panelMapView)
        Me.Controls.Add(Me.panel3)
        Me.Controls.Add(Me.panel4)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(900, 675)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Map View SDK Draw Mark Sample"
        Me.panel4.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.panel5.ResumeLayout(False)
        Me.panel5.PerformLayout()
        Me.panelDMS.ResumeLayout(False)
        Me.panelDMS.PerformLayout()
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        Me.panelDegree.ResumeLayout(False)
        Me.panelDegree.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtRBLatS As System.Windows.Forms.TextBox
    Private WithEvents label19 As System.Windows.Forms.Label
    Private WithEvents panelMapView As System.Windows.Forms.Panel
    Private WithEvents panel3 As System.Windows.Forms.Panel
    Private WithEvents label18 As System.Windows.Forms.Label
    Private WithEvents panel4 As System.Windows.Forms.Panel
    Private WithEvents btnCacel As System.Windows.Forms.Button
    Private WithEvents btnArea As System.Windows.Forms.Button
    Private WithEvents btnLength As System.Windows.Forms.Button
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents labelUnit As System.Windows.Forms.Label
    Private WithEvents txtResult As System.Windows.Forms.TextBox
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents listView1 As System.Windows.Forms.ListView
    Private WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader2 As System.Windows.Forms.ColumnHeader
    Private WithEvents txtRBLatM As System.Windows.Forms.TextBox
    Private WithEvents label20 As System.Windows.Forms.Label
    Private WithEvents txtRBLatD As System.Windows.Forms.TextBox
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label21 As System.Windows.Forms.Label
    Private WithEvents btnDraw As System.Windows.Forms.Button
    Private WithEvents radioDMS As System.Windows.Forms.RadioButton
    Private WithEvents radioDegree As System.Windows.Forms.RadioButton
    Private WithEvents comboMapKind As System.Windows.Forms.ComboBox
    Private WithEvents txtRBLonS As System.Windows.Forms.TextBox
    Private WithEvents label15 As System.Windows.Forms.Label
    Private WithEvents txtRBLonM As System.Windows.Forms.TextBox
    Private WithEvents label16 As System.Windows.Forms.Label
    Private WithEvents txtRBLonD As System.Windows.Forms.TextBox
    Private WithEvents label17 As System.Windows.Forms.Label
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents txtLTLatS As System.Windows.Forms.TextBox
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents txtLTLatM As System.Windows.Forms.TextBox
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents panel5 As System.Windows.Forms.Panel
    Private WithEvents txtLTLatD As System.Windows.Forms.TextBox
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents txtLTLonS As System.Windows.Forms.TextBox
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents txtLTLonM As System.Windows.Forms.TextBox
    Private WithEvents txtRBLon As System.Windows.Forms.TextBox
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents txtLTLonD As System.Windows.Forms.TextBox
    Private WithEvents panelDMS As System.Windows.Forms.Panel
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents panel2 As System.Windows.Forms.Panel
    Private WithEvents panelDegree As System.Windows.Forms.Panel
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents txtLTLon As System.Windows.Forms.TextBox
    Private WithEvents txtLTLat As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents txtRBLat As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Private WithEvents richTxtAbout As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents labelHomePage As System.Windows.Forms.Label
    Private WithEvents labelUserStatus As System.Windows.Forms.Label

End Class
