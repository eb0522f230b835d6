namespace DrawMark
{
    partial class MainForm
    {
        private System.ComponentModel.IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.panel1 = new System.Windows.Forms.Panel();
            this.labelUserStatus = new System.Windows.Forms.Label();
            this.labelHomePage = new System.Windows.Forms.Label();
            this.richTxtAbout = new System.Windows.Forms.RichTextBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panelDMS = new System.Windows.Forms.Panel();
            this.label18 = new System.Windows.Forms.Label();
            this.txtRBLatS = new System.Windows.Forms.TextBox();
            this.label19 = new System.Windows.Forms.Label();
            this.txtRBLatM = new System.Windows.Forms.TextBox();
            this.label20 = new System.Windows.Forms.Label();
            this.txtRBLatD = new System.Windows.Forms.TextBox();
            this.label21 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.txtRBLonS = new System.Windows.Forms.TextBox();
            this.label15 = new System.Windows.Forms.Label();
            this.txtRBLonM = new System.Windows.Forms.TextBox();
            this.label16 = new System.Windows.Forms.Label();
            this.txtRBLonD = new System.Windows.Forms.TextBox();
            this.label17 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.txtLTLatS = new System.Windows.Forms.TextBox();
            this.label11 = new System.Windows.Forms.Label();
            this.txtLTLatM = new System.Windows.Forms.TextBox();
            this.label12 = new System.Windows.Forms.Label();
            this.txtLTLatD = new System.Windows.Forms.TextBox();
            this.label13 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.txtLTLonS = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.txtLTLonM = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.txtLTLonD = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.panelDegree = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.txtLTLon = new System.Windows.Forms.TextBox();
            this.txtLTLat = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.txtRBLat = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.txtRBLon = new System.Windows.Forms.TextBox();
            this.panel5 = new System.Windows.Forms.Panel();
            this.radioDMS = new System.Windows.Forms.RadioButton();
            this.radioDegree = new System.Windows.Forms.RadioButton();
            this.comboMapKind = new System.Windows.Forms.ComboBox();
            this.label5 = new System.Windows.Forms.Label();
            this.btnDraw = new System.Windows.Forms.Button();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.btnDel = new System.Windows.Forms.Button();
            this.btnAddMark = new System.Windows.Forms.Button();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.comboBoxDrawType = new System.Windows.Forms.ComboBox();
            this.label26 = new System.Windows.Forms.Label();
            this.picPreview = new System.Windows.Forms.PictureBox();
            this.label25 = new System.Windows.Forms.Label();
            this.btnSelImageFile = new System.Windows.Forms.Button();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.radioBtnPinWhite = new System.Windows.Forms.RadioButton();
            this.radioBtnPinRed = new System.Windows.Forms.RadioButton();
            this.checkSysIcon = new System.Windows.Forms.CheckBox();
            this.txtMarkLat = new System.Windows.Forms.TextBox();
            this.label23 = new System.Windows.Forms.Label();
            this.txtMarkLon = new System.Windows.Forms.TextBox();
            this.label22 = new System.Windows.Forms.Label();
            this.listView1 = new System.Windows.Forms.ListView();
            this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
            this.panelMapView = new System.Windows.Forms.Panel();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panelDMS.SuspendLayout();
            this.panelDegree.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel4.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picPreview)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.labelUserStatus);
            this.panel1.Controls.Add(this.labelHomePage);
            this.panel1.Controls.Add(this.richTxtAbout);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 579);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(894, 64);
            this.panel1.TabIndex = 0;
            // 
            // labelUserStatus
            // 
            this.labelUserStatus.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.labelUserStatus.AutoSize = true;
            this.labelUserStatus.BackColor = System.Drawing.Color.FromArgb(192, 255, 255);
            this.labelUserStatus.Cursor = System.Windows.Forms.Cursors.Hand;
            this.labelUserStatus.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelUserStatus.ForeColor = System.Drawing.Color.Fuchsia;
            this.labelUserStatus.Location = new System.Drawing.Point(692, 45);
            this.labelUserStatus.Name = "labelUserStatus";
            this.labelUserStatus.Size = new System.Drawing.Size(68, 12);
            this.labelUserStatus.TabIndex = 8;
            this.labelUserStatus.Text = "User Status:";
            this.toolTip1.SetToolTip(this.labelUserStatus, "User Status");
            // 
            // labelHomePage
            // 
            this.labelHomePage.AutoSize = true;
            this.labelHomePage.BackColor = System.Drawing.Color.FromArgb(192, 255, 255);
            this.labelHomePage.Cursor = System.Windows.Forms.Cursors.Hand;
            this.labelHomePage.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.labelHomePage.ForeColor = System.Drawing.Color.Fuchsia;
            this.labelHomePage.Location = new System.Drawing.Point(2, 45);
            this.labelHomePage.Name = "labelHomePage";
            this.labelHomePage.Size = new System.Drawing.Size(109, 12);
            this.labelHomePage.TabIndex = 7;
            this.labelHomePage.Text = "www.mapsample.example";
            this.toolTip1.SetToolTip(this.labelHomePage, "Home Page");
            this.labelHomePage.Click += new System.EventHandler(this.labelHomePage_Click);
            // 
            // richTxtAbout
            // 
            this.richTxtAbout.BackColor = System.Drawing.Color.FromArgb(192, 255, 255);
            this.richTxtAbout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.richTxtAbout.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.richTxtAbout.Location = new System.Drawing.Point(0, 9);
            this.richTxtAbout.Name = "richTxtAbout";
            this.richTxtAbout.ReadOnly = true;
            this.richTxtAbout.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical;
            this.richTxtAbout.Size = new System.Drawing.Size(894, 55);
            this.richTxtAbout.TabIndex = 0;
            this.richTxtAbout.Text = "Drawing Mark Sample\nCopyright (C) Sample Maps Corporation 2010";
            this.richTxtAbout.MouseWheel += new System.Windows.Forms.MouseEventHandler(this.MainForm_MouseWheel);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panelDMS);
            this.panel2.Controls.Add(this.panelDegree);
            this.panel2.Controls.Add(this.panel5);
            this.panel2.Controls.Add(this.comboMapKind);
            this.panel2.Controls.Add(this.label5);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(894, 70);
            this.panel2.TabIndex = 1;
            // 
            // panelDMS
            // 
            this.panelDMS.Controls.Add(this.label18);
            this.panelDMS.Controls.Add(this.txtRBLatS);
            this.panelDMS.Controls.Add(this.label19);
            this.panelDMS.Controls.Add(this.txtRBLatM);
            this.panelDMS.Controls.Add(this.label20);
            this.panelDMS.Controls.Add(this.txtRBLatD);
            this.panelDMS.Controls.Add(this.label21);
            this.panelDMS.Controls.Add(this.label14);
            this.panelDMS.Controls.Add(this.txtRBLonS);
            this.panelDMS.Controls.Add(this.label15);
            this.panelDMS.Controls.Add(this.txtRBLonM);
            this.panelDMS.Controls.Add(this.label16);
            this.panelDMS.Controls.Add(this.txtRBLonD);
            this.panelDMS.Controls.Add(this.label17);
            this.panelDMS.Controls.Add(this.label10);
            this.panelDMS.Controls.Add(this.txtLTLatS);
            this.panelDMS.Controls.Add(this.label11);
            this.panelDMS.Controls.Add(this.txtLTLatM);
            this.panelDMS.Controls.Add(this.label12);
            this.panelDMS.Controls.Add(this.txtLTLatD);
            this.panelDMS.Controls.Add(this.label13);
            this.panelDMS.Controls.Add(this.label9);
            this.panelDMS.Controls.Add(this.txtLTLonS);
            this.panelDMS.Controls.Add(this.label8);
            this.panelDMS.Controls.Add(this.txtLTLonM);
            this.panelDMS.Controls.Add(this.label7);
            this.panelDMS.Controls.Add(this.txtLTLonD);
            this.panelDMS.Controls.Add(this.label6);
            this.panelDMS.Location = new System.Drawing.Point(70, 4);
            this.panelDMS.Name = "panelDMS";
            this.panelDMS.Size = new System.Drawing.Size(458, 66);
            this.panelDMS.TabIndex = 0;
            this.panelDMS.Visible = false;
            // 
            // label18
            // 
            this.label18.AutoSize = true;
            this.label18.Location = new System.Drawing.Point(440, 38);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(12, 12);
            this.label18.TabIndex = 29;
            this.label18.Text = "S";
            // 
            // txtRBLatS
            // 
            this.txtRBLatS.Location = new System.Drawing.Point(408, 35);
            this.txtRBLatS.Name = "txtRBLatS";
            this.txtRBLatS.Size = new System.Drawing.Size(29, 19);
            this.txtRBLatS.TabIndex = 28;
            this.toolTip1.SetToolTip(this.txtRBLatS, "Second (0 -- 60)");
            this.txtRBLatS.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label19
            // 
            this.label19.AutoSize = true;
            this.label19.Location = new System.Drawing.Point(390, 38);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(14, 12);
            this.label19.TabIndex = 27;
            this.label19.Text = "M";
            // 
            // txtRBLatM
            // 
            this.txtRBLatM.Location = new System.Drawing.Point(359, 35);
            this.txtRBLatM.Name = "txtRBLatM";
            this.txtRBLatM.Size = new System.Drawing.Size(29, 19);
            this.txtRBLatM.TabIndex = 26;
            this.toolTip1.SetToolTip(this.txtRBLatM, "Minute (0 -- 60)");
            this.txtRBLatM.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label20
            // 
            this.label20.AutoSize = true;
            this.label20.Location = new System.Drawing.Point(343, 38);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(13, 12);
            this.label20.TabIndex = 25;
            this.label20.Text = "D";
            // 
            // txtRBLatD
            // 
            this.txtRBLatD.Location = new System.Drawing.Point(312, 35);
            this.txtRBLatD.Name = "txtRBLatD";
            this.txtRBLatD.Size = new System.Drawing.Size(29, 19);
            this.txtRBLatD.TabIndex = 24;
            this.toolTip1.SetToolTip(this.txtRBLatD, "Degree (-90 -- 90)");
            this.txtRBLatD.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label21
            // 
            this.label21.AutoSize = true;
            this.label21.Location = new System.Drawing.Point(225, 39);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(89, 12);
            this.label21.TabIndex = 23;
            this.label21.Text = "Bottom Latitude:";
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(440, 10);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(12, 12);
            this.label14.TabIndex = 22;
            this.label14.Text = "S";
            // 
            // txtRBLonS
            // 
            this.txtRBLonS.Location = new System.Drawing.Point(408, 7);
            this.txtRBLonS.Name = "txtRBLonS";
            this.txtRBLonS.Size = new System.Drawing.Size(29, 19);
            this.txtRBLonS.TabIndex = 21;
            this.toolTip1.SetToolTip(this.txtRBLonS, "Second (0 -- 60)");
            this.txtRBLonS.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Location = new System.Drawing.Point(390, 10);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(14, 12);
            this.label15.TabIndex = 20;
            this.label15.Text = "M";
            // 
            // txtRBLonM
            // 
            this.txtRBLonM.Location = new System.Drawing.Point(359, 7);
            this.txtRBLonM.Name = "txtRBLonM";
            this.txtRBLonM.Size = new System.Drawing.Size(29, 19);
            this.txtRBLonM.TabIndex = 19;
            this.toolTip1.SetToolTip(this.txtRBLonM, "Minute (0 -- 60)");
            this.txtRBLonM.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Location = new System.Drawing.Point(343, 10);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(13, 12);
            this.label16.TabIndex = 18;
            this.label16.Text = "D";
            // 
            // txtRBLonD
            // 
            this.txtRBLonD.Location = new System.Drawing.Point(312, 7);
            this.txtRBLonD.Name = "txtRBLonD";
            this.txtRBLonD.Size = new System.Drawing.Size(29, 19);
            this.txtRBLonD.TabIndex = 17;
            this.toolTip1.SetToolTip(this.txtRBLonD, "Degree (-180 -- 180)");
            this.txtRBLonD.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Location = new System.Drawing.Point(227, 10);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(87, 12);
            this.label17.TabIndex = 16;
            this.label17.Text = "Right Longitude:";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(213, 39);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(12, 12);
            this.label10.TabIndex = 15;
            this.label10.Text = "S";
            // 
            // txtLTLatS
            // 
            this.txtLTLatS.Location = new System.Drawing.Point(181, 36);
            this.txtLTLatS.Name = "txtLTLatS";
            this.txtLTLatS.Size = new System.Drawing.Size(29, 19);
            this.txtLTLatS.TabIndex = 14;
            this.toolTip1.SetToolTip(this.txtLTLatS, "Second (0 -- 60)");
            this.txtLTLatS.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(163, 39);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(14, 12);
            this.label11.TabIndex = 13;
            this.label11.Text = "M";
            // 
            // txtLTLatM
            // 
            this.txtLTLatM.Location = new System.Drawing.Point(132, 36);
            this.txtLTLatM.Name = "txtLTLatM";
            this.txtLTLatM.Size = new System.Drawing.Size(29, 19);
            this.txtLTLatM.TabIndex = 12;
            this.toolTip1.SetToolTip(this.txtLTLatM, "Minute (0 -- 60)");
            this.txtLTLatM.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(116, 39);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(13, 12);
            this.label12.TabIndex = 11;
            this.label12.Text = "D";
            // 
            // txtLTLatD
            // 
            this.txtLTLatD.Location = new System.Drawing.Point(85, 36);
            this.txtLTLatD.Name = "txtLTLatD";
            this.txtLTLatD.Size = new System.Drawing.Size(29, 19);
            this.txtLTLatD.TabIndex = 10;
            this.toolTip1.SetToolTip(this.txtLTLatD, "Degree (-90 -- 90)");
            this.txtLTLatD.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(4, 39);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(71, 12);
            this.label13.TabIndex = 9;
            this.label13.Text = "Top Latitude:";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(213, 10);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(12, 12);
            this.label9.TabIndex = 8;
            this.label9.Text = "S";
            // 
            // txtLTLonS
            // 
            this.txtLTLonS.Location = new System.Drawing.Point(181, 7);
            this.txtLTLonS.Name = "txtLTLonS";
            this.txtLTLonS.Size = new System.Drawing.Size(29, 19);
            this.txtLTLonS.TabIndex = 7;
            this.toolTip1.SetToolTip(this.txtLTLonS, "Second (0 -- 60)");
            this.txtLTLonS.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(163, 10);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(14, 12);
            this.label8.TabIndex = 6;
            this.label8.Text = "M";
            // 
            // txtLTLonM
            // 
            this.txtLTLonM.Location = new System.Drawing.Point(132, 7);
            this.txtLTLonM.Name = "txtLTLonM";
            this.txtLTLonM.Size = new System.Drawing.Size(29, 19);
            this.txtLTLonM.TabIndex = 5;
            this.toolTip1.SetToolTip(this.txtLTLonM, "Minute (0 -- 60)");
            this.txtLTLonM.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(116, 10);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(13, 12);
            this.label7.TabIndex = 4;
            this.label7.Text = "D";
            // 
            // txtLTLonD
            // 
            this.txtLTLonD.Location = new System.Drawing.Point(85, 7);
            this.txtLTLonD.Name = "txtLTLonD";
            this.txtLTLonD.Size = new System.Drawing.Size(29, 19);
            this.txtLTLonD.TabIndex = 3;
            this.toolTip1.SetToolTip(this.txtLTLonD, "Degree (-180 -- 180)");
            this.txtLTLonD.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(4, 10);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(80, 12);
            this.label6.TabIndex = 2;
            this.label6.Text = "Left Longitude:";
            // 
            // panelDegree
            // 
            this.panelDegree.Controls.Add(this.label1);
            this.panelDegree.Controls.Add(this.txtLTLon);
            this.panelDegree.Controls.Add(this.txtLTLat);
            this.panelDegree.Controls.Add(this.label4);
            this.panelDegree.Controls.Add(this.label3);
            this.panelDegree.Controls.Add(this.txtRBLat);
            this.panelDegree.Controls.Add(this.label2);
            this.panelDegree.Controls.Add(this.txtRBLon);
            this.panelDegree.Location = new System.Drawing.Point(73, 3);
            this.panelDegree.Name = "panelDegree";
            this.panelDegree.Size = new System.Drawing.Size(455, 61);
            this.panelDegree.TabIndex = 13;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(4, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(80, 12);
            this.label1.TabIndex = 1;
            this.label1.Text = "Left Longitude:";
            // 
            // txtLTLon
            // 
            this.txtLTLon.Location = new System.Drawing.Point(90, 7);
            this.txtLTLon.Name = "txtLTLon";
            this.txtLTLon.Size = new System.Drawing.Size(120, 19);
            this.txtLTLon.TabIndex = 0;
            this.toolTip1.SetToolTip(this.txtLTLon, "Degree (-180 -- 180)");
            this.txtLTLon.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // txtLTLat
            // 
            this.txtLTLat.Location = new System.Drawing.Point(90, 38);
            this.txtLTLat.Name = "txtLTLat";
            this.txtLTLat.Size = new System.Drawing.Size(120, 19);
            this.txtLTLat.TabIndex = 3;
            this.toolTip1.SetToolTip(this.txtLTLat, "Degree (-90 -- 90)");
            this.txtLTLat.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(227, 10);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(87, 12);
            this.label4.TabIndex = 6;
            this.label4.Text = "Right Longitude:";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(228, 42);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(89, 12);
            this.label3.TabIndex = 4;
            this.label3.Text = "Bottom Latitude:";
            // 
            // txtRBLat
            // 
            this.txtRBLat.Location = new System.Drawing.Point(320, 39);
            this.txtRBLat.Name = "txtRBLat";
            this.txtRBLat.Size = new System.Drawing.Size(117, 19);
            this.txtRBLat.TabIndex = 7;
            this.toolTip1.SetToolTip(this.txtRBLat, "Degree (-90 -- 90)");
            this.txtRBLat.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(4, 41);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(71, 12);
            this.label2.TabIndex = 2;
            this.label2.Text = "Top Latitude:";
            // 
            // txtRBLon
            // 
            this.txtRBLon.Location = new System.Drawing.Point(320, 7);
            this.txtRBLon.Name = "txtRBLon";
            this.txtRBLon.Size = new System.Drawing.Size(117, 19);
            this.txtRBLon.TabIndex = 5;
            this.toolTip1.SetToolTip(this.txtRBLon, "Degree (-180 -- 180)");
            this.txtRBLon.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.radioDMS);
            this.panel5.Controls.Add(this.radioDegree);
            this.panel5.Location = new System.Drawing.Point(3, 3);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(64, 61);
            this.panel5.TabIndex = 13;
            // 
            // radioDMS
            // 
            this.radioDMS.AutoSize = true;
            this.radioDMS.Location = new System.Drawing.Point(3, 39);
            this.radioDMS.Name = "radioDMS";
            this.radioDMS.Size = new System.Drawing.Size(47, 16);
            this.radioDMS.TabIndex = 15;
            this.radioDMS.Text = "DMS";
            this.radioDMS.UseVisualStyleBackColor = true;
            // 
            // radioDegree
            // 
            this.radioDegree.AutoSize = true;
            this.radioDegree.Checked = true;
            this.radioDegree.Location = new System.Drawing.Point(2, 9);
            this.radioDegree.Name = "radioDegree";
            this.radioDegree.Size = new System.Drawing.Size(59, 16);
            this.radioDegree.TabIndex = 14;
            this.radioDegree.TabStop = true;
            this.radioDegree.Text = "Degree";
            this.radioDegree.UseVisualStyleBackColor = true;
            this.radioDegree.CheckedChanged += new System.EventHandler(this.radioDegree_CheckedChanged);
            // 
            // comboMapKind
            // 
            this.comboMapKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboMapKind.FormattingEnabled = true;
            this.comboMapKind.Items.AddRange(new object[] {
            "Satellite Map",
            "Satellite Label Map",
            "Terrain Map",
            "Street Map",
            "China Street Map",
            "Japan Street Map",
            "Germany Street Map",
            "France Street Map",
            "Russia Street Map",
            "Spain Street Map",
            "Norway Street Map",
            "Italy Street Map",
            "Finland Street Map",
            "Netherlands Street Map",
            "Denmark Street Map",
            "TaiWan Street Map"});
            this.comboMapKind.Location = new System.Drawing.Point(603, 11);
            this.comboMapKind.Name = "comboMapKind";
            this.comboMapKind.Size = new System.Drawing.Size(199, 20);
            this.comboMapKind.TabIndex = 9;
            this.toolTip1.SetToolTip(this.comboMapKind, "Map Kind");
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(543, 14);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(54, 12);
            this.label5.TabIndex = 8;
            this.label5.Text = "Map Kind:";
            // 
            // btnDraw
            // 
            this.btnDraw.Location = new System.Drawing.Point(8, 480);
            this.btnDraw.Name = "btnDraw";
            this.btnDraw.Size = new System.Drawing.Size(75, 23);
            this.btnDraw.TabIndex = 12;
            this.btnDraw.Text = "Draw";
            this.toolTip1.SetToolTip(this.btnDraw, "Draw Map");
            this.btnDraw.UseVisualStyleBackColor = true;
            this.btnDraw.Click += new System.EventHandler(this.btnDraw_Click);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(0, 70);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 509);
            this.panel3.TabIndex = 2;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.btnDel);
            this.panel4.Controls.Add(this.btnAddMark);
            this.panel4.Controls.Add(this.groupBox1);
            this.panel4.Controls.Add(this.btnDraw);
            this.panel4.Controls.Add(this.listView1);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel4.Location = new System.Drawing.Point(644, 70);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(250, 509);
            this.panel4.TabIndex = 3;
            // 
            // btnDel
            // 
            this.btnDel.Enabled = false;
            this.btnDel.Location = new System.Drawing.Point(169, 480);
            this.btnDel.Name = "btnDel";
            this.btnDel.Size = new System.Drawing.Size(75, 23);
            this.btnDel.TabIndex = 4;
            this.btnDel.Text = "Delete";
            this.toolTip1.SetToolTip(this.btnDel, "Delete Mark");
            this.btnDel.UseVisualStyleBackColor = true;
            this.btnDel.Click += new System.EventHandler(this.btnDel_Click);
            // 
            // btnAddMark
            // 
            this.btnAddMark.Location = new System.Drawing.Point(88, 480);
            this.btnAddMark.Name = "btnAddMark";
            this.btnAddMark.Size = new System.Drawing.Size(75, 23);
            this.btnAddMark.TabIndex = 2;
            this.btnAddMark.Text = "Add";
            this.toolTip1.SetToolTip(this.btnAddMark, "Add Mark");
            this.btnAddMark.UseVisualStyleBackColor = true;
            this.btnAddMark.Click += new System.EventHandler(this.btnAddMark_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.comboBoxDrawType);
            this.groupBox1.Controls.Add(this.label26);
            this.groupBox1.Controls.Add(this.picPreview);
            this.groupBox1.Controls.Add(this.label25);
            this.groupBox1.Controls.Add(this.btnSelImageFile);
            this.groupBox1.Controls.Add(this.pictureBox2);
            this.groupBox1.Controls.Add(this.pictureBox1);
            this.groupBox1.Controls.Add(this.radioBtnPinWhite);
            this.groupBox1.Controls.Add(this.radioBtnPinRed);
            this.groupBox1.Controls.Add(this.checkSysIcon);
            this.groupBox1.Controls.Add(this.txtMarkLat);
            this.groupBox1.Controls.Add(this.label23);
            this.groupBox1.Controls.Add(this.txtMarkLon);
            this.groupBox1.Controls.Add(this.label22);
            this.groupBox1.Location = new System.Drawing.Point(6, 213);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(232, 261);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Mark Infomation";
            // 
            // comboBoxDrawType
            // 
            this.comboBoxDrawType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxDrawType.Enabled = false;
            this.comboBoxDrawType.FormattingEnabled = true;
            this.comboBoxDrawType.Items.AddRange(new object[] {
            "LeftTop",
            "LeftBottom",
            "RightBottom",
            "RightTop",
            "Center"});
            this.comboBoxDrawType.Location = new System.Drawing.Point(77, 230);
            this.comboBoxDrawType.Name = "comboBoxDrawType";
            this.comboBoxDrawType.Size = new System.Drawing.Size(117, 20);
            this.comboBoxDrawType.TabIndex = 15;
            this.toolTip1.SetToolTip(this.comboBoxDrawType, "Draw type");
            // 
            // label26
            // 
            this.label26.AutoSize = true;
            this.label26.Location = new System.Drawing.Point(9, 233);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(62, 12);
            this.label26.TabIndex = 14;
            this.label26.Text = "Draw Type:";
            // 
            // picPreview
            // 
            this.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.picPreview.Location = new System.Drawing.Point(77, 145);
            this.picPreview.Name = "picPreview";
            this.picPreview.Size = new System.Drawing.Size(115, 74);
            this.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.picPreview.TabIndex = 13;
            this.picPreview.TabStop = false;
            // 
            // label25
            // 
            this.label25.AutoSize = true;
            this.label25.Location = new System.Drawing.Point(10, 146);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(47, 12);
            this.label25.TabIndex = 12;
            this.label25.Text = "Preview:";
            // 
            // btnSelImageFile
            // 
            this.btnSelImageFile.Enabled = false;
            this.btnSelImageFile.Location = new System.Drawing.Point(200, 196);
            this.btnSelImageFile.Name = "btnSelImageFile";
            this.btnSelImageFile.Size = new System.Drawing.Size(23, 23);
            this.btnSelImageFile.TabIndex = 11;
            this.btnSelImageFile.Text = "...";
            this.toolTip1.SetToolTip(this.btnSelImageFile, "Select image file");
            this.btnSelImageFile.UseVisualStyleBackColor = true;
            this.btnSelImageFile.Click += new System.EventHandler(this.btnSelImageFile_Click);
            // 
            // pictureBox2
            // 
            this.pictureBox2.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox2.Image")));
            this.pictureBox2.Location = new System.Drawing.Point(162, 107);
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.Size = new System.Drawing.Size(32, 32);
            this.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pictureBox2.TabIndex = 8;
            this.pictureBox2.TabStop = false;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
            this.pictureBox1.Location = new System.Drawing.Point(79, 107);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(32, 32);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pictureBox1.TabIndex = 7;
            this.pictureBox1.TabStop = false;
            // 
            // radioBtnPinWhite
            // 
            this.radioBtnPinWhite.AutoSize = true;
            this.radioBtnPinWhite.Location = new System.Drawing.Point(142, 116);
            this.radioBtnPinWhite.Name = "radioBtnPinWhite";
            this.radioBtnPinWhite.Size = new System.Drawing.Size(14, 13);
            this.radioBtnPinWhite.TabIndex = 6;
            this.radioBtnPinWhite.UseVisualStyleBackColor = true;
            // 
            // radioBtnPinRed
            // 
            this.radioBtnPinRed.AutoSize = true;
            this.radioBtnPinRed.Checked = true;
            this.radioBtnPinRed.Location = new System.Drawing.Point(59, 116);
            this.radioBtnPinRed.Name = "radioBtnPinRed";
            this.radioBtnPinRed.Size = new System.Drawing.Size(14, 13);
            this.radioBtnPinRed.TabIndex = 5;
            this.radioBtnPinRed.TabStop = true;
            this.radioBtnPinRed.UseVisualStyleBackColor = true;
            // 
            // checkSysIcon
            // 
            this.checkSysIcon.AutoSize = true;
            this.checkSysIcon.Checked = true;
            this.checkSysIcon.CheckState = System.Windows.Forms.CheckState.Checked;
            this.checkSysIcon.Location = new System.Drawing.Point(12, 85);
            this.checkSysIcon.Name = "checkSysIcon";
            this.checkSysIcon.Size = new System.Drawing.Size(111, 16);
            this.checkSysIcon.TabIndex = 4;
            this.checkSysIcon.Text = "Use System Icon";
            this.checkSysIcon.UseVisualStyleBackColor = true;
            this.checkSysIcon.CheckedChanged += new System.EventHandler(this.checkSysIcon_CheckedChanged);
            // 
            // txtMarkLat
            // 
            this.txtMarkLat.Location = new System.Drawing.Point(94, 55);
            this.txtMarkLat.Name = "txtMarkLat";
            this.txtMarkLat.Size = new System.Drawing.Size(123, 19);
            this.txtMarkLat.TabIndex = 3;
            this.txtMarkLat.Text = "40.7018";
            this.toolTip1.SetToolTip(this.txtMarkLat, "The latitude of position");
            this.txtMarkLat.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label23
            // 
            this.label23.AutoSize = true;
            this.label23.Location = new System.Drawing.Point(11, 58);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(48, 12);
            this.label23.TabIndex = 2;
            this.label23.Text = "Latitude:";
            // 
            // txtMarkLon
            // 
            this.txtMarkLon.Location = new System.Drawing.Point(94, 25);
            this.txtMarkLon.Name = "txtMarkLon";
            this.txtMarkLon.Size = new System.Drawing.Size(123, 19);
            this.txtMarkLon.TabIndex = 1;
            this.txtMarkLon.Tag = "";
            this.txtMarkLon.Text = "-74.1186";
            this.toolTip1.SetToolTip(this.txtMarkLon, "The longitude of position");
            this.txtMarkLon.Validating += new System.ComponentModel.CancelEventHandler(this.txtLTLonD_Validating);
            // 
            // label22
            // 
            this.label22.AutoSize = true;
            this.label22.Location = new System.Drawing.Point(10, 28);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(56, 12);
            this.label22.TabIndex = 0;
            this.label22.Text = "Longitude:";
            // 
            // listView1
            // 
            this.listView1.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeader1,
            this.columnHeader2});
            this.listView1.FullRowSelect = true;
            this.listView1.Location = new System.Drawing.Point(8, 6);
            this.listView1.MultiSelect = false;
            this.listView1.Name = "listView1";
            this.listView1.Size = new System.Drawing.Size(230, 201);
            this.listView1.TabIndex = 0;
            this.toolTip1.SetToolTip(this.listView1, "Mark List");
            this.listView1.UseCompatibleStateImageBehavior = false;
            this.listView1.View = System.Windows.Forms.View.Details;
            this.listView1.SelectedIndexChanged += new System.EventHandler(this.listView1_SelectedIndexChanged);
            // 
            // columnHeader1
            // 
            this.columnHeader1.Text = "Longitude";
            this.columnHeader1.Width = 110;
            // 
            // columnHeader2
            // 
            this.columnHeader2.Text = "Latitude";
            this.columnHeader2.Width = 96;
            // 
            // panelMapView
            // 
            this.panelMapView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panelMapView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelMapView.Location = new System.Drawing.Point(10, 70);
            this.panelMapView.Name = "panelMapView";
            this.panelMapView.Size = new System.Drawing.Size(634, 509);
            this.panelMapView.TabIndex = 4;
            this.panelMapView.Paint += new System.Windows.Forms.PaintEventHandler(this.panelMapView_Paint);
            // 
            // MainForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(894, 643);
            this.Controls.Add(this.panelMapView);
            this.Controls.Add(this.panel4);
            this.Controls.Add(this.panel3);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimumSize = new System.Drawing.Size(900, 675);
            this.Name = "MainForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Map View SDK Draw Mark Sample";
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.MouseWheel += new System.Windows.Forms.MouseEventHandler(this.MainForm_MouseWheel);
            this.SizeChanged += new System.EventHandler(this.MainForm_SizeChanged);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainForm_FormClosing);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.panelDMS.ResumeLayout(false);
            this.panelDMS.PerformLayout();
            this.panelDegree.ResumeLayout(false);
            this.panelDegree.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picPreview)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panelMapView;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtLTLon;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtRBLat;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox txtRBLon;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtLTLat;
        private System.Windows.Forms.ComboBox comboMapKind;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Button btnDraw;
        private System.Windows.Forms.Panel panelDegree;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.RadioButton radioDMS;
        private System.Windows.Forms.RadioButton radioDegree;
        private System.Windows.Forms.Panel panelDMS;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.TextBox txtRBLatS;
        private System.Windows.Forms.Label label19;
        private System.Windows.Forms.TextBox txtRBLatM;
        private System.Windows.Forms.Label label20;
        private System.Windows.Forms.TextBox txtRBLatD;
        private System.Windows.Forms.Label label21;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.TextBox txtRBLonS;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.TextBox txtRBLonM;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.TextBox txtRBLonD;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.TextBox txtLTLatS;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.TextBox txtLTLatM;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.TextBox txtLTLatD;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.TextBox txtLTLonS;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox txtLTLonM;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox txtLTLonD;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.RichTextBox richTxtAbout;
        private System.Windows.Forms.ListView listView1;
        private System.Windows.Forms.ColumnHeader columnHeader1;
        private System.Windows.Forms.ColumnHeader columnHeader2;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Label label23;
        private System.Windows.Forms.TextBox txtMarkLon;
        private System.Windows.Forms.Label label22;
        private System.Windows.Forms.PictureBox pictureBox2;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.RadioButton radioBtnPinWhite;
        private System.Windows.Forms.RadioButton radioBtnPinRed;
        private System.Windows.Forms.CheckBox checkSysIcon;
        private System.Windows.Forms.TextBox txtMarkLat;
        private System.Windows.Forms.Button btnSelImageFile;
        private System.Windows.Forms.Label label25;
        private System.Windows.Forms.PictureBox picPreview;
        private System.Windows.Forms.Button btnAddMark;
        private System.Windows.Forms.Button btnDel;
        private System.Windows.Forms.Label label26;
        private System.Windows.Forms.ComboBox comboBoxDrawType;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.Label labelHomePage;
        private System.Windows.Forms.Label labelUserStatus;
    }
}
