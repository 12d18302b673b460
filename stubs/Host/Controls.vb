' Stand-ins for the host's Windows Forms controls and theme.
Namespace TORTERIO
    Public Class TORTERIO_DataGridView
        Inherits DataGridView

        Public Sub Fill(table As DataTable)
            DataSource = table
        End Sub
    End Class

    Public Class TORTERIO_LinkColumn
        Inherits DataGridViewLinkColumn
    End Class

    Public Class TORTERIO_TreeView
        Inherits TreeView
    End Class

    ''' <summary>Text box that filters the rows of its Datagrid by the typed text (every text
    ''' column, LIKE) FilterDelay ms after the last key, and writes the count into FilterLabel.
    ''' SetFiltertext is the placeholder shown while the box is empty.</summary>
    Public Class DataGridFilterBox
        Inherits TextBox

        Private WithEvents m_timer As New Timer
        Private m_placeholder As String = ""
        Private m_ownFilter As String
        Private m_baseFilter As String = ""

        Public Property Datagrid As DataGridView
        Public Property FilterLabel As Label
        Public Property FilterPrefix As String
        Public Property FilterPrefixOr As Boolean
        Public Property ManualFilter As String
        Public Property ManualFilterOr As Boolean

        Public Property FilterDelay As Integer
            Get
                Return m_timer.Interval
            End Get
            Set(value As Integer)
                m_timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Property SetFiltertext As String
            Get
                Return m_placeholder
            End Get
            Set(value As String)
                m_placeholder = If(value, "")
                If Text = "" Then ShowPlaceholder()
            End Set
        End Property

        Private Sub ShowPlaceholder()
            ForeColor = Color.Gray
            Text = m_placeholder
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            If Text = m_placeholder Then
                Text = ""
                ForeColor = Color.Black
            End If
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Text = "" Then ShowPlaceholder()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            m_timer.Stop()
            m_timer.Start()
        End Sub

        Private Sub m_timer_Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
            m_timer.Stop()
            ApplyFilter()
        End Sub

        Public Overrides Sub Refresh()
            MyBase.Refresh()
            ApplyFilter()
        End Sub

        ''' <summary>Keeps a row filter set by others and adds the typed text to it.</summary>
        Private Sub ApplyFilter()
            Dim view = CurrentView()
            If view Is Nothing Then Return
            If view.RowFilter <> m_ownFilter Then m_baseFilter = view.RowFilter
            Dim search = If(Text = m_placeholder, "", Text).Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
            Dim parts As New List(Of String)
            If search <> "" Then
                For Each col As DataColumn In view.Table.Columns
                    If col.DataType Is GetType(String) Then parts.Add("[" & col.ColumnName & "] LIKE '*" & search & "*'")
                Next
            End If
            Dim textFilter = String.Join(" OR ", parts)
            If m_baseFilter <> "" AndAlso textFilter <> "" Then
                m_ownFilter = "(" & m_baseFilter & ") AND (" & textFilter & ")"
            Else
                m_ownFilter = m_baseFilter & textFilter
            End If
            ' Setting the filter rebinds the grid, which drops unbound cell values (ticks).
            If view.RowFilter <> m_ownFilter Then view.RowFilter = m_ownFilter
            m_ownFilter = view.RowFilter
            If FilterLabel IsNot Nothing Then FilterLabel.Text = view.Count.ToString()
        End Sub

        Private Function CurrentView() As DataView
            If Datagrid Is Nothing Then Return Nothing
            If TypeOf Datagrid.DataSource Is DataView Then Return DirectCast(Datagrid.DataSource, DataView)
            If TypeOf Datagrid.DataSource Is DataTable Then Return DirectCast(Datagrid.DataSource, DataTable).DefaultView
            Return Nothing
        End Function
    End Class
End Namespace

Namespace TORTERIO.TORTERIO_Theming
    Public Class Theme
        Public Property AccentColor As Color = Color.FromArgb(0, 120, 170)
        Public Property TextColor As Color = Color.Black
    End Class

    Public NotInheritable Class Theming
        Public Shared ReadOnly Property CurrentTheme As New Theme
    End Class
End Namespace

Namespace TORTERIO.BLL
    Public Class TORTERIOHelpProvider
        Inherits HelpProvider
    End Class
End Namespace

Namespace TORTERIO.RKVView.CommonUIControls
    ''' <summary>The host's panel header: a title with help and report buttons.</summary>
    Public Class ucHeader
        Inherits UserControl

        Private ReadOnly m_title As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .ForeColor = Color.White}
        Private ReadOnly m_help As New Button With {.Dock = DockStyle.Right, .Text = "?", .Width = 30, .Name = "cmdHelp"}
        Private ReadOnly m_reports As New Button With {.Dock = DockStyle.Right, .Text = "Berichte", .Width = 80, .Name = "cmdReports", .Visible = False}

        Public Event HelpClicked As EventHandler
        Public Event ReportClicked As EventHandler

        Public Sub New()
            BackColor = TORTERIO_Theming.Theming.CurrentTheme.AccentColor
            m_title.Font = New Font(Font.FontFamily, 12, FontStyle.Bold)
            Controls.Add(m_title)
            Controls.Add(m_reports)
            Controls.Add(m_help)
            AddHandler m_help.Click, Sub(s, e) RaiseEvent HelpClicked(Me, EventArgs.Empty)
            AddHandler m_reports.Click, Sub(s, e) RaiseEvent ReportClicked(Me, EventArgs.Empty)
        End Sub

        Public Property Title As String
            Get
                Return m_title.Text
            End Get
            Set(value As String)
                m_title.Text = value
            End Set
        End Property

        Public Property ShowReports As Boolean
            Get
                Return m_reports.Visible
            End Get
            Set(value As Boolean)
                m_reports.Visible = value
            End Set
        End Property
    End Class
End Namespace

Namespace TORTERIO.RKVView.CommonUIControls.Tools
    ''' <summary>Binds tables and views to the host's grids.</summary>
    Public NotInheritable Class DataGridViewServiceProvider
        Private Shared ReadOnly m_grids As New List(Of DataGridView)

        Public Shared Sub Register(grid As DataGridView)
            If Not m_grids.Contains(grid) Then m_grids.Add(grid)
        End Sub

        Public Shared Sub Fill(grid As DataGridView, source As Object)
            grid.DataSource = source
        End Sub
    End Class
End Namespace
