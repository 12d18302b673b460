' Stand-in for the host program's own settings store (data source names, current user,
' security policies, document and report paths, property values). It reads a plain
' "key=value" file; the host stand-in (stubs/Start) loads stubs/host.settings.
Imports System.IO

Namespace TORTERIO
    Public NotInheritable Class HostSettings
        Private Shared ReadOnly m_values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property Values As Dictionary(Of String, String)
            Get
                Return m_values
            End Get
        End Property

        Public Shared Sub Load(path As String)
            m_values.Clear()
            For Each line In File.ReadAllLines(path)
                Dim t = line.Trim()
                If t = "" OrElse t.StartsWith("#") OrElse Not t.Contains("=") Then Continue For
                Dim i = t.IndexOf("="c)
                m_values(t.Substring(0, i).Trim()) = t.Substring(i + 1).Trim()
            Next
        End Sub

        Public Shared Function GetValue(key As String, Optional defaultValue As String = Nothing) As String
            Dim v As String = Nothing
            If m_values.TryGetValue(key, v) Then Return v
            Return defaultValue
        End Function
    End Class
End Namespace
