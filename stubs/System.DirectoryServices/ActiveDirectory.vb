' Stand-in for System.DirectoryServices.ActiveDirectory (Domain, Forest, DomainController): the domains are the
' domainDNS objects of the LDIF directory (DirectoryStore.vb), the current domain the first of them. The mode comes
' from msDS-Behavior-Version and nTMixedDomain; the role owners from fSMORoleOwner of the domain object (PDC),
' of CN=RID Manager$,CN=System (RID) and of CN=Infrastructure (infrastructure); the domain controllers are the
' domain's computers with the server trust flag (8192) in userAccountControl, named by dNSHostName.
Imports System.Collections.ObjectModel

Namespace Global.System.DirectoryServices.ActiveDirectory

    Public Enum DomainMode
        Unknown = -1
        Windows2000MixedDomain = 0
        Windows2000NativeDomain = 1
        Windows2003InterimDomain = 2
        Windows2003Domain = 3
        Windows2008Domain = 4
        Windows2008R2Domain = 5
        Windows8Domain = 6
        Windows2012R2Domain = 7
    End Enum

    Public Class Domain
        Private ReadOnly _dn As String

        Friend Sub New(dn As String)
            _dn = dn
        End Sub

        Public Shared Function GetCurrentDomain() As Domain
            Dim d = DirStore.Current.Domains.FirstOrDefault
            If d Is Nothing Then Throw DirStore.NoSuchObject()
            Return New Domain(d.Dn)
        End Function

        ''' <summary>The DNS name, e.g. corp.example.com.</summary>
        Public ReadOnly Property Name As String
            Get
                Return DnName.DnsOf(_dn)
            End Get
        End Property

        Public ReadOnly Property DomainMode As DomainMode
            Get
                Dim o = Obj(_dn)
                Dim version = CInt(If(o.First("msDS-Behavior-Version"), "0"))
                If version > 0 Then Return CType(version + 1, DomainMode)
                Return If(CStr(If(o.First("nTMixedDomain"), "0")) = "1", DomainMode.Windows2000MixedDomain, DomainMode.Windows2000NativeDomain)
            End Get
        End Property

        Public ReadOnly Property PdcRoleOwner As DomainController
            Get
                Return RoleOwner(_dn)
            End Get
        End Property

        Public ReadOnly Property RidRoleOwner As DomainController
            Get
                Return RoleOwner("CN=RID Manager$,CN=System," & _dn)
            End Get
        End Property

        Public ReadOnly Property InfrastructureRoleOwner As DomainController
            Get
                Return RoleOwner("CN=Infrastructure," & _dn)
            End Get
        End Property

        Public ReadOnly Property Forest As Forest
            Get
                ' Each call builds a new Forest whose Domains lists every domainDNS object in the
                ' directory file, whichever domain it came from, whereas the real Domain.Forest
                ' gives the forest that contains this domain.
                Return New Forest
            End Get
        End Property

        Public Function FindAllDomainControllers() As DomainControllerCollection
            Dim key = DnName.Key(_dn)
            Return New DomainControllerCollection(DirStore.Current.Objects.Where(
                Function(o) o.HasClass("computer") AndAlso DnName.Key(DnName.DomainOf(o.Dn)) = key AndAlso
                            (CLng(If(o.First("userAccountControl"), "0")) And 8192) <> 0).
                Select(Function(o) New DomainController(o, Name)).ToList)
        End Function

        Private Shared Function Obj(dn As String) As DirObject
            Dim o = DirStore.Current.Find(dn)
            If o Is Nothing Then Throw DirStore.NoSuchObject()
            Return o
        End Function

        Private Function RoleOwner(dn As String) As DomainController
            Return New DomainController(Obj(CStr(Obj(dn).First("fSMORoleOwner"))), Name)
        End Function
    End Class

    Public Class DomainController
        Public ReadOnly Property Name As String

        Friend Sub New(computer As DirObject, domainName As String)
            Name = If(CStr(computer.First("dNSHostName")), DnName.Value(computer.Dn) & "." & domainName)
        End Sub
    End Class

    Public Class Forest
        ''' <summary>All domains of the directory.</summary>
        Public ReadOnly Property Domains As DomainCollection
            Get
                Return New DomainCollection(DirStore.Current.Domains.Select(Function(d) New Domain(d.Dn)).ToList)
            End Get
        End Property
    End Class

    Public Class DomainCollection
        Inherits ReadOnlyCollection(Of Domain)

        Friend Sub New(list As IList(Of Domain))
            MyBase.New(list)
        End Sub
    End Class

    Public Class DomainControllerCollection
        Inherits ReadOnlyCollection(Of DomainController)

        Friend Sub New(list As IList(Of DomainController))
            MyBase.New(list)
        End Sub
    End Class

End Namespace
