<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FDokumenteVerschiebenEBB
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgEbb = New TORTERIO.TORTERIO_DataGridView()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuKeine = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdVerschieben = New System.Windows.Forms.Button()
        Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
        Me.lbAnahl = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkFilter = New System.Windows.Forms.CheckBox()
        Me.tbausgabe = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.dgEbb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgEbb
        '
        Me.dgEbb.AllowUserToAddRows = False
        Me.dgEbb.AllowUserToDeleteRows = False
        Me.dgEbb.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgEbb.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgEbb.BackgroundColor = System.Drawing.Color.White
        Me.dgEbb.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEbb.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgEbb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgEbb.ContextMenuStrip = Me.cms
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEbb.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgEbb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgEbb.EnableHeadersVisualStyles = False
        Me.dgEbb.Location = New System.Drawing.Point(0, 0)
        Me.dgEbb.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgEbb.MultiSelect = False
        Me.dgEbb.Name = "dgEbb"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEbb.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgEbb.RowHeadersWidth = 25
        Me.dgEbb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgEbb.ShowEditingIcon = False
        Me.dgEbb.Size = New System.Drawing.Size(916, 358)
        Me.dgEbb.TabIndex = 5
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuAlle, Me.cmnuKeine})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(165, 48)
        '
        'cmnuAlle
        '
        Me.cmnuAlle.Name = "cmnuAlle"
        Me.cmnuAlle.Size = New System.Drawing.Size(164, 22)
        Me.cmnuAlle.Text = "Alle Auswählen"
        '
        'cmnuKeine
        '
        Me.cmnuKeine.Name = "cmnuKeine"
        Me.cmnuKeine.Size = New System.Drawing.Size(164, 22)
        Me.cmnuKeine.Text = "Keine Auswählen"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(843, 516)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdVerschieben
        '
        Me.cmdVerschieben.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVerschieben.Location = New System.Drawing.Point(696, 516)
        Me.cmdVerschieben.Name = "cmdVerschieben"
        Me.cmdVerschieben.Size = New System.Drawing.Size(141, 23)
        Me.cmdVerschieben.TabIndex = 7
        Me.cmdVerschieben.Text = "Dokumente verschieben"
        Me.cmdVerschieben.UseVisualStyleBackColor = True
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Datagrid = Me.dgEbb
        Me.DataGridFilterBox1.FilterDelay = 250
        Me.DataGridFilterBox1.FilterLabel = Me.lbAnahl
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(180, 3)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = "Suchtext hier eingeben..."
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 8
        '
        'lbAnahl
        '
        Me.lbAnahl.AutoSize = True
        Me.lbAnahl.Location = New System.Drawing.Point(58, 8)
        Me.lbAnahl.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lbAnahl.Name = "lbAnahl"
        Me.lbAnahl.Size = New System.Drawing.Size(116, 13)
        Me.lbAnahl.TabIndex = 9
        Me.lbAnahl.Text = "keine Daten gefunden!"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.DataGridFilterBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbAnahl)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(538, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(380, 32)
        Me.FlowLayoutPanel1.TabIndex = 9
        '
        'chkFilter
        '
        Me.chkFilter.AutoSize = True
        Me.chkFilter.Location = New System.Drawing.Point(5, 12)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(493, 17)
        Me.chkFilter.TabIndex = 10
        Me.chkFilter.Text = "nur die anzeigen wo rkv_id unterschiedlich ist, oder ein ebb mehreren liegenschaf" &
    "ten zugeordnet ist"
        Me.chkFilter.UseVisualStyleBackColor = True
        '
        'tbausgabe
        '
        Me.tbausgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbausgabe.Location = New System.Drawing.Point(0, 0)
        Me.tbausgabe.Multiline = True
        Me.tbausgabe.Name = "tbausgabe"
        Me.tbausgabe.ReadOnly = True
        Me.tbausgabe.Size = New System.Drawing.Size(916, 110)
        Me.tbausgabe.TabIndex = 11
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(5, 38)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgEbb)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbausgabe)
        Me.SplitContainer1.Size = New System.Drawing.Size(916, 472)
        Me.SplitContainer1.SplitterDistance = 358
        Me.SplitContainer1.TabIndex = 12
        '
        'FDokumenteVerschiebenEBB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(933, 550)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.chkFilter)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.cmdVerschieben)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "FDokumenteVerschiebenEBB"
        Me.Text = "FDokumenteVerschiebenEBB"
        CType(Me.dgEbb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgEbb As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdVerschieben As Button
    Friend WithEvents DataGridFilterBox1 As TORTERIO.DataGridFilterBox
    Friend WithEvents lbAnahl As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents chkFilter As CheckBox
    Friend WithEvents cms As ContextMenuStrip
    Friend WithEvents cmnuAlle As ToolStripMenuItem
    Friend WithEvents cmnuKeine As ToolStripMenuItem
    Friend WithEvents tbausgabe As TextBox
    Friend WithEvents SplitContainer1 As SplitContainer
End Class
