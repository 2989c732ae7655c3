' Wraps an Active Directory group entry, adding lookup by sAMAccountName and member enumeration.
' GetMembers resets two shared hashtables, then recursively walks the ADSI Members collection
' through late binding on NativeObject. When asked, it also adds users whose primary group is the
' group, found through a PrimaryGroupToken lookup and a paged search. Shared helpers convert
' between Int64 and IADsLargeInteger and render a GUID as an escaped octet string for LDAP
' filters.
Option Explicit On

Imports System.DirectoryServices


<CLSCompliant(True)> _
Public Class SyriVanADGroup
    Inherits SyriVanDirectoryEntry

    Private hGroups As Hashtable
    ''' <summary>
    ''' Result of the latest public GetMembers call, keyed by lower-cased sAMAccountName with the
    ''' ADsPath as value. It is replaced on every call.
    ''' </summary>
    Private members As Hashtable
    ''' <summary>
    ''' Group sAMAccountNames already walked in the current enumeration, which stops nested or
    ''' circular groups from being revisited.
    ''' </summary>
    Private enumeratedGroups As Hashtable

    Private _root As DirectoryServices.DirectoryEntry

    Public Sub New(ByVal path As String, ByRef adCn As SyriVanLDAPBinding)
        MyBase.New(path, adCn)
    End Sub

