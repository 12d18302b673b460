Partial Class EMExEinMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EMExEinMain))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.panEM = New System.Windows.Forms.Panel()
        Me.cmdVerwaltung = New System.Windows.Forms.Button()
        Me.cmsVerwaltung = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuOrdner = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuVerantw = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnudokumente = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkFilterVerantwortlicher = New System.Windows.Forms.CheckBox()
        Me.cmdProzess = New System.Windows.Forms.Button()
        Me.cmdDatenEingabe = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgEbb = New TORTERIO.TORTERIO_DataGridView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.PanelAbgeschlossenB = New System.Windows.Forms.Panel()
        Me.panelAbgeschlossenZ = New System.Windows.Forms.Panel()
        Me.tbJahr = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpLieg = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbWirtschaftskoerper = New System.Windows.Forms.TextBox()
        Me.tbStrasse = New System.Windows.Forms.TextBox()
        Me.tbOrt = New System.Windows.Forms.TextBox()
        Me.tbPLZ = New System.Windows.Forms.TextBox()
        Me.tbTel = New System.Windows.Forms.TextBox()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.tbErsteVerantwortlicher = New System.Windows.Forms.TextBox()
        Me.tbErsterTel = New System.Windows.Forms.TextBox()
        Me.tbZweiterVerantwortlicher = New System.Windows.Forms.TextBox()
        Me.tbZweiterTel = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tpBezug = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgBezugsgroessen = New TORTERIO.TORTERIO_DataGridView()
        Me.tbBenennung = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbNetto = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tbBruttovol = New System.Windows.Forms.TextBox()
        Me.tbGeschosshoehe = New System.Windows.Forms.TextBox()
        Me.tbLichteRaumhoehe = New System.Windows.Forms.TextBox()
        Me.tbBrutto = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbAbk = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tbGeaendertVonBezug = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmdBezugQuittieren = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdCalc = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbDokumentAdd = New System.Windows.Forms.LinkLabel()
        Me.tpZaehler = New System.Windows.Forms.TabPage()
        Me.dgZaehler = New TORTERIO.TORTERIO_DataGridView()
        Me.tpVerbrauchsreport = New System.Windows.Forms.TabPage()
        Me.dgReport = New TORTERIO.TORTERIO_DataGridView()
        Me.tbVerbrauchEKZ = New System.Windows.Forms.TabPage()
        Me.dgReportEKZ = New TORTERIO.TORTERIO_DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picFilter = New System.Windows.Forms.PictureBox()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.lbFilter = New System.Windows.Forms.Label()
        Me.cmnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsZaehler = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsmnuAddZaehler = New System.Windows.Forms.ToolStripMenuItem()
        Me.hlp = New TORTERIO.BLL.TORTERIOHelpProvider()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panMain.SuspendLayout()
        Me.panEM.SuspendLayout()
        Me.cmsVerwaltung.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgEbb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbJahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpLieg.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tpBezug.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgBezugsgroessen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpZaehler.SuspendLayout()
        CType(Me.dgZaehler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVerbrauchsreport.SuspendLayout()
        CType(Me.dgReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbVerbrauchEKZ.SuspendLayout()
        CType(Me.dgReportEKZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuSelect.SuspendLayout()
        Me.cmsZaehler.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(991, 60)
        Me.panTop.TabIndex = 0
        '
        'panMain
        '
        Me.panMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panMain.Controls.Add(Me.panEM)
        Me.panMain.Location = New System.Drawing.Point(3, 66)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(985, 671)
        Me.panMain.TabIndex = 7
        '
        'panEM
        '
        Me.panEM.BackColor = System.Drawing.SystemColors.Window
        Me.panEM.Controls.Add(Me.cmdVerwaltung)
        Me.panEM.Controls.Add(Me.chkFilterVerantwortlicher)
        Me.panEM.Controls.Add(Me.cmdProzess)
        Me.panEM.Controls.Add(Me.cmdDatenEingabe)
        Me.panEM.Controls.Add(Me.SplitContainer1)
        Me.panEM.Controls.Add(Me.picFilter)
        Me.panEM.Controls.Add(Me.txtFilter)
        Me.panEM.Controls.Add(Me.lbFilter)
        Me.panEM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panEM.Location = New System.Drawing.Point(0, 0)
        Me.panEM.Name = "panEM"
        Me.panEM.Size = New System.Drawing.Size(985, 671)
        Me.panEM.TabIndex = 49
        '
        'cmdVerwaltung
        '
        Me.cmdVerwaltung.ContextMenuStrip = Me.cmsVerwaltung
        Me.cmdVerwaltung.Location = New System.Drawing.Point(6, 6)
        Me.cmdVerwaltung.Name = "cmdVerwaltung"
        Me.cmdVerwaltung.Size = New System.Drawing.Size(75, 23)
        Me.cmdVerwaltung.TabIndex = 5
        Me.cmdVerwaltung.Text = "Verwaltung"
        Me.cmdVerwaltung.UseVisualStyleBackColor = True
        '
        'cmsVerwaltung
        '
        Me.cmsVerwaltung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuOrdner, Me.cmnuUser, Me.cmnuVerantw, Me.cmnudokumente})
        Me.cmsVerwaltung.Name = "cmsVerwaltung"
        Me.cmsVerwaltung.Size = New System.Drawing.Size(200, 92)
        '
        'cmnuOrdner
        '
        Me.cmnuOrdner.Enabled = False
        Me.cmnuOrdner.Name = "cmnuOrdner"
        Me.cmnuOrdner.Size = New System.Drawing.Size(199, 22)
        Me.cmnuOrdner.Text = "Ordner angelegt"
        '
        'cmnuUser
        '
        Me.cmnuUser.Enabled = False
        Me.cmnuUser.Name = "cmnuUser"
        Me.cmnuUser.Size = New System.Drawing.Size(199, 22)
        Me.cmnuUser.Text = "Userrechte anlegen"
        '
        'cmnuVerantw
        '
        Me.cmnuVerantw.Enabled = False
        Me.cmnuVerantw.Name = "cmnuVerantw"
        Me.cmnuVerantw.Size = New System.Drawing.Size(199, 22)
        Me.cmnuVerantw.Text = "Verant. - Lieg"
        '
        'cmnudokumente
        '
        Me.cmnudokumente.Enabled = False
        Me.cmnudokumente.Name = "cmnudokumente"
        Me.cmnudokumente.Size = New System.Drawing.Size(199, 22)
        Me.cmnudokumente.Text = "Dokumente nachziehen"
        '
        'chkFilterVerantwortlicher
        '
        Me.chkFilterVerantwortlicher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilterVerantwortlicher.AutoSize = True
        Me.chkFilterVerantwortlicher.Location = New System.Drawing.Point(379, 6)
        Me.chkFilterVerantwortlicher.Name = "chkFilterVerantwortlicher"
        Me.chkFilterVerantwortlicher.Size = New System.Drawing.Size(254, 17)
        Me.chkFilterVerantwortlicher.TabIndex = 67
        Me.chkFilterVerantwortlicher.Text = "Eigene Zuweisungen(Verantwortlicher) anzeigen"
        Me.chkFilterVerantwortlicher.UseVisualStyleBackColor = True
        Me.chkFilterVerantwortlicher.Visible = False
        '
        'cmdProzess
        '
        Me.cmdProzess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProzess.Location = New System.Drawing.Point(353, 2)
        Me.cmdProzess.Name = "cmdProzess"
        Me.cmdProzess.Size = New System.Drawing.Size(20, 23)
        Me.cmdProzess.TabIndex = 66
        Me.cmdProzess.Text = "Prozess"
        Me.cmdProzess.UseVisualStyleBackColor = True
        '
        'cmdDatenEingabe
        '
        Me.cmdDatenEingabe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDatenEingabe.Location = New System.Drawing.Point(639, 2)
        Me.cmdDatenEingabe.Name = "cmdDatenEingabe"
        Me.cmdDatenEingabe.Size = New System.Drawing.Size(75, 23)
        Me.cmdDatenEingabe.TabIndex = 65
        Me.cmdDatenEingabe.Text = "Eingabe"
        Me.cmdDatenEingabe.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgEbb)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label31)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label30)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelAbgeschlossenB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.panelAbgeschlossenZ)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbJahr)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(979, 637)
        Me.SplitContainer1.SplitterDistance = 138
        Me.SplitContainer1.TabIndex = 63
        '
        'dgEbb
        '
        Me.dgEbb.AllowUserToAddRows = False
        Me.dgEbb.AllowUserToDeleteRows = False
        Me.dgEbb.AllowUserToResizeRows = False
        Me.dgEbb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgEbb.BackgroundColor = System.Drawing.Color.White
        Me.dgEbb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgEbb.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgEbb.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgEbb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle1.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle1.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEbb.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgEbb.EnableHeadersVisualStyles = False
        Me.dgEbb.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgEbb.GridColor = System.Drawing.Color.White
        Me.dgEbb.Location = New System.Drawing.Point(0, 0)
        Me.dgEbb.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgEbb.MultiSelect = False
        Me.dgEbb.Name = "dgEbb"
        Me.dgEbb.RowHeadersVisible = False
        Me.dgEbb.RowHeadersWidth = 25
        Me.dgEbb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgEbb.ShowEditingIcon = False
        Me.dgEbb.Size = New System.Drawing.Size(979, 145)
        Me.dgEbb.TabIndex = 4
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(552, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(149, 13)
        Me.Label31.TabIndex = 72
        Me.Label31.Text = "Bezugsgrößen abgeschlossen"
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(749, 23)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(111, 13)
        Me.Label30.TabIndex = 71
        Me.Label30.Text = "Zähler abgeschlossen"
        '
        'PanelAbgeschlossenB
        '
        Me.PanelAbgeschlossenB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelAbgeschlossenB.Location = New System.Drawing.Point(717, 19)
        Me.PanelAbgeschlossenB.Name = "PanelAbgeschlossenB"
        Me.PanelAbgeschlossenB.Size = New System.Drawing.Size(20, 18)
        Me.PanelAbgeschlossenB.TabIndex = 70
        '
        'panelAbgeschlossenZ
        '
        Me.panelAbgeschlossenZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelAbgeschlossenZ.Location = New System.Drawing.Point(866, 19)
        Me.panelAbgeschlossenZ.Name = "panelAbgeschlossenZ"
        Me.panelAbgeschlossenZ.Size = New System.Drawing.Size(20, 18)
        Me.panelAbgeschlossenZ.TabIndex = 70
        '
        'tbJahr
        '
        Me.tbJahr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbJahr.Location = New System.Drawing.Point(893, 17)
        Me.tbJahr.Maximum = New Decimal(New Integer() {2025, 0, 0, 0})
        Me.tbJahr.Minimum = New Decimal(New Integer() {1990, 0, 0, 0})
        Me.tbJahr.Name = "tbJahr"
        Me.tbJahr.Size = New System.Drawing.Size(82, 20)
        Me.tbJahr.TabIndex = 69
        Me.tbJahr.Value = New Decimal(New Integer() {1990, 0, 0, 0})
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpLieg)
        Me.TabControl1.Controls.Add(Me.tpBezug)
        Me.TabControl1.Controls.Add(Me.tpZaehler)
        Me.TabControl1.Controls.Add(Me.tpVerbrauchsreport)
        Me.TabControl1.Controls.Add(Me.tbVerbrauchEKZ)
        Me.TabControl1.Location = New System.Drawing.Point(6, 35)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(973, 450)
        Me.TabControl1.TabIndex = 68
        '
        'tpLieg
        '
        Me.tpLieg.Controls.Add(Me.TableLayoutPanel1)
        Me.tpLieg.Location = New System.Drawing.Point(4, 22)
        Me.tpLieg.Name = "tpLieg"
        Me.tpLieg.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLieg.Size = New System.Drawing.Size(965, 424)
        Me.tpLieg.TabIndex = 0
        Me.tpLieg.Text = "Kontaktdaten"
        Me.tpLieg.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.tbWirtschaftskoerper, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbStrasse, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tbOrt, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tbPLZ, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbTel, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tbEmail, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tbErsteVerantwortlicher, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.tbErsterTel, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.tbZweiterVerantwortlicher, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.tbZweiterTel, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label22, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 0, 11)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(959, 418)
        Me.TableLayoutPanel1.TabIndex = 139
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gebäude"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Straße"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 57)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "PLZ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 82)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Ort"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 107)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Telefon"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 132)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Email"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 157)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "EBB-Verantwortlicher 1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 207)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "EBB-Verantwortlicher 2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 182)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Durchwahl"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 232)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Durchwahl"
        '
        'tbWirtschaftskoerper
        '
        Me.tbWirtschaftskoerper.Location = New System.Drawing.Point(137, 3)
        Me.tbWirtschaftskoerper.Name = "tbWirtschaftskoerper"
        Me.tbWirtschaftskoerper.ReadOnly = True
        Me.tbWirtschaftskoerper.Size = New System.Drawing.Size(555, 20)
        Me.tbWirtschaftskoerper.TabIndex = 1
        '
        'tbStrasse
        '
        Me.tbStrasse.Location = New System.Drawing.Point(137, 28)
        Me.tbStrasse.Name = "tbStrasse"
        Me.tbStrasse.ReadOnly = True
        Me.tbStrasse.Size = New System.Drawing.Size(555, 20)
        Me.tbStrasse.TabIndex = 1
        '
        'tbOrt
        '
        Me.tbOrt.Location = New System.Drawing.Point(137, 78)
        Me.tbOrt.Name = "tbOrt"
        Me.tbOrt.ReadOnly = True
        Me.tbOrt.Size = New System.Drawing.Size(555, 20)
        Me.tbOrt.TabIndex = 1
        '
        'tbPLZ
        '
        Me.tbPLZ.Location = New System.Drawing.Point(137, 53)
        Me.tbPLZ.Name = "tbPLZ"
        Me.tbPLZ.ReadOnly = True
        Me.tbPLZ.Size = New System.Drawing.Size(555, 20)
        Me.tbPLZ.TabIndex = 1
        '
        'tbTel
        '
        Me.tbTel.Location = New System.Drawing.Point(137, 103)
        Me.tbTel.Name = "tbTel"
        Me.tbTel.ReadOnly = True
        Me.tbTel.Size = New System.Drawing.Size(555, 20)
        Me.tbTel.TabIndex = 1
        '
        'tbEmail
        '
        Me.tbEmail.Location = New System.Drawing.Point(137, 128)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.ReadOnly = True
        Me.tbEmail.Size = New System.Drawing.Size(555, 20)
        Me.tbEmail.TabIndex = 1
        '
        'tbErsteVerantwortlicher
        '
        Me.tbErsteVerantwortlicher.Location = New System.Drawing.Point(137, 153)
        Me.tbErsteVerantwortlicher.Name = "tbErsteVerantwortlicher"
        Me.tbErsteVerantwortlicher.ReadOnly = True
        Me.tbErsteVerantwortlicher.Size = New System.Drawing.Size(555, 20)
        Me.tbErsteVerantwortlicher.TabIndex = 1
        '
        'tbErsterTel
        '
        Me.tbErsterTel.Location = New System.Drawing.Point(137, 178)
        Me.tbErsterTel.Name = "tbErsterTel"
        Me.tbErsterTel.ReadOnly = True
        Me.tbErsterTel.Size = New System.Drawing.Size(555, 20)
        Me.tbErsterTel.TabIndex = 1
        '
        'tbZweiterVerantwortlicher
        '
        Me.tbZweiterVerantwortlicher.Location = New System.Drawing.Point(137, 203)
        Me.tbZweiterVerantwortlicher.Name = "tbZweiterVerantwortlicher"
        Me.tbZweiterVerantwortlicher.ReadOnly = True
        Me.tbZweiterVerantwortlicher.Size = New System.Drawing.Size(555, 20)
        Me.tbZweiterVerantwortlicher.TabIndex = 1
        '
        'tbZweiterTel
        '
        Me.tbZweiterTel.Location = New System.Drawing.Point(137, 228)
        Me.tbZweiterTel.Name = "tbZweiterTel"
        Me.tbZweiterTel.ReadOnly = True
        Me.tbZweiterTel.Size = New System.Drawing.Size(555, 20)
        Me.tbZweiterTel.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label22, 2)
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 260)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(472, 13)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Sollten die Kontaktdaten nicht mehr stimmen oder ein Zähler hinzugefügt werden, "
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label27, 2)
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 288)
        Me.Label27.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(451, 13)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "wenden Sie sich bitte mittels Mail an kontakt@verwaltung.example"
        '
        'tpBezug
        '
        Me.tpBezug.AutoScroll = True
        Me.tpBezug.Controls.Add(Me.TableLayoutPanel2)
        Me.tpBezug.Location = New System.Drawing.Point(4, 22)
        Me.tpBezug.Name = "tpBezug"
        Me.tpBezug.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBezug.Size = New System.Drawing.Size(965, 424)
        Me.tpBezug.TabIndex = 1
        Me.tpBezug.Text = "Bezugsgrößen"
        Me.tpBezug.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgBezugsgroessen, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBenennung, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbNetto, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBruttovol, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbGeschosshoehe, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbLichteRaumhoehe, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBrutto, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbAbk, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.tbGeaendertVonBezug, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label28, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdBezugQuittieren, 5, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdAdd, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCalc, 5, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCopy, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lbDokumentAdd, 5, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(956, 380)
        Me.TableLayoutPanel2.TabIndex = 139
        '
        'dgBezugsgroessen
        '
        Me.dgBezugsgroessen.AllowUserToAddRows = False
        Me.dgBezugsgroessen.AllowUserToDeleteRows = False
        Me.dgBezugsgroessen.AllowUserToResizeRows = False
        Me.dgBezugsgroessen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgBezugsgroessen.BackgroundColor = System.Drawing.Color.White
        Me.dgBezugsgroessen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgBezugsgroessen.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgBezugsgroessen.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgBezugsgroessen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel2.SetColumnSpan(Me.dgBezugsgroessen, 7)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle2.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle2.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBezugsgroessen.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgBezugsgroessen.EnableHeadersVisualStyles = False
        Me.dgBezugsgroessen.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgBezugsgroessen.GridColor = System.Drawing.Color.White
        Me.dgBezugsgroessen.Location = New System.Drawing.Point(6, 196)
        Me.dgBezugsgroessen.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgBezugsgroessen.MultiSelect = False
        Me.dgBezugsgroessen.Name = "dgBezugsgroessen"
        Me.dgBezugsgroessen.RowHeadersVisible = False
        Me.dgBezugsgroessen.RowHeadersWidth = 25
        Me.dgBezugsgroessen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgBezugsgroessen.ShowEditingIcon = False
        Me.dgBezugsgroessen.Size = New System.Drawing.Size(944, 184)
        Me.dgBezugsgroessen.TabIndex = 141
        '
        'tbBenennung
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbBenennung, 5)
        Me.tbBenennung.Location = New System.Drawing.Point(103, 3)
        Me.tbBenennung.MaxLength = 250
        Me.tbBenennung.Name = "tbBenennung"
        Me.tbBenennung.Size = New System.Drawing.Size(572, 20)
        Me.tbBenennung.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 7)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 138
        Me.Label11.Text = "Benennung"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 57)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 138
        Me.Label14.Text = "beh. Fläche (m2)"
        '
        'tbNetto
        '
        Me.tbNetto.Location = New System.Drawing.Point(103, 53)
        Me.tbNetto.MaxLength = 50
        Me.tbNetto.Name = "tbNetto"
        Me.tbNetto.Size = New System.Drawing.Size(82, 20)
        Me.tbNetto.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label15, 2)
        Me.Label15.Location = New System.Drawing.Point(3, 82)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(132, 13)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "durchschn. Raumhöhe (m)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label16, 2)
        Me.Label16.Location = New System.Drawing.Point(3, 109)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(127, 13)
        Me.Label16.TabIndex = 138
        Me.Label16.Text = "mittlere Geschoßhöhe (m)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label17, 2)
        Me.Label17.Location = New System.Drawing.Point(3, 136)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(146, 13)
        Me.Label17.TabIndex = 138
        Me.Label17.Text = "beheiztes Bruttovolumen (m3)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(223, 57)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 138
        Me.Label18.Text = "BGF beheizt"
        '
        'tbBruttovol
        '
        Me.tbBruttovol.Location = New System.Drawing.Point(296, 132)
        Me.tbBruttovol.MaxLength = 50
        Me.tbBruttovol.Name = "tbBruttovol"
        Me.tbBruttovol.ReadOnly = True
        Me.tbBruttovol.Size = New System.Drawing.Size(87, 20)
        Me.tbBruttovol.TabIndex = 6
        '
        'tbGeschosshoehe
        '
        Me.tbGeschosshoehe.Location = New System.Drawing.Point(296, 105)
        Me.tbGeschosshoehe.MaxLength = 50
        Me.tbGeschosshoehe.Name = "tbGeschosshoehe"
        Me.tbGeschosshoehe.Size = New System.Drawing.Size(87, 20)
        Me.tbGeschosshoehe.TabIndex = 5
        '
        'tbLichteRaumhoehe
        '
        Me.tbLichteRaumhoehe.Location = New System.Drawing.Point(296, 78)
        Me.tbLichteRaumhoehe.MaxLength = 50
        Me.tbLichteRaumhoehe.Name = "tbLichteRaumhoehe"
        Me.tbLichteRaumhoehe.Size = New System.Drawing.Size(87, 20)
        Me.tbLichteRaumhoehe.TabIndex = 4
        '
        'tbBrutto
        '
        Me.tbBrutto.BackColor = System.Drawing.SystemColors.Window
        Me.tbBrutto.Location = New System.Drawing.Point(296, 53)
        Me.tbBrutto.MaxLength = 50
        Me.tbBrutto.Name = "tbBrutto"
        Me.tbBrutto.Size = New System.Drawing.Size(87, 20)
        Me.tbBrutto.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(838, 32)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "Abk."
        Me.Label12.Visible = False
        '
        'tbAbk
        '
        Me.tbAbk.Location = New System.Drawing.Point(873, 28)
        Me.tbAbk.MaxLength = 50
        Me.tbAbk.Name = "tbAbk"
        Me.tbAbk.Size = New System.Drawing.Size(80, 20)
        Me.tbAbk.TabIndex = 1
        Me.tbAbk.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 161)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(73, 13)
        Me.Label24.TabIndex = 138
        Me.Label24.Text = "geändert von:"
        '
        'tbGeaendertVonBezug
        '
        Me.tbGeaendertVonBezug.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbGeaendertVonBezug, 4)
        Me.tbGeaendertVonBezug.Location = New System.Drawing.Point(103, 159)
        Me.tbGeaendertVonBezug.Name = "tbGeaendertVonBezug"
        Me.tbGeaendertVonBezug.ReadOnly = True
        Me.tbGeaendertVonBezug.Size = New System.Drawing.Size(500, 20)
        Me.tbGeaendertVonBezug.TabIndex = 142
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(399, 57)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(157, 13)
        Me.Label23.TabIndex = 141
        Me.Label23.Text = "Bruttofläche = Nettofläche/0,85"
        Me.Label23.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(399, 109)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(200, 13)
        Me.Label28.TabIndex = 141
        Me.Label28.Text = "Geschosshöhe = Lichte Raumhöhe / 0,9"
        Me.Label28.Visible = False
        '
        'cmdBezugQuittieren
        '
        Me.cmdBezugQuittieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmdBezugQuittieren, 2)
        Me.cmdBezugQuittieren.Location = New System.Drawing.Point(797, 159)
        Me.cmdBezugQuittieren.Name = "cmdBezugQuittieren"
        Me.cmdBezugQuittieren.Size = New System.Drawing.Size(156, 23)
        Me.cmdBezugQuittieren.TabIndex = 140
        Me.cmdBezugQuittieren.Text = "Bezugsgrößen quittieren"
        Me.cmdBezugQuittieren.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmdAdd, 2)
        Me.cmdAdd.Location = New System.Drawing.Point(809, 132)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(144, 23)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = "Bezugsgröße hinzufügen"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdCalc
        '
        Me.cmdCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmdCalc, 2)
        Me.cmdCalc.Location = New System.Drawing.Point(878, 105)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(75, 23)
        Me.cmdCalc.TabIndex = 143
        Me.cmdCalc.Text = "Berechnen"
        Me.cmdCalc.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmdCopy, 2)
        Me.cmdCopy.Location = New System.Drawing.Point(735, 78)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(218, 23)
        Me.cmdCopy.TabIndex = 139
        Me.cmdCopy.Text = "Bezugsgrößen vom Vorjahr übernehmen"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 7)
        Me.Panel1.Location = New System.Drawing.Point(3, 187)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(950, 3)
        Me.Panel1.TabIndex = 142
        '
        'lbDokumentAdd
        '
        Me.lbDokumentAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDokumentAdd.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbDokumentAdd, 2)
        Me.lbDokumentAdd.Location = New System.Drawing.Point(836, 55)
        Me.lbDokumentAdd.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbDokumentAdd.Name = "lbDokumentAdd"
        Me.lbDokumentAdd.Size = New System.Drawing.Size(117, 13)
        Me.lbDokumentAdd.TabIndex = 144
        Me.lbDokumentAdd.TabStop = True
        Me.lbDokumentAdd.Text = "Dokumente hinzufügen"
        '
        'tpZaehler
        '
        Me.tpZaehler.Controls.Add(Me.dgZaehler)
        Me.tpZaehler.Location = New System.Drawing.Point(4, 22)
        Me.tpZaehler.Name = "tpZaehler"
        Me.tpZaehler.Padding = New System.Windows.Forms.Padding(3)
        Me.tpZaehler.Size = New System.Drawing.Size(965, 424)
        Me.tpZaehler.TabIndex = 2
        Me.tpZaehler.Text = "Zähler"
        Me.tpZaehler.UseVisualStyleBackColor = True
        '
        'dgZaehler
        '
        Me.dgZaehler.AllowUserToAddRows = False
        Me.dgZaehler.AllowUserToDeleteRows = False
        Me.dgZaehler.AllowUserToResizeRows = False
        Me.dgZaehler.BackgroundColor = System.Drawing.Color.White
        Me.dgZaehler.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgZaehler.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgZaehler.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgZaehler.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle3.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle3.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgZaehler.ContextMenuStrip = Me.cmsZaehler
        Me.dgZaehler.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgZaehler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgZaehler.EnableHeadersVisualStyles = False
        Me.dgZaehler.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgZaehler.GridColor = System.Drawing.Color.White
        Me.dgZaehler.Location = New System.Drawing.Point(3, 3)
        Me.dgZaehler.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgZaehler.MultiSelect = False
        Me.dgZaehler.Name = "dgZaehler"
        Me.dgZaehler.RowHeadersVisible = False
        Me.dgZaehler.RowHeadersWidth = 25
        Me.dgZaehler.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgZaehler.ShowEditingIcon = False
        Me.dgZaehler.Size = New System.Drawing.Size(959, 418)
        Me.dgZaehler.TabIndex = 5
        '
        'tpVerbrauchsreport
        '
        Me.tpVerbrauchsreport.Controls.Add(Me.dgReport)
        Me.tpVerbrauchsreport.Location = New System.Drawing.Point(4, 22)
        Me.tpVerbrauchsreport.Name = "tpVerbrauchsreport"
        Me.tpVerbrauchsreport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVerbrauchsreport.Size = New System.Drawing.Size(965, 424)
        Me.tpVerbrauchsreport.TabIndex = 3
        Me.tpVerbrauchsreport.Text = "Verbrauchsreport"
        Me.tpVerbrauchsreport.UseVisualStyleBackColor = True
        '
        'dgReport
        '
        Me.dgReport.AllowUserToAddRows = False
        Me.dgReport.AllowUserToDeleteRows = False
        Me.dgReport.AllowUserToResizeRows = False
        Me.dgReport.BackgroundColor = System.Drawing.Color.White
        Me.dgReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgReport.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgReport.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle4.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle4.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgReport.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgReport.EnableHeadersVisualStyles = False
        Me.dgReport.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgReport.GridColor = System.Drawing.Color.White
        Me.dgReport.Location = New System.Drawing.Point(3, 3)
        Me.dgReport.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgReport.MultiSelect = False
        Me.dgReport.Name = "dgReport"
        Me.dgReport.RowHeadersVisible = False
        Me.dgReport.RowHeadersWidth = 15
        Me.dgReport.RowTemplate.Height = 20
        Me.dgReport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgReport.ShowEditingIcon = False
        Me.dgReport.Size = New System.Drawing.Size(959, 418)
        Me.dgReport.TabIndex = 138
        '
        'tbVerbrauchEKZ
        '
        Me.tbVerbrauchEKZ.Controls.Add(Me.dgReportEKZ)
        Me.tbVerbrauchEKZ.Location = New System.Drawing.Point(4, 22)
        Me.tbVerbrauchEKZ.Name = "tbVerbrauchEKZ"
        Me.tbVerbrauchEKZ.Padding = New System.Windows.Forms.Padding(3)
        Me.tbVerbrauchEKZ.Size = New System.Drawing.Size(965, 424)
        Me.tbVerbrauchEKZ.TabIndex = 4
        Me.tbVerbrauchEKZ.Text = "Verbrauchsreport (EKZ)"
        Me.tbVerbrauchEKZ.UseVisualStyleBackColor = True
        '
        'dgReportEKZ
        '
        Me.dgReportEKZ.AllowUserToAddRows = False
        Me.dgReportEKZ.AllowUserToDeleteRows = False
        Me.dgReportEKZ.AllowUserToResizeRows = False
        Me.dgReportEKZ.BackgroundColor = System.Drawing.Color.White
        Me.dgReportEKZ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgReportEKZ.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgReportEKZ.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgReportEKZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle5.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle5.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgReportEKZ.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgReportEKZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgReportEKZ.EnableHeadersVisualStyles = False
        Me.dgReportEKZ.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgReportEKZ.GridColor = System.Drawing.Color.White
        Me.dgReportEKZ.Location = New System.Drawing.Point(3, 3)
        Me.dgReportEKZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgReportEKZ.MultiSelect = False
        Me.dgReportEKZ.Name = "dgReportEKZ"
        Me.dgReportEKZ.RowHeadersVisible = False
        Me.dgReportEKZ.RowHeadersWidth = 15
        Me.dgReportEKZ.RowTemplate.Height = 20
        Me.dgReportEKZ.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgReportEKZ.ShowEditingIcon = False
        Me.dgReportEKZ.Size = New System.Drawing.Size(959, 418)
        Me.dgReportEKZ.TabIndex = 137
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel2.Location = New System.Drawing.Point(3, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(976, 3)
        Me.Panel2.TabIndex = 67
        '
        'picFilter
        '
        Me.picFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFilter.Image = CType(resources.GetObject("picFilter.Image"), System.Drawing.Image)
        Me.picFilter.Location = New System.Drawing.Point(960, 3)
        Me.picFilter.Name = "picFilter"
        Me.picFilter.Size = New System.Drawing.Size(22, 22)
        Me.picFilter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFilter.TabIndex = 62
        Me.picFilter.TabStop = False
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilter.ForeColor = System.Drawing.Color.Gray
        Me.txtFilter.Location = New System.Drawing.Point(799, 3)
        Me.txtFilter.MaxLength = 100
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(162, 22)
        Me.txtFilter.TabIndex = 60
        '
        'lbFilter
        '
        Me.lbFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbFilter.AutoSize = True
        Me.lbFilter.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFilter.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lbFilter.Location = New System.Drawing.Point(720, 7)
        Me.lbFilter.Name = "lbFilter"
        Me.lbFilter.Size = New System.Drawing.Size(46, 15)
        Me.lbFilter.TabIndex = 61
        Me.lbFilter.Text = "lbFilter"
        '
        'cmnuSelect
        '
        Me.cmnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuDeselectAll})
        Me.cmnuSelect.Name = "cmnuAreaSel"
        Me.cmnuSelect.Size = New System.Drawing.Size(163, 48)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuSelectAll.Text = "Alle auswählen"
        '
        'mnuDeselectAll
        '
        Me.mnuDeselectAll.Name = "mnuDeselectAll"
        Me.mnuDeselectAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuDeselectAll.Text = "Keine auswählen"
        '
        'cmsZaehler
        '
        Me.cmsZaehler.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsmnuAddZaehler})
        Me.cmsZaehler.Name = "ContextMenuStrip1"
        Me.cmsZaehler.Size = New System.Drawing.Size(137, 26)
        '
        'cmsmnuAddZaehler
        '
        Me.cmsmnuAddZaehler.Name = "cmsmnuAddZaehler"
        Me.cmsmnuAddZaehler.Size = New System.Drawing.Size(136, 22)
        Me.cmsmnuAddZaehler.Text = "Hinzufügen"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 7)
        Me.Label25.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Gebäude"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 32)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(38, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Straße"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ObjektTYP"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Objekttyp"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Wirtschaftskoerper"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Wirtschaftseinheit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 290
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Objekt_ID"
        DataGridViewCellStyle6.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn3.HeaderText = "Objekt-ID"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.Width = 70
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "OBJBEZ"
        DataGridViewCellStyle7.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn4.HeaderText = "Obj. Bezeichnung"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 140
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "ADR"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Adresse"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.Width = 180
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.HeaderText = My.Resources.Resources.strFilterBox
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn7.HeaderText = My.Resources.Resources.strFilterBox
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'EMExEinMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.panMain)
        Me.Name = "EMExEinMain"
        Me.Size = New System.Drawing.Size(991, 740)
        Me.panMain.ResumeLayout(False)
        Me.panEM.ResumeLayout(False)
        Me.panEM.PerformLayout()
        Me.cmsVerwaltung.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgEbb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbJahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpLieg.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tpBezug.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgBezugsgroessen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpZaehler.ResumeLayout(False)
        CType(Me.dgZaehler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVerbrauchsreport.ResumeLayout(False)
        CType(Me.dgReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbVerbrauchEKZ.ResumeLayout(False)
        CType(Me.dgReportEKZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuSelect.ResumeLayout(False)
        Me.cmsZaehler.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents cmsZaehler As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsmnuAddZaehler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panEM As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgEbb As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents picFilter As System.Windows.Forms.PictureBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents lbFilter As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgZaehler As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdDatenEingabe As System.Windows.Forms.Button
    Friend WithEvents cmdProzess As System.Windows.Forms.Button
    Friend WithEvents tbJahr As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpLieg As System.Windows.Forms.TabPage
    Friend WithEvents tpBezug As System.Windows.Forms.TabPage
    Friend WithEvents tpZaehler As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbWirtschaftskoerper As System.Windows.Forms.TextBox
    Friend WithEvents tbStrasse As System.Windows.Forms.TextBox
    Friend WithEvents tbOrt As System.Windows.Forms.TextBox
    Friend WithEvents tbPLZ As System.Windows.Forms.TextBox
    Friend WithEvents tbTel As System.Windows.Forms.TextBox
    Friend WithEvents tbEmail As System.Windows.Forms.TextBox
    Friend WithEvents tbErsteVerantwortlicher As System.Windows.Forms.TextBox
    Friend WithEvents tbErsterTel As System.Windows.Forms.TextBox
    Friend WithEvents tbZweiterVerantwortlicher As System.Windows.Forms.TextBox
    Friend WithEvents tbZweiterTel As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbBenennung As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbAbk As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tbNetto As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tbBruttovol As System.Windows.Forms.TextBox
    Friend WithEvents tbGeschosshoehe As System.Windows.Forms.TextBox
    Friend WithEvents tbLichteRaumhoehe As System.Windows.Forms.TextBox
    Friend WithEvents tbBrutto As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents dgBezugsgroessen As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cmdBezugQuittieren As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents tbGeaendertVonBezug As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tpVerbrauchsreport As System.Windows.Forms.TabPage
    Friend WithEvents panelAbgeschlossenZ As System.Windows.Forms.Panel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents PanelAbgeschlossenB As System.Windows.Forms.Panel
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents chkFilterVerantwortlicher As System.Windows.Forms.CheckBox
    Friend WithEvents tbVerbrauchEKZ As System.Windows.Forms.TabPage
    Friend WithEvents dgReportEKZ As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents dgReport As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdVerwaltung As System.Windows.Forms.Button
    Friend WithEvents cmsVerwaltung As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuOrdner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuVerantw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnudokumente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbDokumentAdd As System.Windows.Forms.LinkLabel
    Friend WithEvents hlp As TORTERIO.BLL.TORTERIOHelpProvider
End Class
