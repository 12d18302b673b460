' Stand-in for the host's plug-in library: the base class of a plug-in panel, its attributes
' and the plug-in manager through which a plug-in reaches the host. Drawing, zoom and plug-in
' switching belong to the CAD host and are plain here: they log what they were asked.
Imports System.IO

Namespace TORTERIO.PlugInLib
    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfoAttribute
        Inherits Attribute
        Public ReadOnly Property DisplayName As String

        Public Sub New(name As String, visible As Boolean, displayName As String, flag1 As Boolean, group As String, flag2 As Boolean)
            Me.DisplayName = displayName
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class SecurityInfoAttribute
        Inherits Attribute

        Public Sub New(names As String())
        End Sub
    End Class

    ''' <summary>Base of a plug-in panel. The host sets ContainerForm, ContainerFormMenu and
    ''' PlugInManager before the panel's Load.</summary>
    Public Class AbstractPlugInUC
        Inherits UserControl
        Public Property ContainerForm As Form
        Public Property ContainerFormMenu As MenuStrip
        Public Property PlugInManager As PlugInManager
    End Class

    Public Class PluginSwitch
        Public Sub SwitchPluginDOX(appSpaceUid As String, hid As String)
            Console.WriteLine("PluginSwitch.SwitchPluginDOX " & appSpaceUid & " " & hid)
        End Sub
    End Class

    Public Class PlugInManager
        Public ReadOnly Property PluginSwitch As New PluginSwitch

        ''' <summary>Folder of the report definitions (host setting "ReportsPath").</summary>
        Public ReadOnly Property ReportsPath As String
            Get
                Return HostSettings.GetValue("ReportsPath", "Reports")
            End Get
        End Property

        ''' <summary>For ("FMS Baum", "objman"): the Liegenschaft's folder under the host's
        ''' document root (host setting "DocumentRoot").</summary>
        Public Function QueryInformation(id As Object, tree As String, info As String) As Object
            Return Path.Combine(HostSettings.GetValue("DocumentRoot", "Dokumente"), Convert.ToString(id))
        End Function

        Public Sub OpenDrawingWaitForNew(drawingName As String)
            Console.WriteLine("PlugInManager.OpenDrawingWaitForNew " & drawingName)
        End Sub

        Public Sub ZoomOnElement(layer As String, rkvId As String, hid As String, handle As String, scale As Double, selectElement As Boolean)
            Console.WriteLine("PlugInManager.ZoomOnElement rkv=" & rkvId & " hid=" & hid & " handle=" & handle & " scale=" & scale)
        End Sub

        ''' <summary>Plain: the host's help viewer is not here; the address is shown.</summary>
        Public Shared Sub ShowHelp(owner As Control, url As String)
            Console.WriteLine("PlugInManager.ShowHelp " & url)
            MsgBox("Hilfe: " & url, MsgBoxStyle.Information)
        End Sub
    End Class
End Namespace

Namespace TORTERIO.PlugInLib.Helpers.Report
    Public Enum ReportWindowStyle
        AllOptions = 0
    End Enum

    Public Enum EnumReportAusgabe
        PDFExcel = 0
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs
        Public Property ReportName As String
        Public Property Data As DataTable
        Public Property UpdatedData As DataTable
    End Class
End Namespace
