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

    ''' <summary>The host's settings and culture, and a new copy of the sample database.</summary>
    Public Function FreshDatabase() As TORTERIODataSource
        If m_guard Is Nothing Then
            HostStart.Program.Prepare()
            m_guard = New Timer With {.Interval = 50}
            AddHandler m_guard.Tick, Sub() AnswerMessageBoxes()
            m_guard.Start()
        End If
        Messages.Clear()
        m_answers.Clear()
        HostSettings.Load(Path.Combine(HostStart.Program.HostDirectory, "host.settings"))
        Dim file = Path.GetFullPath(Guid.NewGuid().ToString("N") & ".db")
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

    ''' <summary>A private field of the plug-in's classes (menu items, timers, data).</summary>
    Public Function Field(Of T)(owner As Object, name As String) As T
        Return DirectCast(owner.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    ''' <summary>Answers for the next message boxes, in turn. A box without a queued answer
    ''' gets No, else Cancel, else OK, so that no test waits on a modal box.</summary>
    Public Sub Answer(ParamArray answers As DialogResult())
        For Each a In answers
            m_answers.Enqueue(a)
        Next
    End Sub

    Private Sub AnswerMessageBoxes()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
            Dim buttons = f.Controls.OfType(Of Button)().ToList()
            Dim button As Button
            If m_answers.Count > 0 Then
                Dim wanted = m_answers.Dequeue()
                button = buttons.First(Function(b) b.DialogResult = wanted)
            Else
                button = If(buttons.FirstOrDefault(Function(b) b.DialogResult = DialogResult.No),
                         If(buttons.FirstOrDefault(Function(b) b.DialogResult = DialogResult.Cancel), buttons.First()))
            End If
            button.PerformClick()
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
