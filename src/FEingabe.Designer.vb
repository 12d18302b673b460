<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEingabe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEingabe))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdQuittierungAufheben = New System.Windows.Forms.Button()
        Me.cmdQuittieren = New System.Windows.Forms.Button()
        Me.cmdAbschliessen = New System.Windows.Forms.Button()
        Me.dgEingabe = New TORTERIO.TORTERIO_DataGridView()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbJahr = New System.Windows.Forms.NumericUpDown()
        Me.lbZaehlernr = New System.Windows.Forms.TextBox()
        Me.lbEnergietraeger = New System.Windows.Forms.TextBox()
        Me.lbMengeneinheit = New System.Windows.Forms.TextBox()
        Me.lbVerbrauchsstelle = New System.Windows.Forms.TextBox()
        Me.lbZaehlerkonstante = New System.Windows.Forms.TextBox()
        Me.lbKonstante = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbGeaendertVon = New System.Windows.Forms.Label()
        Me.tbGeaendertVon = New System.Windows.Forms.TextBox()
        Me.lbBemerkung = New System.Windows.Forms.Label()
        Me.tbBemerkung = New System.Windows.Forms.TextBox()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgEingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.tbJahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 138.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSave, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdClose, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdQuittierungAufheben, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdQuittieren, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdAbschliessen, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(329, 368)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(514, 29)
        Me.TableLayoutPanel2.TabIndex = 135
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(357, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(79, 23)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(442, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(67, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Abbrechen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdQuittierungAufheben
        '
        Me.cmdQuittierungAufheben.Enabled = False
        Me.cmdQuittierungAufheben.Location = New System.Drawing.Point(3, 3)
        Me.cmdQuittierungAufheben.Name = "cmdQuittierungAufheben"
        Me.cmdQuittierungAufheben.Size = New System.Drawing.Size(126, 23)
        Me.cmdQuittierungAufheben.TabIndex = 16
        Me.cmdQuittierungAufheben.Text = "Quittierung aufheben"
        Me.cmdQuittierungAufheben.UseVisualStyleBackColor = True
        '
        'cmdQuittieren
        '
        Me.cmdQuittieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuittieren.Location = New System.Drawing.Point(153, 3)
        Me.cmdQuittieren.Name = "cmdQuittieren"
        Me.cmdQuittieren.Size = New System.Drawing.Size(116, 23)
        Me.cmdQuittieren.TabIndex = 15
        Me.cmdQuittieren.Text = "Eingabe Quittieren"
        Me.cmdQuittieren.UseVisualStyleBackColor = True
        '
        'cmdAbschliessen
        '
        Me.cmdAbschliessen.Enabled = False
        Me.cmdAbschliessen.Location = New System.Drawing.Point(275, 3)
        Me.cmdAbschliessen.Name = "cmdAbschliessen"
        Me.cmdAbschliessen.Size = New System.Drawing.Size(75, 23)
        Me.cmdAbschliessen.TabIndex = 17
        Me.cmdAbschliessen.Text = "Abschließen"
        Me.cmdAbschliessen.UseVisualStyleBackColor = True
        '
        'dgEingabe
        '
        Me.dgEingabe.AllowUserToAddRows = False
        Me.dgEingabe.AllowUserToDeleteRows = False
        Me.dgEingabe.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgEingabe.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgEingabe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgEingabe.BackgroundColor = System.Drawing.Color.White
        Me.dgEingabe.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEingabe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgEingabe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgEingabe, 5)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEingabe.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgEingabe.EnableHeadersVisualStyles = False
        Me.dgEingabe.Location = New System.Drawing.Point(6, 181)
        Me.dgEingabe.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgEingabe.MultiSelect = False
        Me.dgEingabe.Name = "dgEingabe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEingabe.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgEingabe.RowHeadersWidth = 25
        Me.dgEingabe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgEingabe.ShowEditingIcon = False
        Me.dgEingabe.Size = New System.Drawing.Size(813, 169)
        Me.dgEingabe.TabIndex = 136
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(747, 78)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 137
        Me.cmdAdd.Text = "Hinzufügen"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 138
        Me.Label1.Text = "Zählernr."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 30)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 139
        Me.Label2.Text = "Energieträger"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 55)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 140
        Me.Label3.Text = "Mengeneinheit"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 163.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tbJahr, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dgEingabe, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbZaehlernr, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbEnergietraeger, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbMengeneinheit, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbVerbrauchsstelle, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbZaehlerkonstante, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbKonstante, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbGeaendertVon, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tbGeaendertVon, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lbBemerkung, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBemerkung, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbStatus, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbStatus, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdAdd, 4, 3)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(825, 350)
        Me.TableLayoutPanel1.TabIndex = 141
        '
        'tbJahr
        '
        Me.tbJahr.Enabled = False
        Me.tbJahr.Location = New System.Drawing.Point(584, 28)
        Me.tbJahr.Name = "tbJahr"
        Me.tbJahr.Size = New System.Drawing.Size(65, 20)
        Me.tbJahr.TabIndex = 143
        '
        'lbZaehlernr
        '
        Me.lbZaehlernr.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.lbZaehlernr, 3)
        Me.lbZaehlernr.Location = New System.Drawing.Point(102, 3)
        Me.lbZaehlernr.MaxLength = 150
        Me.lbZaehlernr.Name = "lbZaehlernr"
        Me.lbZaehlernr.ReadOnly = True
        Me.lbZaehlernr.Size = New System.Drawing.Size(636, 20)
        Me.lbZaehlernr.TabIndex = 141
        '
        'lbEnergietraeger
        '
        Me.lbEnergietraeger.BackColor = System.Drawing.SystemColors.Control
        Me.lbEnergietraeger.Location = New System.Drawing.Point(102, 28)
        Me.lbEnergietraeger.MaxLength = 150
        Me.lbEnergietraeger.Name = "lbEnergietraeger"
        Me.lbEnergietraeger.ReadOnly = True
        Me.lbEnergietraeger.Size = New System.Drawing.Size(299, 20)
        Me.lbEnergietraeger.TabIndex = 142
        '
        'lbMengeneinheit
        '
        Me.lbMengeneinheit.BackColor = System.Drawing.SystemColors.Control
        Me.lbMengeneinheit.Location = New System.Drawing.Point(102, 53)
        Me.lbMengeneinheit.MaxLength = 150
        Me.lbMengeneinheit.Name = "lbMengeneinheit"
        Me.lbMengeneinheit.ReadOnly = True
        Me.lbMengeneinheit.Size = New System.Drawing.Size(299, 20)
        Me.lbMengeneinheit.TabIndex = 143
        '
        'lbVerbrauchsstelle
        '
        Me.lbVerbrauchsstelle.BackColor = System.Drawing.SystemColors.Control
        Me.lbVerbrauchsstelle.Location = New System.Drawing.Point(102, 78)
        Me.lbVerbrauchsstelle.Name = "lbVerbrauchsstelle"
        Me.lbVerbrauchsstelle.ReadOnly = True
        Me.lbVerbrauchsstelle.Size = New System.Drawing.Size(299, 20)
        Me.lbVerbrauchsstelle.TabIndex = 144
        '
        'lbZaehlerkonstante
        '
        Me.lbZaehlerkonstante.BackColor = System.Drawing.SystemColors.Control
        Me.lbZaehlerkonstante.Location = New System.Drawing.Point(584, 53)
        Me.lbZaehlerkonstante.Name = "lbZaehlerkonstante"
        Me.lbZaehlerkonstante.ReadOnly = True
        Me.lbZaehlerkonstante.Size = New System.Drawing.Size(100, 20)
        Me.lbZaehlerkonstante.TabIndex = 145
        '
        'lbKonstante
        '
        Me.lbKonstante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbKonstante.AutoSize = True
        Me.lbKonstante.Location = New System.Drawing.Point(494, 55)
        Me.lbKonstante.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbKonstante.Name = "lbKonstante"
        Me.lbKonstante.Size = New System.Drawing.Size(84, 13)
        Me.lbKonstante.TabIndex = 146
        Me.lbKonstante.Text = "Zählerkonstante"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(551, 30)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 142
        Me.Label5.Text = "Jahr"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 80)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 140
        Me.Label4.Text = "Verbrauchsstelle"
        '
        'lbGeaendertVon
        '
        Me.lbGeaendertVon.AutoSize = True
        Me.lbGeaendertVon.Location = New System.Drawing.Point(3, 107)
        Me.lbGeaendertVon.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbGeaendertVon.Name = "lbGeaendertVon"
        Me.lbGeaendertVon.Size = New System.Drawing.Size(72, 13)
        Me.lbGeaendertVon.TabIndex = 140
        Me.lbGeaendertVon.Text = "Geändert von"
        '
        'tbGeaendertVon
        '
        Me.tbGeaendertVon.BackColor = System.Drawing.SystemColors.Control
        Me.tbGeaendertVon.Location = New System.Drawing.Point(102, 105)
        Me.tbGeaendertVon.Name = "tbGeaendertVon"
        Me.tbGeaendertVon.ReadOnly = True
        Me.tbGeaendertVon.Size = New System.Drawing.Size(299, 20)
        Me.tbGeaendertVon.TabIndex = 148
        '
        'lbBemerkung
        '
        Me.lbBemerkung.AutoSize = True
        Me.lbBemerkung.Location = New System.Drawing.Point(3, 135)
        Me.lbBemerkung.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbBemerkung.Name = "lbBemerkung"
        Me.lbBemerkung.Size = New System.Drawing.Size(61, 13)
        Me.lbBemerkung.TabIndex = 140
        Me.lbBemerkung.Text = "Anmerkung"
        '
        'tbBemerkung
        '
        Me.tbBemerkung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbBemerkung, 3)
        Me.tbBemerkung.Location = New System.Drawing.Point(102, 133)
        Me.tbBemerkung.MaxLength = 250
        Me.tbBemerkung.Multiline = True
        Me.tbBemerkung.Name = "tbBemerkung"
        Me.tbBemerkung.Size = New System.Drawing.Size(639, 45)
        Me.tbBemerkung.TabIndex = 149
        '
        'lbStatus
        '
        Me.lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Location = New System.Drawing.Point(541, 107)
        Me.lbStatus.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(37, 13)
        Me.lbStatus.TabIndex = 140
        Me.lbStatus.Text = "Status"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Items.AddRange(New Object() {"Offen", "Bearbeitung", "Abgeschlossen"})
        Me.cmbStatus.Location = New System.Drawing.Point(584, 105)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(154, 21)
        Me.cmbStatus.TabIndex = 147
        '
        'FEingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(843, 399)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FEingabe"
        Me.Text = "Zählereingabe"
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.dgEingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.tbJahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents dgEingabe As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdQuittieren As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbZaehlernr As System.Windows.Forms.TextBox
    Friend WithEvents lbEnergietraeger As System.Windows.Forms.TextBox
    Friend WithEvents lbMengeneinheit As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbVerbrauchsstelle As System.Windows.Forms.TextBox
    Friend WithEvents lbZaehlerkonstante As System.Windows.Forms.TextBox
    Friend WithEvents lbKonstante As System.Windows.Forms.Label
    Friend WithEvents tbJahr As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdQuittierungAufheben As System.Windows.Forms.Button
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lbGeaendertVon As System.Windows.Forms.Label
    Friend WithEvents tbGeaendertVon As System.Windows.Forms.TextBox
    Friend WithEvents lbBemerkung As System.Windows.Forms.Label
    Friend WithEvents tbBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents cmdAbschliessen As System.Windows.Forms.Button
End Class
