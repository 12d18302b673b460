#Region "Calendar Column"

''' <summary>
''' Represents a column of <b>CalendarCell</b> cells.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

#Region "Private Members"

    Private m_EditOnEnter As Boolean = False

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Determines if the cell should automatically enter edit mode when it 
    ''' receives focus. This is necessary on a DataGridView to make it work
    ''' similarly to .NET 1.1.
    ''' </summary>
    Public Property EditOnEnter() As Boolean
        Get
            Return m_EditOnEnter
        End Get
        Set(ByVal value As Boolean)
            ' Property was added to allow the user to specify if the cell should
            ' automatically enter edit mode when it receives focus.  This is
            ' necessary on a DataGridView to make it work similarly to .NET 1.1.
            m_EditOnEnter = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Initializes a new instance of <b>CalendarColumn</b>.
    ''' </summary>
    Public Sub New()
        ' Every cell of this column is cloned from a CalendarCell template.
        MyBase.New(New CalendarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing AndAlso Not GetType(CalendarCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class

#End Region

#Region "Calendar Cell"

''' <summary>
''' Represents a DataGridView cell that stores a DateTime value. This class
''' extends DataGridViewTextBoxCell instead of DataGridViewCell to leverage its 
''' capabilities and support DataGridView features not available to the 
''' DataGridViewCell class.
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        ' The "d" format shows only the short date, so the time part of a stored value is hidden
        ' in the grid.
        Style.Format = "d"
    End Sub

    Private m_EditControl As CalendarEditingControl

    ''' <summary>
    ''' Called when the cell is switched to edit mode. Makes the DateTimePicker 
    ''' control visible and sets its values so it fills the cell area.
    ''' </summary>
    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        CType(DataGridView.EditingControl, IDataGridViewEditingControl).ApplyCellStyleToEditingControl(dataGridViewCellStyle)

        ' Get a reference to the DateTimePicker Control
        Dim calendarControl As CalendarEditingControl = CType(DataGridView.EditingControl, CalendarEditingControl)

        Try
            ' Set the default value
            If IsDate(Me.Value) Then
                calendarControl.Value = CDate(Me.Value.ToString)
            Else
                ' The shadowed setter turns Nothing into the current date, because a
                ' DateTimePicker cannot hold an empty value. An empty cell or text that is no
                ' date starts there too, not at the last edited cell's date.
                calendarControl.Value = Nothing
            End If
        Catch ex As Exception

        End Try

        ' Register the key-down callback of the editing control
        calendarControl.KeyDownCallback = New CalendarEditingControl.KeyDownHandler(AddressOf CalendarEditingControl_KeyDown)

        ' Store a reference to the current control
        m_EditControl = calendarControl
    End Sub

    ''' <summary>
    ''' Determines the type of the editing control used by the cell.
    ''' </summary>
    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' Return the type of the editing contol that 
            ' CalendarCell uses.
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' Determines the ValueType of the cell.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Return the type of the value that CalendarCell contains.
            Return GetType(DateTime)
        End Get
    End Property

    ''' <summary>
    ''' Determines the default cell value.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' Use the current date and time as the default value.
            Return DateTime.Now
        End Get
    End Property

    Protected Overrides Sub OnLeave(ByVal rowIndex As Integer, ByVal throughMouseClick As Boolean)
        MyBase.OnLeave(rowIndex, throughMouseClick)
    End Sub

    Protected Overrides Sub OnEnter(ByVal rowIndex As Integer, ByVal throughMouseClick As Boolean)
        MyBase.OnEnter(rowIndex, throughMouseClick)

        'Enter Edititing on Enter if EditonEnter == true and datagridview has not null
        If Me.OwningColumn IsNot Nothing AndAlso TypeOf Me.OwningColumn Is CalendarColumn Then
            ' The False argument means the content is not selected when editing starts.
            If CType(Me.OwningColumn, CalendarColumn).EditOnEnter AndAlso Me.DataGridView IsNot Nothing Then
                Me.DataGridView.BeginEdit(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back or Delete clears the cell to DBNull and detaches the picker, so the cell can end up
    ''' empty even though the picker always holds a date. Exceptions here are ignored.
    ''' </summary>
    Private Sub CalendarEditingControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            If (e.KeyCode = Keys.Back) Or (e.KeyCode = Keys.Delete) Then
                Me.Value = DBNull.Value
                Me.DetachEditingControl()
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class

#End Region

#Region "Calendar Editing Control"

''' <summary>
''' Utilizes a DateTimePicker control to allow editing DateTime values in a 
''' DataGridView cell.
''' </summary>
Friend Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

#Region "Private Members"
    ' Need to keep a local copy of the DataGridView that contains this editing
    ' control since it won't be accessible through the base class when detached.
    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer
    Private m_keydowncallback As KeyDownHandler = Nothing
#End Region

#Region "Constructor"

    Public Sub New()
        Format = DateTimePickerFormat.Short
        Me.Name = "TORTERIO_" & Now.GetHashCode.ToString
        ' Key presses are forwarded to the callback that the cell sets in
        ' InitializeEditingControl. Without a callback, this handler does nothing.
        AddHandler Me.KeyDown, AddressOf InternalKeyDownHandler
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Shadows only applies to calls made through this type, so a caller typed as DateTimePicker
    ''' sets the base Value directly. DBNull and Nothing become the current date. Other values go
    ''' through CDate, which throws if they cannot be converted.
    ''' </summary>
    Public Shadows Property Value() As Object
        Get
            Return MyBase.Value
        End Get
        Set(ByVal newValue As Object)
            If IsDBNull(newValue) OrElse newValue Is Nothing Then
                MyBase.Value = Now
            Else
                MyBase.Value = CDate(newValue)
            End If
        End Set
    End Property

#End Region

#Region "Implements IDataGridViewEditingControl"
    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' This is a late-bound call on the base DateTime value, and the result is a short date
            ' string in the current culture.
            Return Value.ToShortDateString
        End Get
        Set(ByVal value As Object)
            ' Only strings are parsed, using the current culture, and DateTime.Parse throws on
            ' invalid text. Values of any other type are ignored.
            If TypeOf value Is String Then
                Me.Value = DateTime.Parse(CStr(value))
            End If
        End Set
    End Property

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' The picker keeps its size and position when its value changes.
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Public Property KeyDownCallback() As KeyDownHandler
        Get
            Return m_keydowncallback
        End Get
        Set(ByVal value As KeyDownHandler)
            m_keydowncallback = value
        End Set
    End Property

    'The keydown event
    Private Sub InternalKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
        If m_keydowncallback IsNot Nothing Then
            m_keydowncallback(sender, e)
        End If

    End Sub

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Value.ToShortDateString

    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the calendar colours follow the cell style, because CalendarForeColor and
        ' CalendarMonthBackground affect the drop-down calendar.
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            ' All other keys are not claimed by the picker, whatever dataGridViewWantsInputKey
            ' says.
            Case Else
                Return False
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' No preparation needs to be done.

    End Sub

#End Region

#Region "Event Handling"

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell have changed.
        valueIsChanged = True
        ' Every value change marks the cell dirty, including the one made in
        ' InitializeEditingControl. This line throws if EditingControlDataGridView is still
        ' Nothing.
        EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

#End Region

    ''' <summary>
    ''' The signature matches KeyEventHandler, so the cell's handler receives the picker's own
    ''' KeyDown arguments.
    ''' </summary>
    Public Delegate Sub KeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)

End Class

#End Region
