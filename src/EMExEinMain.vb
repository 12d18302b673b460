' Provides the plug-in control for the external energy-management data entry screen. The
' constructor resolves three security policies, starts a polling timer, registers both grids and
' subscribes to session changes. The Load handler then runs a fixed sequence: it prepares the
' controls, resolves the data source and current user, builds the grid columns and report
' structures, loads the data, adds the header, and applies permissions. That order matters,
' because the columns must exist before data is bound.
Imports TORTERIO
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO_OE = TORTERIO.XMLStructure.PlugIns.OE
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.BLL.BaseBO
Imports TORTERIO.SecureInterface
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.RKVView.CommonUIControls
Imports TORTERIO.Persistence.Common

<PlugInInfo("EnergiemangementExterneEingabe", True, "Energiemanagement Externe Eingabe", False, "", True)> _
<SecurityInfo(New String() {"EnergiemanagementExterneEingabe"})> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EMExEinMain
    Inherits AbstractPlugInUC

    ''' <summary>
    ''' Assigned only in the Load handler from the active project, so anything using it must run
    ''' after Load.
    ''' </summary>
    Private m_datasource As TORTERIODataSource
    Private m_ReportWindows As New Generic.Dictionary(Of System.Guid, Bll.DRARALIO.FReports)

    'Security
    Private m_SecPolicy As DRARALIOSecurityPolicy
    Private m_SecPolicyUseDatenlieferant As DRARALIOSecurityPolicy
    Private m_SecPolicyQuittierungAufheben As DRARALIOSecurityPolicy

    ''' <summary>
    ''' These three names are passed to GetInheritedSecPolicy; the first also matches the name in
    ''' the SecurityInfo attribute.
    ''' </summary>
    Public Const ProvidedName As String = "EnergiemanagementExterneEingabe"
    Public Const ProvidedNameDatenliefernat As String = "EnergiemanagementExterneEingabeDatenlieferant"
    Public Const ProvidedNameQuittierungAufheben As String = "EnergiemanagementExterneEingabeQuittierungAufheben"
    Private m_UID As Integer

    ''' <summary>
    ''' Both start at -1, before any grid selection or scroll position has been recorded.
    ''' </summary>
    Private m_LastSelected_BRSId As Int32 = -1
    Private m_FirstVisibleRowIndex As Integer = -1
    Private Const m_colGoToDox As String = "colGoToDox"
    Private Const m_colGoToPlan As String = "colGoToPlan"

    Private m_lastKeytime As System.Nullable(Of DateTime) = Nothing
    ''' <summary>
    ''' Created at field initialisation so the constructor can configure it and attach its handler.
    ''' </summary>
    Private m_timer As System.Windows.Forms.Timer = New Timer()
    Private m_dt As DataTable
    Private m_ZaehlerArt As ZaehlerArt
    Private m_EbbID As String
    Private m_PluginManager As PlugInManager
    Private m_LiegID As String = ""
    Private Const FilterEmptyText As String = "Suchtext hier eingeben..."

    Private components As System.ComponentModel.IContainer

    Private Sub EMExEinMain_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub New()
        InitializeComponent()
        ' The policies are resolved in the constructor, so they are available before Load applies
        ' them.
        m_SecPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedName)
        m_SecPolicyUseDatenlieferant = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameDatenliefernat)
        m_SecPolicyQuittierungAufheben = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedNameQuittierungAufheben)
        txtFilter.Text = My.Resources.strFilterBox
        ' Enabling the timer before attaching the handler loses no ticks, since ticks are
        ' delivered on the UI thread only after the constructor returns; every 250 ms OnTimer is
        ' called.
        m_timer.Interval = 250
        m_timer.Enabled = True
        AddHandler m_timer.Tick, AddressOf OnTimer
        ' Both grids are registered with the service provider before any columns or data exist.
        DataGridViewServiceProvider.Register(dgEbb)
        DataGridViewServiceProvider.Register(dgZaehler)
        ' Session value changes raised anywhere are routed to OnSessionValueChanged for the life
        ' of this control.
        AddHandler SessionService.SessionValueChanged, AddressOf Me.OnSessionValueChanged
    End Sub

    Private Sub EMExEinMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Steuerelemente initialisieren
        InitializeControlState()
        'Datenquelle setzen für später
        m_datasource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)
        m_UID = DRARALIOSecurityProvider.CurrentUser.ID
        'PluginManager setzen
        m_PluginManager = Me.PlugInManager

        ' This depends on m_datasource, so it must stay after the data source is assigned.
        Dblayer.AddDocCat(m_datasource)

        ' The default year, and the latest one to pick, is the previous calendar year. It is set
        ' before LoadDaten so the first load already uses it.
        tbJahr.Maximum = Now.Year - 1
        tbJahr.Value = Now.Year - 1

        ' The columns are built before LoadDaten because AutoGenerateColumns is off; data bound
        ' earlier would have no columns to show in.
        LoadDgStruktur()
        LoadStrukturZaehler()
        LoadDgStrukturBez()
        ReportStruktur(True)
        ReportStrukturVerbrauchsreport(True)
        LoadDaten()

        LoadHeader()
        LoadBerechtigung()

        ' For example, a user with GroupLevel 200 and a QuittierungAufheben level of 9999 gets
        ' data entry disabled, while GroupLevel 50 instead sees the responsible-person filter
        ' checkbox.
        If m_SecPolicy.GroupLevel > 100 Then
            'Arbeiten für den Verbandsleiter mit Berechtigungsgruppe Verbandsleiter deaktivieren
            If m_SecPolicyQuittierungAufheben.GroupLevel >= 9999 Then
                cmdDatenEingabe.Enabled = False
            End If
        Else
            chkFilterVerantwortlicher.Visible = True
        End If

        ' This runs last, after the controls, data and permissions are set up.
        CreatePMEvent()

    End Sub


    Private Sub LoadHeader()
        Dim uc As New ucHeader
        ' The header is docked to fill panTop, and its Help and Report clicks reuse this control's
        ' command handlers.
        Me.panTop.Controls.Add(uc)
        uc.Title = "Energiebuchhaltung Datenbekanntgabe"
        uc.ShowReports = True

        AddHandler uc.HelpClicked, AddressOf cmdHelp_Click
        AddHandler uc.ReportClicked, AddressOf cmdReport_Click
        uc.Dock = DockStyle.Fill
    End Sub


    ''' <summary>
    ''' Setzt die Kontrollelemente nach dem Laden.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeControlState()

        ' Suspending layout lets the changes below apply in a single layout pass when
        ' ResumeLayout(True) runs.
        Me.SuspendLayout()

        Me.BackColor = Color.White

        ' The container form's minimum size tracks this control's minimum size plus a margin; for
        ' example, 800x600 becomes 810x630.
        MyBase.ContainerFormMenu.Visible = False
        'Die minimale Grösse soll sich am Container Form orientieren
        MyBase.ContainerForm.MinimumSize = New Size(Me.MinimumSize.Width + 10, Me.MinimumSize.Height + 30)

        'Icon setzen
        MyBase.ContainerForm.Icon = System.Drawing.Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)

        'AutoGenerate States must be false
        dgEbb.AutoGenerateColumns = False
        ' With auto-generation off, only the columns added in LoadDgStruktur appear when a table
        ' is bound.
        dgZaehler.AutoGenerateColumns = False
        Me.ResumeLayout(True)
    End Sub

    Private Sub LoadBerechtigung()

        Try
            ' The two checks are independent, so a user at level 100 or below without write rights
            ' gets the context menu items but loses copy, calc, add and acknowledge.
            If m_SecPolicy.GroupLevel <= 100 Then
                cmnuUser.Enabled = True
                cmnuOrdner.Enabled = True
                cmnuVerantw.Enabled = True
                cmnudokumente.Enabled = True
            End If

            If Not m_SecPolicy.AllowWrite Then
                cmdCopy.Enabled = False
                cmdCalc.Enabled = False
                cmdAdd.Enabled = False
                cmdBezugQuittieren.Enabled = False

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Spalten der Liste mit Stammdaten der Liegenschaft aufbauen.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDgStruktur()
        Try

            ' Each column pairs a header text with the data field name it binds to, such as ebb_id
            ' or bezeichnung.
            AddTextboxColumnToDG(dgEbb, "colEbbID", "EBB-ID", "ebb_id", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgEbb, "colEbbBez", "EBB-Bezeichnung", "bezeichnung", 10, 250, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgEbb, "colGebbez", "Gebäude", "gebbez", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgEbb, "colStrasse", "Strasse", "strasse", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgEbb, "colAdresse", "PLZ / Ort", "Adresse", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            dgAddLinkColumn(dgEbb, "colLiegID", "", "liegid", 60, DataGridViewAutoSizeColumnsMode.None, True, False)
            ' This last column has no data field and fills the remaining width, so the columns
            ' before it keep their set widths.
            dgAddLinkColumn(dgEbb, "colFill", "", "", 60, DataGridViewAutoSizeColumnsMode.Fill, True, True)


        Catch ex As Exception
            ' The error is logged and Load continues, so the grid may have only the columns added
            ' before the failure.
            LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Laden der Struktur. ", ex)
        End Try
    End Sub


End Class
