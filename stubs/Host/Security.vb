' Stand-in for the host's sign-in and security service. Plain: the current user and every
' policy come from the host settings, so that each level the plug-in branches on can be set:
'   User.ID, User.PNR, User.Name
'   Policy.<name>.GroupLevel / .AllowRead / .AllowWrite
'   Policy.<name>@<liegId>.AllowRead / .AllowWrite (project dependent; else the plain policy)
Namespace Secure.Interface
    Public Interface ISecurityPolicy
        ReadOnly Property GroupLevel As Integer
        ReadOnly Property AllowRead As Boolean
        ReadOnly Property AllowWrite As Boolean
    End Interface
End Namespace

Namespace TORTERIO.Security.DRARALIOSecurity
    Public Class DRARALIOSecurityPolicy
        Implements Secure.Interface.ISecurityPolicy

        Private ReadOnly m_groupLevel As Integer
        Private ReadOnly m_allowRead As Boolean
        Private ReadOnly m_allowWrite As Boolean

        Public Sub New(groupLevel As Integer, allowRead As Boolean, allowWrite As Boolean)
            m_groupLevel = groupLevel
            m_allowRead = allowRead
            m_allowWrite = allowWrite
        End Sub

        Public ReadOnly Property GroupLevel As Integer Implements Secure.Interface.ISecurityPolicy.GroupLevel
            Get
                Return m_groupLevel
            End Get
        End Property

        Public ReadOnly Property AllowRead As Boolean Implements Secure.Interface.ISecurityPolicy.AllowRead
            Get
                Return m_allowRead
            End Get
        End Property

        Public ReadOnly Property AllowWrite As Boolean Implements Secure.Interface.ISecurityPolicy.AllowWrite
            Get
                Return m_allowWrite
            End Get
        End Property
    End Class

    Public Class DRARALIOUser
        Public Property ID As Integer
        Public Property PNR As String
        Public Property Name As String
    End Class

    Public NotInheritable Class DRARALIOSecurityProvider
        Public Shared ReadOnly Property CurrentUser As DRARALIOUser
            Get
                Return New DRARALIOUser With {
                    .ID = CInt(HostSettings.GetValue("User.ID", "0")),
                    .PNR = HostSettings.GetValue("User.PNR", ""),
                    .Name = HostSettings.GetValue("User.Name", "")}
            End Get
        End Property

        Public Shared Function GetInheritedSecPolicy(name As String) As DRARALIOSecurityPolicy
            Return ReadPolicy("Policy." & name, Nothing)
        End Function

        Public Shared Function GetInheritedSecPolicyProjectDependend(name As String, liegId As String) As DRARALIOSecurityPolicy
            Return ReadPolicy("Policy." & name & "@" & liegId, GetInheritedSecPolicy(name))
        End Function

        ' An unset policy grants nothing: the highest level, no read, no write.
        Private Shared Function ReadPolicy(prefix As String, inherited As DRARALIOSecurityPolicy) As DRARALIOSecurityPolicy
            Dim level = HostSettings.GetValue(prefix & ".GroupLevel", If(inherited Is Nothing, "99999", inherited.GroupLevel.ToString()))
            Dim read = HostSettings.GetValue(prefix & ".AllowRead", If(inherited Is Nothing, "False", inherited.AllowRead.ToString()))
            Dim write = HostSettings.GetValue(prefix & ".AllowWrite", If(inherited Is Nothing, "False", inherited.AllowWrite.ToString()))
            Return New DRARALIOSecurityPolicy(CInt(level), CBool(read), CBool(write))
        End Function
    End Class
End Namespace
