<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PnrLiegForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgEingabe = New TORTERIO.TORTERIO_DataGridView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLiegID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWirtschaftskoerper = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPNR1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIxuser1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIdent1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPNR2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIxuser2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIdent2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgEingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.dgEingabe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLiegID, Me.colWirtschaftskoerper, Me.colPNR1, Me.colIxuser1, Me.colIdent1, Me.colPNR2, Me.colIxuser2, Me.colIdent2})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEingabe.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgEingabe.EnableHeadersVisualStyles = False
        Me.dgEingabe.Location = New System.Drawing.Point(15, 37)
        Me.dgEingabe.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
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
        Me.dgEingabe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgEingabe.ShowEditingIcon = False
        Me.dgEingabe.Size = New System.Drawing.Size(1102, 323)
        Me.dgEingabe.TabIndex = 137
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(1042, 375)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 138
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "liegid"
        Me.DataGridViewTextBoxColumn1.HeaderText = "LiegID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 250
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "liegid"
        Me.DataGridViewTextBoxColumn2.HeaderText = "LiegID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.HeaderText = "Wirtschaftskörper"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'colLiegID
        '
        Me.colLiegID.DataPropertyName = "liegid"
        Me.colLiegID.HeaderText = "LiegID"
        Me.colLiegID.Name = "colLiegID"
        Me.colLiegID.Width = 80
        '
        'colWirtschaftskoerper
        '
        Me.colWirtschaftskoerper.DataPropertyName = "wirtschaftskoerper"
        Me.colWirtschaftskoerper.HeaderText = "Wirtschaftskörper"
        Me.colWirtschaftskoerper.Name = "colWirtschaftskoerper"
        Me.colWirtschaftskoerper.Width = 200
        '
        'colPNR1
        '
        Me.colPNR1.DataPropertyName = "pnr1"
        Me.colPNR1.HeaderText = "PNR1"
        Me.colPNR1.Name = "colPNR1"
        Me.colPNR1.Width = 80
        '
        'colIxuser1
        '
        Me.colIxuser1.DataPropertyName = "ixuser1"
        Me.colIxuser1.HeaderText = "IXUSER 1"
        Me.colIxuser1.Name = "colIxuser1"
        Me.colIxuser1.Width = 180
        '
        'colIdent1
        '
        Me.colIdent1.DataPropertyName = "ident1"
        Me.colIdent1.HeaderText = "Ident 1"
        Me.colIdent1.Name = "colIdent1"
        Me.colIdent1.Width = 180
        '
        'colPNR2
        '
        Me.colPNR2.DataPropertyName = "pnr2"
        Me.colPNR2.HeaderText = "PNR2"
        Me.colPNR2.Name = "colPNR2"
        Me.colPNR2.Width = 80
        '
        'colIxuser2
        '
        Me.colIxuser2.DataPropertyName = "ixuser2"
        Me.colIxuser2.HeaderText = "IXUSER 2"
        Me.colIxuser2.Name = "colIxuser2"
        Me.colIxuser2.Width = 180
        '
        'colIdent2
        '
        Me.colIdent2.DataPropertyName = "ident2"
        Me.colIdent2.HeaderText = "Ident 2"
        Me.colIdent2.Name = "colIdent2"
        Me.colIdent2.Width = 180
        '
        'PnrLiegForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1132, 410)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.dgEingabe)
        Me.Name = "FPNRLIEG"
        Me.Text = "PNR -- Lieg"
        CType(Me.dgEingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgEingabe As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLiegID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWirtschaftskoerper As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPNR1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIxuser1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIdent1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPNR2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIxuser2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIdent2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
