' Stand-ins for the host's general services: logging, the property store, the session store
' with its change event, and the search type enum.
Namespace TORTERIO
    Public NotInheritable Class LogHandler
        Public Shared Sub LogError(source As Type, message As String, ex As Exception)
            Console.Error.WriteLine("[" & source.Name & "] " & message & If(ex Is Nothing, "", ": " & ex.ToString()))
        End Sub

        Public Shared Sub ShowError(source As Type, message As String, ex As Exception)
            LogError(source, message, ex)
            MsgBox(message, MsgBoxStyle.Critical)
        End Sub
    End Class

    ''' <summary>Property store of the host: a value set in the host settings
    ''' ("Property.&lt;key&gt;=value"), else the default handed in.</summary>
    Public NotInheritable Class PropertyService
        Public Shared Function [Get](key As String, defaultValue As Object) As Object
            Dim v = HostSettings.GetValue("Property." & key)
            If v Is Nothing Then Return defaultValue
            If defaultValue IsNot Nothing AndAlso Not TypeOf defaultValue Is String Then
                Return Convert.ChangeType(v, defaultValue.GetType(), Globalization.CultureInfo.InvariantCulture)
            End If
            Return v
        End Function

        Public Shared Function [Get](Of T)(key As String, defaultValue As T) As T
            Dim v = HostSettings.GetValue("Property." & key)
            If v Is Nothing Then Return defaultValue
            Return CType(Convert.ChangeType(v, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
        End Function
    End Class

    Public Class SessionValueChangedEventArgs
        Inherits EventArgs
        Public Property Owner As String
        Public Property Key As String
        Public Property NewValue As Object
    End Class

    ''' <summary>Session store shared by all plug-ins; every change is announced to them.</summary>
    Public NotInheritable Class SessionService
        Private Shared ReadOnly m_values As New Dictionary(Of String, Object)
        Public Shared Event SessionValueChanged As EventHandler(Of SessionValueChangedEventArgs)

        Public Shared Sub [Set](owner As String, key As String, value As Object)
            m_values(key) = value
            Console.WriteLine("SessionService.Set " & owner & ": " & key & " = " & Convert.ToString(value))
            RaiseEvent SessionValueChanged(Nothing, New SessionValueChangedEventArgs With {.Owner = owner, .Key = key, .NewValue = value})
        End Sub
    End Class

    Public Enum SearchTypeEnum
        text = 0
        checked = 1
    End Enum
End Namespace
