' Shows a dialog in which the user picks one or more directory containers (organizational units
' and containers) from a tree that loads as it is expanded, and picks a search scope. On load the
' form takes a root entry from ADBinding, builds the root node and fills in one level below it.
' Each child node gets a placeholder child, and BeforeExpand swaps that placeholder for a
' one-level search the first time the node opens. hOUs maps each TreeNode to its LDAP path, and OK
' reads those paths into _selected. ADBinding must be assigned before the form loads.
Imports System.DirectoryServices


Public Class frmSyriVanSelectOU
    ''' <summary>
    ''' Keys are TreeNode objects and values are path strings: the root maps to
    ''' ADBinding.LDAPRootBind and each child maps to its SearchResult.Path.
    ''' </summary>
    Private hOUs As New Hashtable()
    Private _selectedOU As String = ""
    Private _scope As DirectoryServices.SearchScope = DirectoryServices.SearchScope.Subtree
    Private _canSelectDomain As Boolean = True
    Private _selected As New ArrayList
    Private rootDE As DirectoryServices.DirectoryEntry
    ''' <summary>
    ''' Set around code that changes Checked itself, so the AfterCheck handler ignores those changes
    ''' instead of cascading again.
    ''' </summary>
    Dim isDisable As Boolean = False
    Public ADBinding As SyriVanLDAPBinding
#Region "Properties"
    Property CanSelectDomain() As Boolean
        Get
            Return _canSelectDomain
        End Get
        Set(ByVal value As Boolean)
            _canSelectDomain = value
        End Set
    End Property

    Property ScopeOptionsVisible() As Boolean
        Get
            Return pnlScope.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlScope.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "" unless exactly one path is held; for example, three checked nodes in multi-select
    ''' mode give "".
    ''' </summary>
    ReadOnly Property SelectedOU() As String
        Get
            If _selected.Count = 1 Then
                Return _selected(0).ToString
            Else
                Return ""
            End If
        End Get
    End Property

    ReadOnly Property Scope() As DirectoryServices.SearchScope
        Get
            Return _scope
        End Get
    End Property

    ReadOnly Property SelectedOUs() As ArrayList
        Get
            Return _selected
        End Get
    End Property

    ''' <summary>
    ''' Multi-select is simply the tree's checkbox mode; OK reads checked nodes in this mode and the
    ''' highlighted node otherwise.
    ''' </summary>
    Property AllowMultiSelect() As Boolean
        Get
            Return TreeView1.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            TreeView1.CheckBoxes = value
        End Set
    End Property
