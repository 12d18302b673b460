' The host stand-in program. It stands in for the facility-management host that loads the
' plug-in: it reads stubs/host.settings, prepares its working folder (the database from
' src/Schema.sql, stubs/HostSchema.sql and stubs/SampleData.sql when it is missing, and the
' sample document folders), loads GarlaRen.dll, finds the class with PlugInInfo that inherits
' AbstractPlugInUC and shows it in a container window, in the de-DE culture.
'   Start.exe                          the panel
'   Start.exe --navigate "EbbID;Year"  the panel, then the session value EnergieEx_ShowZaehler
'   Start.exe --search name=value ...  runs the plug-in's search provider and prints its rows
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports TORTERIO
Imports TORTERIO.PlugInLib
Imports TORTERIO.Search
Imports Mono.Data.Sqlite

Public Module Program
    Public ReadOnly Property HostDirectory As String = Path.GetDirectoryName(GetType(Program).Assembly.Location)

    <STAThread>
    Public Function Main(args As String()) As Integer
        Prepare()
        If args.Length > 0 AndAlso args(0) = "--search" Then
            Return RunSearch(args.Skip(1).ToArray(), Console.Out)
        End If
        Application.EnableVisualStyles()
        Dim form = LoadPlugIn(Path.Combine(HostDirectory, "GarlaRen.dll"))
        If args.Length > 1 AndAlso args(0) = "--navigate" Then
            AddHandler form.Shown, Sub() SessionService.Set("Host", "EnergieEx_ShowZaehler", args(1))
        End If
        Application.Run(form)
        Return 0
    End Function

    ''' <summary>Culture, settings and working folder as the host has them.</summary>
    Public Sub Prepare()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("de-DE")
        HostSettings.Load(Path.Combine(HostDirectory, "host.settings"))
        Dim work = Path.Combine(HostDirectory, HostSettings.GetValue("WorkFolder", "work"))
        Directory.CreateDirectory(work)
        Environment.CurrentDirectory = work
        For Each entry In HostSettings.Values.Where(Function(v) v.Key.StartsWith("DataSource."))
            If Not File.Exists(entry.Value) Then CreateDatabase(entry.Value)
        Next
        For Each entry In HostSettings.Values.Where(Function(v) v.Key.StartsWith("SampleFolder."))
            Directory.CreateDirectory(entry.Value)
        Next
        For Each entry In HostSettings.Values.Where(Function(v) v.Key.StartsWith("SampleFile."))
            If Not File.Exists(entry.Value) Then
                Directory.CreateDirectory(Path.GetDirectoryName(entry.Value))
                File.WriteAllText(entry.Value, entry.Key)
            End If
        Next
    End Sub

    ''' <summary>A new database file from the schema and the sample data.</summary>
    Public Sub CreateDatabase(file As String)
        Using conn As New SqliteConnection("Data Source=" & file & ";Version=3;")
            conn.Open()
            For Each script In {"Schema.sql", "HostSchema.sql", "SampleData.sql"}
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = IO.File.ReadAllText(Path.Combine(HostDirectory, script))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Loads the plug-in into a container window, as the host does.</summary>
    Public Function LoadPlugIn(assemblyFile As String) As Form
        Dim asm = Assembly.LoadFrom(assemblyFile)
        Dim plugInType = asm.GetTypes().First(Function(t) GetType(AbstractPlugInUC).IsAssignableFrom(t) AndAlso
                                                   t.GetCustomAttributes(GetType(PlugInInfoAttribute), False).Length > 0)
        Dim info = DirectCast(plugInType.GetCustomAttributes(GetType(PlugInInfoAttribute), False)(0), PlugInInfoAttribute)
        Dim container As New Form With {.Text = info.DisplayName, .Width = 1280, .Height = 860}
        Dim menu As New MenuStrip
        menu.Items.Add("Datei")
        container.Controls.Add(menu)
        container.MainMenuStrip = menu
        Dim plugIn = DirectCast(Activator.CreateInstance(plugInType), AbstractPlugInUC)
        plugIn.ContainerForm = container
        plugIn.ContainerFormMenu = menu
        plugIn.PlugInManager = New PlugInManager()
        plugIn.Dock = DockStyle.Fill
        container.Controls.Add(plugIn)
        plugIn.BringToFront()
        Return container
    End Function

    ''' <summary>Runs the plug-in's search provider with "name=value" parameter values and
    ''' prints the result rows with their visible columns.</summary>
    Public Function RunSearch(values As String(), output As TextWriter) As Integer
        Dim asm = Assembly.LoadFrom(Path.Combine(HostDirectory, "GarlaRen.dll"))
        Dim providerType = asm.GetTypes().First(Function(t) GetType(SearchProviderBase).IsAssignableFrom(t))
        Dim sourceName = HostSettings.Values.Keys.First(Function(k) k.StartsWith("DataSource.")).Substring("DataSource.".Length)
        Dim provider = DirectCast(Activator.CreateInstance(providerType, XMLStructure.XMLProject.ActiveProject.GetDataSource(sourceName)), SearchProviderBase)
        For Each value In values
            Dim parts = value.Split({"="c}, 2)
            Dim parameter = provider.Parameters.First(Function(p) String.Equals(p.Name, parts(0), StringComparison.OrdinalIgnoreCase))
            parameter.Value = If(parameter.DataType Is GetType(Boolean), CObj(CBool(parts(1))), parts(1))
        Next
        Dim result = provider.Search(provider.Parameters)
        If result Is Nothing Then
            output.WriteLine("Keine Suche möglich.")
            Return 2
        End If
        Dim columns = result.Columns.Where(Function(c) c.Visible).ToList()
        output.WriteLine(String.Join(vbTab, columns.Select(Function(c) c.Caption)))
        For Each row As DataRow In result.Data.Rows
            output.WriteLine(String.Join(vbTab, columns.Select(Function(c) Convert.ToString(row(c.Name)))))
        Next
        output.WriteLine(result.Data.Rows.Count & " Treffer")
        Return 0
    End Function
End Module
