<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAuslesen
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FAuslesen))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.trvPool = New TORTERIO.TORTERIO_TreeView()
        Me.imgDataTree = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.chkAbgeschlossen = New System.Windows.Forms.CheckBox()
        Me.chkBearbeitung = New System.Windows.Forms.CheckBox()
        Me.chkOffen = New System.Windows.Forms.CheckBox()
        Me.dgAbgeschlossen = New TORTERIO.TORTERIO_DataGridView()
        Me.tbJahr = New System.Windows.Forms.NumericUpDown()
        Me.picFilter = New System.Windows.Forms.PictureBox()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.lbFilter = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpLieg = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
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
        Me.tpBezug = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgBezugsgroessen = New TORTERIO.TORTERIO_DataGridView()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbBenennung = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbNetto = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tbBruttovol = New System.Windows.Forms.TextBox()
        Me.tbGeschossflaeche = New System.Windows.Forms.TextBox()
        Me.tbLichteRaumhoehe = New System.Windows.Forms.TextBox()
        Me.tbBrutto = New System.Windows.Forms.TextBox()
        Me.tbAbk = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.tbGeaendertVonBezug = New System.Windows.Forms.TextBox()
        Me.cmdQuittierungBezugAufheben = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.tpZaehler = New System.Windows.Forms.TabPage()
        Me.dgZaehler = New TORTERIO.TORTERIO_DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.dgAbgeschlossen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbJahr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpLieg.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tpBezug.SuspendLayout()
        CType(Me.dgBezugsgroessen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tpZaehler.SuspendLayout()
        CType(Me.dgZaehler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trvPool
        '
        Me.trvPool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvPool.ImageIndex = 0
        Me.trvPool.ImageList = Me.imgDataTree
        Me.trvPool.Location = New System.Drawing.Point(0, 0)
        Me.trvPool.Name = "trvPool"
        Me.trvPool.SelectedImageIndex = 0
        Me.trvPool.Size = New System.Drawing.Size(262, 625)
        Me.trvPool.TabIndex = 1
        '
        'imgDataTree
        '
        Me.imgDataTree.ImageStream = CType(resources.GetObject("imgDataTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgDataTree.TransparentColor = System.Drawing.Color.White
        Me.imgDataTree.Images.SetKeyName(0, "ansicht")
        Me.imgDataTree.Images.SetKeyName(1, "aussenpl")
        Me.imgDataTree.Images.SetKeyName(2, "gesch")
        Me.imgDataTree.Images.SetKeyName(3, "objekt")
        Me.imgDataTree.Images.SetKeyName(4, "schnitt")
        Me.imgDataTree.Images.SetKeyName(5, "hollaus")
        Me.imgDataTree.Images.SetKeyName(6, "boxout")
        Me.imgDataTree.Images.SetKeyName(7, "box")
        Me.imgDataTree.Images.SetKeyName(8, "dwf_NotFound")
        Me.imgDataTree.Images.SetKeyName(9, "dir")
        Me.imgDataTree.Images.SetKeyName(10, "filedefault")
        Me.imgDataTree.Images.SetKeyName(11, "dwf")
        Me.imgDataTree.Images.SetKeyName(12, "mdb")
        Me.imgDataTree.Images.SetKeyName(13, "zip")
        Me.imgDataTree.Images.SetKeyName(14, "pic")
        Me.imgDataTree.Images.SetKeyName(15, "doc")
        Me.imgDataTree.Images.SetKeyName(16, "dwg")
        Me.imgDataTree.Images.SetKeyName(17, "pdf")
        Me.imgDataTree.Images.SetKeyName(18, "txt")
        Me.imgDataTree.Images.SetKeyName(19, "xls")
        Me.imgDataTree.Images.SetKeyName(20, "GBMP")
        Me.imgDataTree.Images.SetKeyName(21, "lieg")
        Me.imgDataTree.Images.SetKeyName(22, "land")
        Me.imgDataTree.Images.SetKeyName(23, "lieg_ix")
        Me.imgDataTree.Images.SetKeyName(24, "abort")
        Me.imgDataTree.Images.SetKeyName(25, "Refresh.bmp")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvPool)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdClose)
        Me.SplitContainer1.Size = New System.Drawing.Size(1084, 625)
        Me.SplitContainer1.SplitterDistance = 262
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 12)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkAbgeschlossen)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkBearbeitung)
        Me.SplitContainer2.Panel1.Controls.Add(Me.chkOffen)
        Me.SplitContainer2.Panel1.Controls.Add(Me.dgAbgeschlossen)
        Me.SplitContainer2.Panel1.Controls.Add(Me.tbJahr)
        Me.SplitContainer2.Panel1.Controls.Add(Me.picFilter)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtFilter)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lbFilter)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer2.Size = New System.Drawing.Size(794, 578)
        Me.SplitContainer2.SplitterDistance = 152
        Me.SplitContainer2.TabIndex = 147
        '
        'chkAbgeschlossen
        '
        Me.chkAbgeschlossen.AutoSize = True
        Me.chkAbgeschlossen.Location = New System.Drawing.Point(222, 8)
        Me.chkAbgeschlossen.Name = "chkAbgeschlossen"
        Me.chkAbgeschlossen.Size = New System.Drawing.Size(98, 17)
        Me.chkAbgeschlossen.TabIndex = 149
        Me.chkAbgeschlossen.Text = "Abgeschlossen"
        Me.chkAbgeschlossen.UseVisualStyleBackColor = True
        '
        'chkBearbeitung
        '
        Me.chkBearbeitung.AutoSize = True
        Me.chkBearbeitung.Location = New System.Drawing.Point(133, 8)
        Me.chkBearbeitung.Name = "chkBearbeitung"
        Me.chkBearbeitung.Size = New System.Drawing.Size(83, 17)
        Me.chkBearbeitung.TabIndex = 148
        Me.chkBearbeitung.Text = "Bearbeitung"
        Me.chkBearbeitung.UseVisualStyleBackColor = True
        '
        'chkOffen
        '
        Me.chkOffen.AutoSize = True
        Me.chkOffen.Checked = True
        Me.chkOffen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOffen.Location = New System.Drawing.Point(75, 8)
        Me.chkOffen.Name = "chkOffen"
        Me.chkOffen.Size = New System.Drawing.Size(52, 17)
        Me.chkOffen.TabIndex = 147
        Me.chkOffen.Text = "Offen"
        Me.chkOffen.UseVisualStyleBackColor = True
        '
        'dgAbgeschlossen
        '
        Me.dgAbgeschlossen.AllowUserToAddRows = False
        Me.dgAbgeschlossen.AllowUserToDeleteRows = False
        Me.dgAbgeschlossen.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Cornsilk
        Me.dgAbgeschlossen.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgAbgeschlossen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgAbgeschlossen.BackgroundColor = System.Drawing.Color.White
        Me.dgAbgeschlossen.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAbgeschlossen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgAbgeschlossen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAbgeschlossen.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgAbgeschlossen.EnableHeadersVisualStyles = False
        Me.dgAbgeschlossen.Location = New System.Drawing.Point(0, 28)
        Me.dgAbgeschlossen.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgAbgeschlossen.MultiSelect = False
        Me.dgAbgeschlossen.Name = "dgAbgeschlossen"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAbgeschlossen.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgAbgeschlossen.RowHeadersWidth = 25
        Me.dgAbgeschlossen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAbgeschlossen.ShowEditingIcon = False
        Me.dgAbgeschlossen.Size = New System.Drawing.Size(788, 113)
        Me.dgAbgeschlossen.TabIndex = 146
        '
        'tbJahr
        '
        Me.tbJahr.Location = New System.Drawing.Point(3, 6)
        Me.tbJahr.Name = "tbJahr"
        Me.tbJahr.Size = New System.Drawing.Size(65, 20)
        Me.tbJahr.TabIndex = 144
        '
        'picFilter
        '
        Me.picFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFilter.Image = CType(resources.GetObject("picFilter.Image"), System.Drawing.Image)
        Me.picFilter.Location = New System.Drawing.Point(766, 3)
        Me.picFilter.Name = "picFilter"
        Me.picFilter.Size = New System.Drawing.Size(22, 22)
        Me.picFilter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFilter.TabIndex = 145
        Me.picFilter.TabStop = False
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilter.ForeColor = System.Drawing.Color.Gray
        Me.txtFilter.Location = New System.Drawing.Point(605, 3)
        Me.txtFilter.MaxLength = 100
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(162, 22)
        Me.txtFilter.TabIndex = 143
        '
        'lbFilter
        '
        Me.lbFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbFilter.AutoSize = True
        Me.lbFilter.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFilter.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lbFilter.Location = New System.Drawing.Point(526, 7)
        Me.lbFilter.Name = "lbFilter"
        Me.lbFilter.Size = New System.Drawing.Size(46, 15)
        Me.lbFilter.TabIndex = 144
        Me.lbFilter.Text = "lbFilter"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel2.Location = New System.Drawing.Point(3, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(787, 3)
        Me.Panel2.TabIndex = 147
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpLieg)
        Me.TabControl1.Controls.Add(Me.tpBezug)
        Me.TabControl1.Controls.Add(Me.tpZaehler)
        Me.TabControl1.Location = New System.Drawing.Point(3, 14)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(795, 405)
        Me.TabControl1.TabIndex = 146
        '
        'tpLieg
        '
        Me.tpLieg.Controls.Add(Me.TableLayoutPanel1)
        Me.tpLieg.Location = New System.Drawing.Point(4, 22)
        Me.tpLieg.Name = "tpLieg"
        Me.tpLieg.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLieg.Size = New System.Drawing.Size(787, 379)
        Me.tpLieg.TabIndex = 0
        Me.tpLieg.Text = "Kontaktdaten"
        Me.tpLieg.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 9)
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(449, 265)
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 107)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Telefon"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 132)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Email"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 157)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "EBB-Verantwortlicher 1"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 207)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "EBB-Verantwortlicher 2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 182)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Durchwahl"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 232)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Durchwahl"
        '
        'tbWirtschaftskoerper
        '
        Me.tbWirtschaftskoerper.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbWirtschaftskoerper.Location = New System.Drawing.Point(137, 3)
        Me.tbWirtschaftskoerper.Name = "tbWirtschaftskoerper"
        Me.tbWirtschaftskoerper.ReadOnly = True
        Me.tbWirtschaftskoerper.Size = New System.Drawing.Size(309, 20)
        Me.tbWirtschaftskoerper.TabIndex = 1
        '
        'tbStrasse
        '
        Me.tbStrasse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStrasse.Location = New System.Drawing.Point(137, 28)
        Me.tbStrasse.Name = "tbStrasse"
        Me.tbStrasse.ReadOnly = True
        Me.tbStrasse.Size = New System.Drawing.Size(309, 20)
        Me.tbStrasse.TabIndex = 1
        '
        'tbOrt
        '
        Me.tbOrt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbOrt.Location = New System.Drawing.Point(137, 78)
        Me.tbOrt.Name = "tbOrt"
        Me.tbOrt.ReadOnly = True
        Me.tbOrt.Size = New System.Drawing.Size(309, 20)
        Me.tbOrt.TabIndex = 1
        '
        'tbPLZ
        '
        Me.tbPLZ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPLZ.Location = New System.Drawing.Point(137, 53)
        Me.tbPLZ.Name = "tbPLZ"
        Me.tbPLZ.ReadOnly = True
        Me.tbPLZ.Size = New System.Drawing.Size(309, 20)
        Me.tbPLZ.TabIndex = 1
        '
        'tbTel
        '
        Me.tbTel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbTel.Location = New System.Drawing.Point(137, 103)
        Me.tbTel.Name = "tbTel"
        Me.tbTel.ReadOnly = True
        Me.tbTel.Size = New System.Drawing.Size(309, 20)
        Me.tbTel.TabIndex = 1
        '
        'tbEmail
        '
        Me.tbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbEmail.Location = New System.Drawing.Point(137, 128)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.ReadOnly = True
        Me.tbEmail.Size = New System.Drawing.Size(309, 20)
        Me.tbEmail.TabIndex = 1
        '
        'tbErsteVerantwortlicher
        '
        Me.tbErsteVerantwortlicher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbErsteVerantwortlicher.Location = New System.Drawing.Point(137, 153)
        Me.tbErsteVerantwortlicher.Name = "tbErsteVerantwortlicher"
        Me.tbErsteVerantwortlicher.ReadOnly = True
        Me.tbErsteVerantwortlicher.Size = New System.Drawing.Size(309, 20)
        Me.tbErsteVerantwortlicher.TabIndex = 1
        '
        'tbErsterTel
        '
        Me.tbErsterTel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbErsterTel.Location = New System.Drawing.Point(137, 178)
        Me.tbErsterTel.Name = "tbErsterTel"
        Me.tbErsterTel.ReadOnly = True
        Me.tbErsterTel.Size = New System.Drawing.Size(309, 20)
        Me.tbErsterTel.TabIndex = 1
        '
        'tbZweiterVerantwortlicher
        '
        Me.tbZweiterVerantwortlicher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbZweiterVerantwortlicher.Location = New System.Drawing.Point(137, 203)
        Me.tbZweiterVerantwortlicher.Name = "tbZweiterVerantwortlicher"
        Me.tbZweiterVerantwortlicher.ReadOnly = True
        Me.tbZweiterVerantwortlicher.Size = New System.Drawing.Size(309, 20)
        Me.tbZweiterVerantwortlicher.TabIndex = 1
        '
        'tbZweiterTel
        '
        Me.tbZweiterTel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbZweiterTel.Location = New System.Drawing.Point(137, 228)
        Me.tbZweiterTel.Name = "tbZweiterTel"
        Me.tbZweiterTel.ReadOnly = True
        Me.tbZweiterTel.Size = New System.Drawing.Size(309, 20)
        Me.tbZweiterTel.TabIndex = 1
        '
        'tpBezug
        '
        Me.tpBezug.Controls.Add(Me.Panel1)
        Me.tpBezug.Controls.Add(Me.dgBezugsgroessen)
        Me.tpBezug.Controls.Add(Me.TableLayoutPanel2)
        Me.tpBezug.Location = New System.Drawing.Point(4, 22)
        Me.tpBezug.Name = "tpBezug"
        Me.tpBezug.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBezug.Size = New System.Drawing.Size(787, 379)
        Me.tpBezug.TabIndex = 1
        Me.tpBezug.Text = "Bezugsgrößen"
        Me.tpBezug.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel1.Location = New System.Drawing.Point(3, 218)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(775, 3)
        Me.Panel1.TabIndex = 142
        '
        'dgBezugsgroessen
        '
        Me.dgBezugsgroessen.AllowUserToAddRows = False
        Me.dgBezugsgroessen.AllowUserToDeleteRows = False
        Me.dgBezugsgroessen.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Cornsilk
        Me.dgBezugsgroessen.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgBezugsgroessen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgBezugsgroessen.BackgroundColor = System.Drawing.Color.White
        Me.dgBezugsgroessen.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBezugsgroessen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgBezugsgroessen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBezugsgroessen.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgBezugsgroessen.EnableHeadersVisualStyles = False
        Me.dgBezugsgroessen.Location = New System.Drawing.Point(6, 227)
        Me.dgBezugsgroessen.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgBezugsgroessen.MultiSelect = False
        Me.dgBezugsgroessen.Name = "dgBezugsgroessen"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBezugsgroessen.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgBezugsgroessen.RowHeadersWidth = 25
        Me.dgBezugsgroessen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgBezugsgroessen.ShowEditingIcon = False
        Me.dgBezugsgroessen.Size = New System.Drawing.Size(775, 134)
        Me.dgBezugsgroessen.TabIndex = 141
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 380.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.tbBenennung, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbNetto, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label16, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label19, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label20, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label22, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBruttovol, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.tbGeschossflaeche, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbLichteRaumhoehe, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBrutto, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbAbk, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdAdd, 4, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.tbGeaendertVonBezug, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdQuittierungBezugAufheben, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbStatus, 1, 6)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(775, 212)
        Me.TableLayoutPanel2.TabIndex = 139
        '
        'tbBenennung
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbBenennung, 4)
        Me.tbBenennung.Location = New System.Drawing.Point(103, 3)
        Me.tbBenennung.MaxLength = 250
        Me.tbBenennung.Name = "tbBenennung"
        Me.tbBenennung.Size = New System.Drawing.Size(617, 20)
        Me.tbBenennung.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "Benennung"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label14, 2)
        Me.Label14.Location = New System.Drawing.Point(3, 32)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 13)
        Me.Label14.TabIndex = 138
        Me.Label14.Text = "beheizte Grundrißfläche"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 57)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "Netto"
        '
        'tbNetto
        '
        Me.tbNetto.Location = New System.Drawing.Point(103, 53)
        Me.tbNetto.MaxLength = 50
        Me.tbNetto.Name = "tbNetto"
        Me.tbNetto.Size = New System.Drawing.Size(82, 20)
        Me.tbNetto.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label16, 2)
        Me.Label16.Location = New System.Drawing.Point(3, 82)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(144, 13)
        Me.Label16.TabIndex = 138
        Me.Label16.Text = "Durchschnittliche Raumhöhe"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label17, 2)
        Me.Label17.Location = New System.Drawing.Point(3, 107)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(190, 13)
        Me.Label17.TabIndex = 138
        Me.Label17.Text = "Durchschnittliche Bruttogeschoßfläche"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label18, 2)
        Me.Label18.Location = New System.Drawing.Point(3, 134)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(123, 13)
        Me.Label18.TabIndex = 138
        Me.Label18.Text = "beheiztes Bruttovolumen"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(223, 57)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 13)
        Me.Label19.TabIndex = 138
        Me.Label19.Text = "Brutto"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(223, 82)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 13)
        Me.Label20.TabIndex = 138
        Me.Label20.Text = "in m"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(223, 107)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 13)
        Me.Label21.TabIndex = 138
        Me.Label21.Text = "in m"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(223, 134)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(26, 13)
        Me.Label22.TabIndex = 138
        Me.Label22.Text = "in m"
        '
        'tbBruttovol
        '
        Me.tbBruttovol.Location = New System.Drawing.Point(287, 130)
        Me.tbBruttovol.MaxLength = 50
        Me.tbBruttovol.Name = "tbBruttovol"
        Me.tbBruttovol.Size = New System.Drawing.Size(87, 20)
        Me.tbBruttovol.TabIndex = 6
        '
        'tbGeschossflaeche
        '
        Me.tbGeschossflaeche.Location = New System.Drawing.Point(287, 103)
        Me.tbGeschossflaeche.MaxLength = 50
        Me.tbGeschossflaeche.Name = "tbGeschossflaeche"
        Me.tbGeschossflaeche.Size = New System.Drawing.Size(87, 20)
        Me.tbGeschossflaeche.TabIndex = 5
        '
        'tbLichteRaumhoehe
        '
        Me.tbLichteRaumhoehe.Location = New System.Drawing.Point(287, 78)
        Me.tbLichteRaumhoehe.MaxLength = 50
        Me.tbLichteRaumhoehe.Name = "tbLichteRaumhoehe"
        Me.tbLichteRaumhoehe.Size = New System.Drawing.Size(87, 20)
        Me.tbLichteRaumhoehe.TabIndex = 4
        '
        'tbBrutto
        '
        Me.tbBrutto.Location = New System.Drawing.Point(287, 53)
        Me.tbBrutto.MaxLength = 50
        Me.tbBrutto.Name = "tbBrutto"
        Me.tbBrutto.Size = New System.Drawing.Size(87, 20)
        Me.tbBrutto.TabIndex = 3
        '
        'tbAbk
        '
        Me.tbAbk.Location = New System.Drawing.Point(398, 28)
        Me.tbAbk.MaxLength = 50
        Me.tbAbk.Name = "tbAbk"
        Me.tbAbk.Size = New System.Drawing.Size(143, 20)
        Me.tbAbk.TabIndex = 1
        Me.tbAbk.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(363, 32)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.TabIndex = 138
        Me.Label13.Text = "Abk."
        Me.Label13.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 188)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(70, 13)
        Me.Label23.TabIndex = 138
        Me.Label23.Text = "geändert von"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(670, 184)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(102, 23)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = "Status Speichern"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'tbGeaendertVonBezug
        '
        Me.tbGeaendertVonBezug.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.tbGeaendertVonBezug, 3)
        Me.tbGeaendertVonBezug.Location = New System.Drawing.Point(103, 184)
        Me.tbGeaendertVonBezug.Name = "tbGeaendertVonBezug"
        Me.tbGeaendertVonBezug.ReadOnly = True
        Me.tbGeaendertVonBezug.Size = New System.Drawing.Size(289, 20)
        Me.tbGeaendertVonBezug.TabIndex = 143
        '
        'cmdQuittierungBezugAufheben
        '
        Me.cmdQuittierungBezugAufheben.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuittierungBezugAufheben.Location = New System.Drawing.Point(574, 157)
        Me.cmdQuittierungBezugAufheben.Name = "cmdQuittierungBezugAufheben"
        Me.cmdQuittierungBezugAufheben.Size = New System.Drawing.Size(198, 23)
        Me.cmdQuittierungBezugAufheben.TabIndex = 139
        Me.cmdQuittierungBezugAufheben.Text = "Bezugsgrößenquittierung aufheben"
        Me.cmdQuittierungBezugAufheben.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 161)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 13)
        Me.Label24.TabIndex = 138
        Me.Label24.Text = "Status"
        '
        'cmbStatus
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbStatus, 3)
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Items.AddRange(New Object() {"", "Offen", "Bearbeitung", "Abgeschlossen"})
        Me.cmbStatus.Location = New System.Drawing.Point(103, 157)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(289, 21)
        Me.cmbStatus.TabIndex = 144
        '
        'tpZaehler
        '
        Me.tpZaehler.Controls.Add(Me.dgZaehler)
        Me.tpZaehler.Location = New System.Drawing.Point(4, 22)
        Me.tpZaehler.Name = "tpZaehler"
        Me.tpZaehler.Padding = New System.Windows.Forms.Padding(3)
        Me.tpZaehler.Size = New System.Drawing.Size(787, 379)
        Me.tpZaehler.TabIndex = 2
        Me.tpZaehler.Text = "Zähler"
        Me.tpZaehler.UseVisualStyleBackColor = True
        '
        'dgZaehler
        '
        Me.dgZaehler.AllowUserToAddRows = False
        Me.dgZaehler.AllowUserToDeleteRows = False
        Me.dgZaehler.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgZaehler.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgZaehler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgZaehler.BackgroundColor = System.Drawing.Color.White
        Me.dgZaehler.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgZaehler.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgZaehler.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgZaehler.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgZaehler.EnableHeadersVisualStyles = False
        Me.dgZaehler.Location = New System.Drawing.Point(0, 0)
        Me.dgZaehler.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgZaehler.MultiSelect = False
        Me.dgZaehler.Name = "dgZaehler"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgZaehler.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgZaehler.RowHeadersWidth = 25
        Me.dgZaehler.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgZaehler.ShowEditingIcon = False
        Me.dgZaehler.Size = New System.Drawing.Size(781, 361)
        Me.dgZaehler.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(656, 12)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 145
        Me.Label5.Text = "Jahr"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(722, 593)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'FAuslesen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 625)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FAuslesen"
        Me.Text = "Energiebuchhaltung Dateneingabe"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.dgAbgeschlossen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbJahr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpLieg.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tpBezug.ResumeLayout(False)
        CType(Me.dgBezugsgroessen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tpZaehler.ResumeLayout(False)
        CType(Me.dgZaehler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvPool As System.Windows.Forms.TreeView
    Friend WithEvents imgDataTree As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents tbJahr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpLieg As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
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
    Friend WithEvents tpBezug As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgBezugsgroessen As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbBenennung As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tbAbk As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbNetto As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tbBruttovol As System.Windows.Forms.TextBox
    Friend WithEvents tbGeschossflaeche As System.Windows.Forms.TextBox
    Friend WithEvents tbLichteRaumhoehe As System.Windows.Forms.TextBox
    Friend WithEvents tbBrutto As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents tpZaehler As System.Windows.Forms.TabPage
    Friend WithEvents dgZaehler As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdQuittierungBezugAufheben As System.Windows.Forms.Button
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents picFilter As System.Windows.Forms.PictureBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents lbFilter As System.Windows.Forms.Label
    Friend WithEvents dgAbgeschlossen As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkAbgeschlossen As System.Windows.Forms.CheckBox
    Friend WithEvents chkBearbeitung As System.Windows.Forms.CheckBox
    Friend WithEvents chkOffen As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents tbGeaendertVonBezug As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
End Class
