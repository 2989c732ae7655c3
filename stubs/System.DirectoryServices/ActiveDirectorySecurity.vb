' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The security descriptor of a directory object (nTSecurityDescriptor). Parsing, rule lists and
' rebuilding the binary form come from System.Security.AccessControl.DirectoryObjectSecurity; this
' class supplies the directory rule types and notes changes so CommitChanges writes them back.
Imports System.Security.AccessControl
Imports System.Security.Principal

Namespace System.DirectoryServices

    Public Class ActiveDirectorySecurity
        Inherits DirectoryObjectSecurity

        Private _modified As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Sub New(ByVal binaryForm As Byte())
            MyBase.New()
            SetSecurityDescriptorBinaryForm(binaryForm)
            _modified = False
        End Sub

        Friend ReadOnly Property IsModified() As Boolean
            Get
                Return _modified
            End Get
        End Property

        Friend Sub MarkModified()
            _modified = True
        End Sub

        ''' <summary>
        ''' This method and the other rule-changing methods here do not check that the DACL was
        ''' read. .NET throws InvalidOperationException from them when the descriptor was fetched
        ''' without its DACL.
        ''' </summary>
        Public Overloads Sub AddAccessRule(ByVal rule As ActiveDirectoryAccessRule)
            MyBase.AddAccessRule(rule)
            _modified = True
        End Sub

        Public Overloads Sub SetAccessRule(ByVal rule As ActiveDirectoryAccessRule)
            MyBase.SetAccessRule(rule)
            _modified = True
        End Sub

        Public Overloads Function RemoveAccessRule(ByVal rule As ActiveDirectoryAccessRule) As Boolean
            _modified = True
            Return MyBase.RemoveAccessRule(rule)
        End Function

        Public Overloads Sub RemoveAccessRuleSpecific(ByVal rule As ActiveDirectoryAccessRule)
            MyBase.RemoveAccessRuleSpecific(rule)
            _modified = True
        End Sub

        Public Overrides ReadOnly Property AccessRightType() As Type
            Get
                Return GetType(ActiveDirectoryRights)
            End Get
        End Property

        Public Overrides ReadOnly Property AccessRuleType() As Type
            Get
                Return GetType(ActiveDirectoryAccessRule)
            End Get
        End Property

        Public Overrides ReadOnly Property AuditRuleType() As Type
            Get
                Return GetType(DirectoryAuditRule)
            End Get
        End Property

        Public Overrides Function AccessRuleFactory(ByVal identityReference As IdentityReference, ByVal accessMask As Integer, ByVal isInherited As Boolean, _
                ByVal inheritanceFlags As InheritanceFlags, ByVal propagationFlags As PropagationFlags, ByVal type As AccessControlType) As AccessRule
            Return New ActiveDirectoryAccessRule(identityReference, accessMask, type, System.Guid.Empty, isInherited, inheritanceFlags, propagationFlags, System.Guid.Empty)
        End Function

        Public Overrides Function AccessRuleFactory(ByVal identityReference As IdentityReference, ByVal accessMask As Integer, ByVal isInherited As Boolean, _
                ByVal inheritanceFlags As InheritanceFlags, ByVal propagationFlags As PropagationFlags, ByVal type As AccessControlType, _
                ByVal objectType As Guid, ByVal inheritedObjectType As Guid) As AccessRule
            Return New ActiveDirectoryAccessRule(identityReference, accessMask, type, objectType, isInherited, inheritanceFlags, propagationFlags, inheritedObjectType)
        End Function

        ''' <summary>
        ''' Both audit factories return the internal DirectoryAuditRule, and AuditRuleType names it.
        ''' In .NET, these give the public ActiveDirectoryAuditRule.
        ''' </summary>
        Public Overrides Function AuditRuleFactory(ByVal identityReference As IdentityReference, ByVal accessMask As Integer, ByVal isInherited As Boolean, _
                ByVal inheritanceFlags As InheritanceFlags, ByVal propagationFlags As PropagationFlags, ByVal flags As AuditFlags) As AuditRule
            Return New DirectoryAuditRule(identityReference, accessMask, isInherited, inheritanceFlags, propagationFlags, System.Guid.Empty, System.Guid.Empty, flags)
        End Function

        Public Overrides Function AuditRuleFactory(ByVal identityReference As IdentityReference, ByVal accessMask As Integer, ByVal isInherited As Boolean, _
                ByVal inheritanceFlags As InheritanceFlags, ByVal propagationFlags As PropagationFlags, ByVal flags As AuditFlags, _
                ByVal objectType As Guid, ByVal inheritedObjectType As Guid) As AuditRule
            Return New DirectoryAuditRule(identityReference, accessMask, isInherited, inheritanceFlags, propagationFlags, objectType, inheritedObjectType, flags)
        End Function
    End Class

    ''' <summary>An access rule on a directory object: rights, an optional object type (property set,
    ''' extended right, child class) and the objects it is inherited by.</summary>
    Public Class ActiveDirectoryAccessRule
        Inherits ObjectAccessRule

        Public Sub New(ByVal identity As IdentityReference, ByVal adRights As ActiveDirectoryRights, ByVal type As AccessControlType)
            Me.New(identity, adRights, type, System.Guid.Empty, ActiveDirectorySecurityInheritance.None, System.Guid.Empty)
        End Sub

        Public Sub New(ByVal identity As IdentityReference, ByVal adRights As ActiveDirectoryRights, ByVal type As AccessControlType, ByVal objectType As Guid)
            Me.New(identity, adRights, type, objectType, ActiveDirectorySecurityInheritance.None, System.Guid.Empty)
        End Sub

        Public Sub New(ByVal identity As IdentityReference, ByVal adRights As ActiveDirectoryRights, ByVal type As AccessControlType, _
                       ByVal inheritanceType As ActiveDirectorySecurityInheritance)
            Me.New(identity, adRights, type, System.Guid.Empty, inheritanceType, System.Guid.Empty)
        End Sub

        Public Sub New(ByVal identity As IdentityReference, ByVal adRights As ActiveDirectoryRights, ByVal type As AccessControlType, _
                       ByVal objectType As Guid, ByVal inheritanceType As ActiveDirectorySecurityInheritance)
            Me.New(identity, adRights, type, objectType, inheritanceType, System.Guid.Empty)
        End Sub

        Public Sub New(ByVal identity As IdentityReference, ByVal adRights As ActiveDirectoryRights, ByVal type As AccessControlType, _
                       ByVal objectType As Guid, ByVal inheritanceType As ActiveDirectorySecurityInheritance, ByVal inheritedObjectType As Guid)
            MyBase.New(identity, CInt(adRights), False, InheritanceToFlags(inheritanceType), InheritanceToPropagation(inheritanceType), objectType, inheritedObjectType, type)
        End Sub

        Friend Sub New(ByVal identity As IdentityReference, ByVal accessMask As Integer, ByVal type As AccessControlType, ByVal objectType As Guid, _
                       ByVal isInherited As Boolean, ByVal inheritanceFlags As InheritanceFlags, ByVal propagationFlags As PropagationFlags, ByVal inheritedObjectType As Guid)
            MyBase.New(identity, accessMask, isInherited, inheritanceFlags, propagationFlags, objectType, inheritedObjectType, type)
        End Sub

        Public ReadOnly Property ActiveDirectoryRights() As ActiveDirectoryRights
            Get
                Return CType(AccessMask, ActiveDirectoryRights)
            End Get
        End Property

        Public ReadOnly Property InheritanceType() As ActiveDirectorySecurityInheritance
            Get
                Return FlagsToInheritance(InheritanceFlags, PropagationFlags)
            End Get
        End Property

        Friend Shared Function InheritanceToFlags(ByVal inheritance As ActiveDirectorySecurityInheritance) As InheritanceFlags
            If inheritance = ActiveDirectorySecurityInheritance.None Then Return InheritanceFlags.None
            Return InheritanceFlags.ContainerInherit
        End Function

        Friend Shared Function InheritanceToPropagation(ByVal inheritance As ActiveDirectorySecurityInheritance) As PropagationFlags
            Select Case inheritance
                Case ActiveDirectorySecurityInheritance.Descendents
                    Return PropagationFlags.InheritOnly
                Case ActiveDirectorySecurityInheritance.SelfAndChildren
                    Return PropagationFlags.NoPropagateInherit
                Case ActiveDirectorySecurityInheritance.Children
                    Return PropagationFlags.InheritOnly Or PropagationFlags.NoPropagateInherit
                Case Else
                    Return PropagationFlags.None
            End Select
        End Function

        Friend Shared Function FlagsToInheritance(ByVal inheritanceFlags As InheritanceFlags, ByVal propagationFlags As PropagationFlags) As ActiveDirectorySecurityInheritance
            If (inheritanceFlags And InheritanceFlags.ContainerInherit) = 0 Then Return ActiveDirectorySecurityInheritance.None
            Dim inheritOnly As Boolean = (propagationFlags And PropagationFlags.InheritOnly) <> 0
            Dim noPropagate As Boolean = (propagationFlags And PropagationFlags.NoPropagateInherit) <> 0
            If inheritOnly AndAlso noPropagate Then Return ActiveDirectorySecurityInheritance.Children
            If inheritOnly Then Return ActiveDirectorySecurityInheritance.Descendents
            If noPropagate Then Return ActiveDirectorySecurityInheritance.SelfAndChildren
            Return ActiveDirectorySecurityInheritance.All
        End Function
    End Class

    ''' <summary>An audit rule of a directory object's SACL (needed by the rule factory; not used by the program).</summary>
    Friend NotInheritable Class DirectoryAuditRule
        Inherits ObjectAuditRule

        Public Sub New(ByVal identity As IdentityReference, ByVal accessMask As Integer, ByVal isInherited As Boolean, ByVal inheritanceFlags As InheritanceFlags, _
                       ByVal propagationFlags As PropagationFlags, ByVal objectType As Guid, ByVal inheritedObjectType As Guid, ByVal flags As AuditFlags)
            MyBase.New(identity, accessMask, isInherited, inheritanceFlags, propagationFlags, objectType, inheritedObjectType, flags)
        End Sub
    End Class

End Namespace
