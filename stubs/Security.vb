' Stand-in for the host's sign-in and security service: a current user and rights policies.
' Full rights by default; other rights and the user come from the settings (PropertyService):
'   Benutzer.ID, Benutzer.Name, Benutzer.MandantId
'   Recht.<Bereich>=<GroupLevel>;<AllowRead>;<AllowWrite>      (e.g. Recht.Personaldatenverwaltung=200;True;False)
'   Recht.<Bereich>.<LiegID>=...                                 (per property)
Namespace Global.Secure.Interface

    Public Interface ISecurityPolicy
        ReadOnly Property GroupLevel As Integer
        ReadOnly Property AllowRead As Boolean
        ReadOnly Property AllowWrite As Boolean
    End Interface

    Public Interface ISecurityProvider
        ReadOnly Property CurrentUser As User
        Function GetInheritedSecPolicy(name As String) As ISecurityPolicy
        Function GetInheritedSecPolicyProjectDependend(name As String, projectId As String) As ISecurityPolicy
    End Interface

    Public Class User
        Public Property ID As Integer
        Public Property Name As String
        Public Property MandantId As Integer?
    End Class

    Public Class SecurityPolicy
        Implements ISecurityPolicy
        Public Property GroupLevel As Integer = 1 Implements ISecurityPolicy.GroupLevel
        Public Property AllowRead As Boolean = True Implements ISecurityPolicy.AllowRead
        Public Property AllowWrite As Boolean = True Implements ISecurityPolicy.AllowWrite
    End Class

    Public Class SecurityProvider
        Implements ISecurityProvider

        Public ReadOnly Property CurrentUser As User Implements ISecurityProvider.CurrentUser
            Get
                Dim mandant = TORTERIO.PropertyService.Get("Benutzer.MandantId", "")
                Return New User With {.ID = TORTERIO.PropertyService.Get(Of Integer)("Benutzer.ID", 1),
                                      .Name = TORTERIO.PropertyService.Get("Benutzer.Name", Environment.UserName),
                                      .MandantId = If(mandant = "", CType(Nothing, Integer?), CInt(mandant))}
            End Get
        End Property

        Public Function GetInheritedSecPolicy(name As String) As ISecurityPolicy Implements ISecurityProvider.GetInheritedSecPolicy
            Return ReadPolicy("Recht." & name, New SecurityPolicy)
        End Function

        Public Function GetInheritedSecPolicyProjectDependend(name As String, projectId As String) As ISecurityPolicy Implements ISecurityProvider.GetInheritedSecPolicyProjectDependend
            Return ReadPolicy("Recht." & name & "." & projectId, GetInheritedSecPolicy(name))
        End Function

        Private Shared Function ReadPolicy(key As String, fallback As ISecurityPolicy) As ISecurityPolicy
            Dim s = TORTERIO.PropertyService.Get(key, "")
            If s = "" Then Return fallback
            Dim p = s.Split(";"c)
            Return New SecurityPolicy With {.GroupLevel = CInt(p(0)), .AllowRead = p.Length < 2 OrElse CBool(p(1)), .AllowWrite = p.Length < 3 OrElse CBool(p(2))}
        End Function
    End Class

End Namespace
