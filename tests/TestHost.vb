' Test helpers: a fresh sample database per test, the panel loaded as the host stand-in
' loads it, and answers to the modal message boxes the code raises.
Imports System.IO
Imports System.Reflection
Imports TORTERIO
Imports TORTERIO.XMLStructure

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestHost
    Private ReadOnly m_answers As New Queue(Of DialogResult)
    Private m_guard As Timer

    ''' <summary>Texts of the message boxes shown since the last FreshDatabase.</summary>
    Public ReadOnly Property Messages As New List(Of String)

    ''' <summary>The host's settings, culture and working folder, and a new copy of the sample database.</summary>
    Public Function FreshDatabase() As TORTERIODataSource
        ' The host's culture (de-DE); the test runner resets it after each test.
        HostStart.Program.Prepare()
        If m_guard Is Nothing Then
            m_guard = New Timer With {.Interval = 50}
            AddHandler m_guard.Tick, Sub() AnswerMessageBoxes()
            m_guard.Start()
        End If
        ' Windows an earlier (failed) test left open.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Messages.Clear()
        m_answers.Clear()
        m_dialogs.Clear()
        ' Panels of earlier tests stay subscribed to the session store; they are let go here.
        GetType(SessionService).GetField("SessionValueChangedEvent", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        For Each older In Directory.GetFiles(".", "test-*.db")
            IO.File.Delete(older)
        Next
        Dim file = Path.GetFullPath("test-" & Guid.NewGuid().ToString("N") & ".db")
        HostStart.Program.CreateDatabase(file)
        HostSettings.Values("DataSource.TORTERIO") = file
        Return XMLProject.ActiveProject.GetDataSource("TORTERIO")
    End Function

    ''' <summary>The panel in its container window, shown, so that its Load has run.</summary>
    Public Function ShowPanel() As GarlaRen.EMExEinMain
        Dim form = HostStart.Program.LoadPlugIn(Path.Combine(HostStart.Program.HostDirectory, "GarlaRen.dll"))
        form.Show()
        Application.DoEvents()
        Return form.Controls.OfType(Of GarlaRen.EMExEinMain)().Single()
    End Function

    ''' <summary>A control of a form or panel by name (controls are Friend to the plug-in).</summary>
    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>A non-public member of the plug-in's classes: a WithEvents control or menu
    ''' item (a property) or a plain field.</summary>
    Public Function Member(Of T)(owner As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim prop = owner.GetType().GetProperty(name, flags)
        If prop IsNot Nothing Then Return DirectCast(prop.GetValue(owner), T)
        Return DirectCast(owner.GetType().GetField(name, flags).GetValue(owner), T)
    End Function

    ''' <summary>Clicks the content of a grid cell, as the user does.</summary>
    Public Sub ClickCell(grid As DataGridView, columnName As String, rowIndex As Integer)
        Dim args As New DataGridViewCellEventArgs(grid.Columns(columnName).Index, rowIndex)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {args})
    End Sub

    ''' <summary>Calls a non-public method (e.g. OnKeyDown, OnLinkClicked) as the user's action does.</summary>
    Public Function Invoke(target As Object, method As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        While t IsNot Nothing
            Dim m = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        End While
        Throw New MissingMethodException(method)
    End Function

    ''' <summary>Selects a building in the panel's list, as a click on its row does.</summary>
    Public Sub SelectBuilding(panel As Control, ebbId As Integer)
        Dim dgEbb = Find(Of DataGridView)(panel, "dgEbb")
        Dim row = dgEbb.Rows.Cast(Of DataGridViewRow)().Single(Function(r) Convert.ToString(r.Cells("colEbbID").Value) = CStr(ebbId))
        dgEbb.CurrentCell = row.Cells("colEbbBez")
        row.Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>Shows a tab page of a form or panel, as a click on it does.</summary>
    Public Sub ShowTab(parent As Control, page As String)
        Find(Of TabControl)(parent, "TabControl1").SelectedTab = Find(Of TabPage)(parent, page)
        Application.DoEvents()
    End Sub

    Private ReadOnly m_dialogs As New List(Of KeyValuePair(Of String, Action(Of Form)))

    ''' <summary>When a window of that type name appears, the action gets it once (and may
    ''' read, click and close it); a modal window not closed by the action is closed.</summary>
    Public Sub OnDialog(typeName As String, action As Action(Of Form))
        m_dialogs.Add(New KeyValuePair(Of String, Action(Of Form))(typeName, action))
    End Sub

    ''' <summary>Answers for the next message boxes, in turn. A box without a queued answer
    ''' gets No (OK when it has one button), so that no test waits on a modal box.</summary>
    Public Sub Answer(ParamArray answers As DialogResult())
        For Each a In answers
            m_answers.Enqueue(a)
        Next
    End Sub

    Private Sub AnswerMessageBoxes()
        Try
            AnswerOpenWindows()
        Catch ex As Exception
            Messages.Add(ex.ToString())
        End Try
    End Sub

    Private Sub AnswerOpenWindows()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim handler = m_dialogs.FirstOrDefault(Function(d) d.Key = f.GetType().Name)
            If handler.Key IsNot Nothing AndAlso f.Visible Then
                m_dialogs.Remove(handler)
                handler.Value.Invoke(f)
                If f.Modal AndAlso f.Visible Then f.Close()
                Continue For
            End If
            If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
            ' Mono's box closes with the DialogResult set on it (its buttons carry none).
            If m_answers.Count > 0 Then
                f.DialogResult = m_answers.Dequeue()
            Else
                f.DialogResult = If(f.Controls.OfType(Of Button)().Count() > 1, DialogResult.No, DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Lets queued window messages and timers run for the given time.</summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until = Now.AddMilliseconds(milliseconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Module