#End Region

    Private Sub frmFromOU_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If rootDE IsNot Nothing Then
            rootDE.Dispose()
        End If
    End Sub

    Private Sub frmFromOU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rootDE = ADBinding.GetRootEntry
        populateTreeview()
    End Sub

    ''' <summary>
    ''' Clears both selection fields so a caller reading them after Cancel sees nothing selected.
    ''' </summary>
    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        _selectedOU = ""
        _selected = New ArrayList
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        ' A fresh list on each OK; in single mode with no highlighted node the dialog still closes
        ' with OK and an empty list.
        _selected = New ArrayList
        If AllowMultiSelect Then
            _selected = getSelectedNodes()
        Else
            If TreeView1.SelectedNode IsNot Nothing Then
                ' The domain-root restriction is enforced only in single-select mode.
                If Not _canSelectDomain AndAlso TreeView1.SelectedNode Is TreeView1.Nodes(0) Then
                    MessageBox.Show("Please select a container below the domain root.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                _selected.Add(hOUs.Item(TreeView1.SelectedNode).ToString)
            End If
        End If

        If optOneLevel.Checked Then
            _scope = DirectoryServices.SearchScope.OneLevel
        Else
            _scope = DirectoryServices.SearchScope.Subtree
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub populateTreeview()
        ' The root node is labelled with its distinguishedName and is added to the TreeView only
        ' after its first level of children is filled in.
        Dim rootnode As New TreeNode(rootDE.Properties("distinguishedName")(0).ToString)
        hOUs.Add(rootnode, ADBinding.LDAPRootBind)

        ' Image 2 marks a domainDNS root and 0 any other container; image 1 is shown only while a
        ' node is expanding.
        If rootDE.SchemaClassName = "domainDNS" Then
            rootnode.ImageIndex = 2
            rootnode.SelectedImageIndex = 2
        Else
            rootnode.ImageIndex = 0
            rootnode.SelectedImageIndex = 0
        End If

        addChildren(rootDE, rootnode)
        TreeView1.Nodes.Add(rootnode)
        rootnode.Expand()

    End Sub

    Private Sub addChildren(ByVal root As DirectoryServices.DirectoryEntry, ByVal node As TreeNode)
        Dim children As DirectoryServices.SearchResultCollection
        ' Matches organizational units or containers whose showInAdvancedViewOnly is not TRUE.
        Dim Searcher As DirectorySearcher = New DirectorySearcher(root, "(|(&(!showInAdvancedViewOnly=TRUE)(objectCategory=OrganizationalUnit))(&(!showInAdvancedViewOnly=TRUE)(objectCategory=container)))")
        Searcher.PropertiesToLoad.Add("name")
        ' A nonzero page size makes the searcher page through large result sets.
        Searcher.PageSize = CInt(My.Settings.DefaultPageSize)
        Searcher.SearchScope = SearchScope.OneLevel
        children = Nothing
        Try
            children = Searcher.FindAll
            For Each child As SearchResult In children
                Dim newNode As TreeNode = node.Nodes.Add(child.Properties.Item("name")(0).ToString)
                ' Under subtree scope a newly loaded child takes its parent's check state, so
                ' children loaded beneath a checked node appear checked.
                If optSubtree.Checked Then newNode.Checked = node.Checked
                newNode.ImageIndex = 0
                newNode.SelectedImageIndex = 0
                ' The dummy child gives the node an expand marker without querying the directory
                ' ahead of time.
                newNode.Nodes.Add(New TreeNode("<placeholder>"))
                hOUs.Add(newNode, child.Path)
            Next
        Catch ex As Exception
            Throw ex
        Finally
            If children IsNot Nothing Then children.Dispose()
            If Searcher IsNot Nothing Then Searcher.Dispose()
        End Try
    End Sub

    Private Sub TreeView1_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        ' Only nodes with exactly one child are examined; a node whose single child is real skips
        ' the load and just has its image reset.
        If e.Node.Nodes.Count = 1 Then
            Dim curImage As Integer = e.Node.ImageIndex
            e.Node.SelectedImageIndex = 1
            e.Node.ImageIndex = 1
            TreeView1.Refresh()
            If e.Node.Nodes(0).Text = "<placeholder>" Then
                Dim path As String = CStr(hOUs.Item(e.Node))
                ' A new entry is bound from the stored path with the binding's credentials and
                ' authentication type.
                Dim entry As DirectoryEntry = New DirectoryEntry(path, ADBinding.UserName, ADBinding.Password, ADBinding.AuthenticationType)
                Try
                    addChildren(entry, e.Node)
                Finally
                    entry.Dispose()
                    e.Node.SelectedImageIndex = curImage
                    e.Node.ImageIndex = curImage
                End Try
                ' If addChildren throws, the icon is still restored but this line is skipped, so
                ' the placeholder stays and the next expansion tries the load again.
                e.Node.Nodes(0).Remove()
            End If
            e.Node.SelectedImageIndex = curImage
            e.Node.ImageIndex = curImage
        End If
    End Sub

    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        If optSubtree.Checked And Not isDisable Then
            ' Each child's Checked change raises AfterCheck for that child, so the state spreads
            ' through every loaded descendant.
            For Each nodeTemp As TreeNode In e.Node.Nodes
                nodeTemp.Checked = e.Node.Checked
            Next
            ' Unchecking a node clears all of its ancestors; checkParents raises isDisable so
            ' those changes do not spread to siblings.
            If Not e.Node.Checked Then
                checkParents(e.Node, False)
            Else
                ' Checking the last unchecked sibling checks the parent, but only one level up;
                ' for example, the grandparent stays unchecked.
                Dim isAllchildrenChecked As Boolean = True
                Dim parentNode As TreeNode = e.Node.Parent
                If parentNode IsNot Nothing Then
                    For Each brotherTemp As TreeNode In parentNode.Nodes
                        If Not brotherTemp.Checked Then
                            isAllchildrenChecked = False
                        End If
                    Next
                    If isAllchildrenChecked Then
                        isDisable = True
                        parentNode.Checked = True
                        isDisable = False
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub checkParents(ByVal nod As TreeNode, ByVal checked As Boolean)
        Dim parentNode As TreeNode = nod.Parent
        Do Until parentNode Is Nothing
            isDisable = True
            parentNode.Checked = checked
            isDisable = False
            parentNode = parentNode.Parent
        Loop
    End Sub


    ''' <summary>
    ''' Walks the whole loaded tree depth-first and checks the children of every checked node, so a
    ''' checked node anywhere pushes its state down.
    ''' </summary>
    Private Sub CheckChildren(ByVal nod As TreeNode)
        For Each childNode As TreeNode In nod.Nodes
            If nod.Checked Then
                isDisable = True
                childNode.Checked = True
                isDisable = False
            End If
            CheckChildren(childNode)
        Next
    End Sub
    ''' <summary>
    ''' Switching to subtree scope makes existing checks cover each node's loaded descendants.
    ''' </summary>
    Private Sub optSubtree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSubtree.CheckedChanged
        If optSubtree.Checked Then
            If TreeView1.Nodes.Count > 0 Then
                CheckChildren(TreeView1.Nodes(0))
            End If
        End If
    End Sub

    Private Function getSelectedNodes() As ArrayList
        Dim arrSelected As New ArrayList
        ' When the root is checked under subtree scope, only the root path is returned, because
        ' its scope already covers everything below it.
        If TreeView1.Nodes(0).Checked Then
            arrSelected.Add(hOUs(TreeView1.Nodes(0)))
            If optSubtree.Checked Then
                Return arrSelected
            Else
                getSelectedNodes(TreeView1.Nodes(0), arrSelected)
            End If
        Else
            getSelectedNodes(TreeView1.Nodes(0), arrSelected)
        End If
        Return arrSelected
    End Function

    Private Sub getSelectedNodes(ByVal ParentNode As TreeNode, ByRef arrSelected As ArrayList)
        ' A node that was never expanded still holds only the placeholder, which has no hOUs
        ' entry, so the walk stops there.
        If ParentNode.Nodes.Count = 1 Then
            If ParentNode.Nodes(0).Text = "<placeholder>" Then
                Exit Sub
            End If
        End If

        Dim node As TreeNode
        For Each node In ParentNode.Nodes
            If node.Checked Then
                arrSelected.Add(hOUs.Item(node))
                ' A checked node is descended into only under one-level scope, so that each
                ' checked descendant is listed separately; unchecked nodes are always searched.
                If optOneLevel.Checked Then
                    getSelectedNodes(node, arrSelected)
                End If
            Else
                getSelectedNodes(node, arrSelected)
            End If
        Next
    End Sub


End Class
