<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FOrdnerAngelegt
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.dgEingabe = New TORTERIO.TORTERIO_DataGridView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colObjekttyp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLiegID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWirtschaftskoerper = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgEingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgEingabe
        '
        Me.dgEingabe.AllowUserToAddRows = False
        Me.dgEingabe.AllowUserToDeleteRows = False
        Me.dgEingabe.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Cornsilk
        Me.dgEingabe.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgEingabe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgEingabe.BackgroundColor = System.Drawing.Color.White
        Me.dgEingabe.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEingabe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgEingabe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgEingabe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colObjekttyp, Me.colLiegID, Me.colWirtschaftskoerper})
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
        Me.dgEingabe.Size = New System.Drawing.Size(677, 323)
        Me.dgEingabe.TabIndex = 137
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(617, 375)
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
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "wirtschaftskoerper"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Wirtschaftskörper"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'colObjekttyp
        '
        Me.colObjekttyp.DataPropertyName = "objekttyp"
        Me.colObjekttyp.HeaderText = "Objekttyp"
        Me.colObjekttyp.Name = "colObjekttyp"
        Me.colObjekttyp.Width = 150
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
        Me.colWirtschaftskoerper.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colWirtschaftskoerper.DataPropertyName = "wirtschaftskoerper"
        Me.colWirtschaftskoerper.HeaderText = "Wirtschaftskörper"
        Me.colWirtschaftskoerper.Name = "colWirtschaftskoerper"
        '
        'FOrdnerAngelegt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 410)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.dgEingabe)
        Me.Name = "FOrdnerAngelegt"
        Me.Text = "Nicht angelegte Ordner"
        CType(Me.dgEingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgEingabe As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colObjekttyp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLiegID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWirtschaftskoerper As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
