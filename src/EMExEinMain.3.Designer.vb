Imports TORTERIO

Partial Class EMExEinMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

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
