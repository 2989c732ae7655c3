' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The children of a DirectoryEntry: Find by relative name, and enumeration (a one-level search).
Imports System.DirectoryServices.Internal

Namespace System.DirectoryServices

    Public Class DirectoryEntries
        Implements IEnumerable

        Private ReadOnly _container As DirectoryEntry

        Friend Sub New(ByVal container As DirectoryEntry)
            _container = container
        End Sub

        ''' <summary>The child with that relative name ("CN=System"); throws when there is none.</summary>
        Public Function Find(ByVal name As String) As DirectoryEntry
            Return Find(name, Nothing)
        End Function

        Public Function Find(ByVal name As String, ByVal schemaClassName As String) As DirectoryEntry
            If String.IsNullOrEmpty(name) Then Throw New ArgumentException("name")
            Dim childDn As String = name & "," & _container.RealDn()
            Dim child As New DirectoryEntry(_container.Parsed.BuildPath(childDn), _container.Username, _container.PasswordValue, _container.AuthenticationType)
            child.EnsureLoaded()
            If Not String.IsNullOrEmpty(schemaClassName) AndAlso Not String.Equals(child.SchemaClassName, schemaClassName, StringComparison.OrdinalIgnoreCase) Then
                Throw AdsErrors.NoSuchObject(child.Path)
            End If
            Return child
        End Function

        ''' <summary>
        ''' Enumeration here applies no class filter, unlike the framework's DirectoryEntries, whose
        ''' SchemaFilter property limits the children returned to the listed schema classes.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim t As LdapTarget = _container.Target
            Dim list As New List(Of DirectoryEntry)
            For Each e As RawEntry In t.Search(_container.RealDn(), SearchScope.OneLevel, FilterText.DefaultFilter, New String() {"1.1"}, 1000)
                list.Add(New DirectoryEntry(_container.Parsed.BuildPath(e.Dn), _container.Username, _container.PasswordValue, _container.AuthenticationType))
            Next
            Return list.GetEnumerator()
        End Function
    End Class

End Namespace