#Region "Properties"

    Property sAMAccountName() As String
        Get
            Return CStr(Me.Properties("sAMAccountName").Value)
        End Get
        Set(ByVal Value As String)
            Me.Properties("sAMAccountName").Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Searches from the binding's root entry and throws "Group does not exist" when nothing
    ''' matches. The root entry and searcher are disposed whether or not the search succeeds.
    ''' </summary>
    Shared Function GetGroup(ByVal groupName As String, ByRef adCn As SyriVanLDAPBinding) As SyriVanADGroup
        Dim root As DirectoryEntry = Nothing
        Dim searcher As DirectorySearcher = Nothing
        Try
            root = adCn.GetRootEntry
            searcher = New DirectorySearcher(root)

            'Escape any backslashes first.
            groupName = groupName.Replace("\", "\5c")

            'Escape any other special characters per RFC2254
            groupName = groupName.Replace("*", "\2a")
            groupName = groupName.Replace("(", "\28")
            groupName = groupName.Replace(")", "\29")
            groupName = groupName.Replace("/", "\2f")

            ' For example, a name of "a(b)" becomes the filter
            ' (&(sAMAccountName=a\28b\29)(objectCategory=group)).
            searcher.Filter = "(&(sAMAccountName=" & groupName & ")(objectCategory=group))"

            Dim result As SearchResult = searcher.FindOne()
            If result Is Nothing Then
                Throw New Exception("Group does not exist")
            End If

            Return New SyriVanADGroup(result.Path, adCn)

        Catch ex As Exception
            Throw ex
        Finally
            If searcher IsNot Nothing Then searcher.Dispose()
            If root IsNot Nothing Then root.Dispose()
        End Try
    End Function

    ReadOnly Property GUIDasOctetString() As String
        Get
            Return ConvertGuidToOctetString(Me.Guid)
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 for Nothing. Otherwise it combines HighPart shifted left 32 bits with LowPart read
    ''' as unsigned.
    ''' </summary>
    <CLSCompliant(False)> _
    Shared Function IADsLargeIntegerToInt64(ByVal value As ActiveDs.IADsLargeInteger) As Long
        Dim lngValue As Long
        If Not (value Is Nothing) Then
            lngValue = (CType(value, ActiveDs.IADsLargeInteger).HighPart)
            lngValue = (lngValue << 32)
            ' The mask keeps a negative LowPart from sign-extending. HighPart 1 with LowPart -1
            ' gives 4294967296 + 4294967295 = 8589934591.
            lngValue = lngValue + (CLng(CType(value, ActiveDs.IADsLargeInteger).LowPart) And &HFFFFFFFFL)
        End If

        Return lngValue

    End Function

    ''' <summary>
    ''' Splits a Long into its high and low 32-bit halves on an ADSI LargeInteger object.
    ''' </summary>
    <CLSCompliant(False)> _
    Shared Function Int64ToIADsLargeInteger(ByVal value As Long) As ActiveDs.IADsLargeInteger

        Dim largeInt As New ActiveDs.LargeIntegerClass()

        largeInt.HighPart = CInt((value >> 32))
        ' Shifting left and then arithmetically right sign-extends the low 32 bits so CInt cannot
        ' overflow. For example, &H180000000 gives HighPart 1 and the low value
        ' &HFFFFFFFF80000000, which is -2147483648.
        value = value << 32 >> 32
        largeInt.LowPart = CInt(value)

        Return largeInt

    End Function

    ''' <summary>
    ''' Writes each of the 16 bytes from Guid.ToByteArray, in that array's order, as a backslash
    ''' plus two lower-case hex digits, so 10 becomes "\0a" and the result is 48 characters.
    ''' </summary>
    Shared Function ConvertGuidToOctetString(ByVal objectGuid As System.Guid) As String
        '
        ' Convert GUID to an octet string
        '

        Dim bytes As Byte() = objectGuid.ToByteArray()
        Dim strGUID As String = ""
        Dim i As Byte

        For Each i In bytes
            strGUID = strGUID & "\" & (i.ToString("x2"))
        Next

        Return strGUID
    End Function

#End Region

#Region "Methods"
    Public Function GetMembers(ByVal includeNested As Boolean, ByVal includePrimary As Boolean) As Hashtable
        Return GetMembers(includeNested, includePrimary, "")
    End Function
    ''' <summary>
    ''' An empty memberClass accepts every member class. Nested groups that pass the filter are
    ''' listed as members as well as being expanded.
    ''' </summary>
    Public Function GetMembers(ByVal includeNested As Boolean, ByVal includePrimary As Boolean, ByVal memberClass As String) As Hashtable
        members = New Hashtable
        enumeratedGroups = New Hashtable
        GetMembers(Me.NativeObject, includeNested, includePrimary, memberClass)
        Return members
    End Function

    ''' <summary>
    ''' Uses late-bound ADSI calls on Object, so the Members, Class, sAMAccountName and ADsPath
    ''' names are resolved at runtime.
    ''' </summary>
    Private Sub GetMembers(ByRef objGroup As Object, ByVal includeNested As Boolean, ByVal includeprimary As Boolean, ByVal memberClass As String)
        ' Hashtable.Add throws on a duplicate key, so each group must reach this line only once
        ' per enumeration.
        enumeratedGroups.Add(objGroup.sAMAccountName, objGroup.ADsPath)
        For Each objMember As Object In objGroup.Members
            If objMember.Class = "group" And includeNested Then
                If Not (enumeratedGroups.ContainsKey(objMember.sAMAccountName)) Then GetMembers(objMember, True, includeprimary, memberClass)
            End If
            ' Deduplication uses lower-cased names, so a member reached through several nested
            ' groups is stored once, with its first ADsPath.
            If memberClass = "" Or objMember.Class = memberClass Then
                If Not (members.ContainsKey(objMember.sAMAccountName.ToString.ToLower)) Then _
                  members.Add(objMember.sAMAccountName.ToString.ToLower, objMember.ADsPath)
            End If
            objMember = Nothing
        Next

        'See if caller also wants primary group members:
        If includeprimary Then

            ' Runs for each group walked, nested ones included, and these results are added
            ' without the memberClass filter.
            Try
                getPrimaryGroupMembers(objGroup.sAMAccountName)
            Catch ex As Exception
                Throw New Exception("Error enumerating primary group members: " & ex.Message)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Looks up the group's PrimaryGroupToken, which must be loaded explicitly because it is not
    ''' returned by default. It throws when no group matches.
    ''' </summary>
    Private Function getPrimaryGroupToken(ByVal strGroup As String, ByRef root As DirectoryEntry) As Integer
        Dim searchstring As String = "(&(objectCategory=group)(sAMAccountName=" & If(strGroup, "").Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29") & "))"

        Dim gcSearcher As New DirectorySearcher(root, searchstring)

        gcSearcher.PropertiesToLoad.Add("PrimaryGroupToken")
        Try
            Dim result As SearchResult = gcSearcher.FindOne

            If Not (result Is Nothing) Then
                Return CInt(result.Properties("PrimaryGroupToken").Item(0))
            Else
                Throw New Exception("Primary Group Token not found")
            End If

        Catch ex As Exception
            Throw ex
        Finally
            gcSearcher.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Users store their primary group only as a PrimaryGroupId equal to the group's token, so they
    ''' never appear in the group's Members collection and must be found with a separate search.
    ''' </summary>
    Private Sub getPrimaryGroupMembers(ByVal strGroup As String)
        Dim rToken As Integer
        Dim root As DirectoryEntry = Nothing
        Dim gcSearcher As New DirectorySearcher
        Dim results As SearchResultCollection = Nothing

        Try
            root = Me.SyriVanLDAPBinding.GetRootEntry

            rToken = getPrimaryGroupToken(strGroup, root)

            'Build search string
            Dim searchstring As String = "(&(ObjectClass=User)(ObjectCategory=person)(PrimaryGroupId=" & rToken & "))"
            ' Loads only sAMAccountName and ADsPath, the two values put into members.
            gcSearcher = New DirectorySearcher(root, searchstring, New String() {"sAMAccountName", "ADsPath"})
            ' Setting a page size makes FindAll page through results instead of stopping at the
            ' server's size limit for a single response.
            gcSearcher.PageSize = CInt(My.Settings.DefaultPageSize)
            results = gcSearcher.FindAll()

            For Each result As SearchResult In results
                If Not (members.ContainsKey(result.Properties("sAMAccountName").Item(0).ToString.ToLower)) Then
                    members.Add(result.Properties("sAMAccountName").Item(0).ToString.ToLower, result.Properties("ADsPath").Item(0))
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            If gcSearcher IsNot Nothing Then gcSearcher.Dispose()
            If results IsNot Nothing Then results.Dispose()
            If root IsNot Nothing Then root.Dispose()
        End Try

    End Sub

    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub

#End Region

End Class
