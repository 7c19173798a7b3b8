Imports Quatevik.EVENTS
Imports Quatevik

Public Class WIN_QUATEVIK_DTB_Management

    Protected lst_oConnexions As List(Of DTB.Quatevik_DTB_Connexion) = Nothing
    ''' <summary>
    ''' Index of the "Databases" root node that plots adds first, so plotsDTB only works after plots
    ''' has cleared the tree and added that root.
    ''' </summary>
    Protected nCONST_DTB As Integer = 0


    ''' <summary>
    ''' Fill the treeview with options filled in the menu 
    ''' </summary>
    Public Function plots() As Boolean
        ' Emptying the node
        TREE_Databases.Nodes.Clear()

        ' Adding "Databases"
        TREE_Databases.Nodes.Add("-1", "Databases")

        ' Add DTB
        Return plotsDTB()
    End Function


    ''' <summary>
    ''' Fill the treeview with all the databases and update the list 
    ''' </summary>
    Public Function plotsDTB() As Boolean
        Dim nCount As Integer = 0
        Dim nI As Integer = 0

        'Counting the number of dtb connected
        nCount = lst_oConnexions.Count

        'Filling the tree
        While nI < nCount
            ' Database Name
            TREE_Databases.Nodes.Item(nCONST_DTB).Nodes.Add(nI.ToString(), lst_oConnexions.Item(nI).getName())

            ' increment
            nI = nI + 1
        End While

        Return False
    End Function


    ''' <summary>
    ''' Adding a new database
    ''' </summary>
    Public Function addDTB(Optional ByVal bCreation As Boolean = True) As Boolean
        Dim frm As WIN_QUATEVIK_DTB_CreateCompactDTB = Nothing
        Dim oConnexion As DTB.Quatevik_DTB_Connexion = Nothing

        ' Dialog box
        frm = New WIN_QUATEVIK_DTB_CreateCompactDTB(bCreation)
        frm.ShowDialog(Me)

        ' obtaining the new connexion
        oConnexion = frm.getConnexion
        frm.Dispose()

        ' Adding ito the list
        If IsSomething(oConnexion) Then
            lst_oConnexions.Add(oConnexion)

            ' Updating display
            plots()

            Return True
        End If

        Return False
    End Function


    ''' <summary>
    ''' Opening a query tab for the selected database
    ''' </summary>
    Public Function addQuery(Optional ByVal sFilename As String = "") As Boolean
        Dim nI As Integer = 0
        Dim tmpTab As TabPage = Nothing
        Dim tmpLayout As LAY_QUATEVIK_DTB_Query = Nothing
        Dim sName As String = ""

        If IsSomething(TREE_Databases.SelectedNode) Then
            ' Renaming the page
            If NoSpace(sFilename) <> "" Then
                sName = sFilename
            Else
                sName = QUATEVIK_Now() ' updating name
            End If

            ' obtain SELECTED NODE
            If Not Integer.TryParse(TREE_Databases.SelectedNode.Name.ToString, nI) Then
                Return False
            End If

            ' Checking if nI is pointing on a database
            If nI < 0 Then
                Return False
            End If

            ' Preparing tab
            tmpTab = New TabPage(sName)
            ' closeTab finds this page by turning the layout name "LAY_x" into "TABPG_x", so both
            ' names must keep the same suffix.
            tmpTab.Name = "TABPG_" & sName
            tmpTab.AllowDrop = True
            TBCTRL_Query.TabPages.Add(tmpTab)


            ' Preparing query layout
            tmpLayout = New LAY_QUATEVIK_DTB_Query(lst_oConnexions, lst_oConnexions.Item(nI), sFilename)
            tmpLayout.Name = "LAY_" & sName
            tmpLayout.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right

            ' Automatic resizing (for default value)
            tmpLayout.Width = tmpTab.Width
            tmpLayout.Height = tmpTab.Height

            ' Event connexion
            AddHandler tmpLayout.eList, AddressOf openListTab
            AddHandler tmpLayout.eQuit, AddressOf closeTab

            tmpTab.Controls.Add(tmpLayout)

            Return True
        End If

        Return False
    End Function
    Public Function loadQuery() As Boolean
        Dim str As String = ""

        If obtainFileName(str, "Name of the query", ".sql") Then
            ' The chosen file name becomes both the tab title and the file the layout loads.
            Return addQuery(str)
        End If
        Return False
    End Function


    Private Sub OPT_Files_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Files_Import.Click
        NotDevYet()
    End Sub


    ''' <summary>
    ''' Close the window
    ''' </summary>
    Private Sub OPT_Files_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Files_Quit.Click
        Me.Close()
    End Sub

    Private Sub OPT_Edition_Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Edition_Query.Click
        addQuery()
    End Sub
    Private Sub OPT_Load_Query_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Load_Query.Click
        loadQuery()
    End Sub

    ''' <summary>
    ''' Creation of a database
    ''' </summary>
    Private Sub OPT_Compact_CreateDTB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Compact_CreateDTB.Click
        addDTB(True)
    End Sub


    ''' <summary>
    ''' Attach a database from the files that already exists
    ''' </summary>
    Private Sub OPT_Compact_Attach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Compact_Attach.Click
        addDTB(False)
    End Sub


    ''' <summary>
    ''' Copy a database from it's Hard Drive address
    ''' </summary>
    Private Sub OPT_Compact_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Compact_Copy.Click
        NotDevYet()
    End Sub


    ''' <summary>
    ''' Detach a database
    ''' </summary>
    Private Sub OPT_Compact_detach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Compact_detach.Click
        NotDevYet()
    End Sub


    ''' <summary>
    ''' Delete a database from the connected databases
    ''' </summary>
    Private Sub OPT_Compact_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Compact_Delete.Click
        NotDevYet()
    End Sub


    ''' <summary>
    ''' Close a query
    ''' </summary>
    Private Sub closeTab(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpCtrl As Control = Nothing

        tmpCtrl = DirectCast(sender, Control)

        ' Mono's TabControl fails on removing the page that holds the focus, and shows no page after
        ' removing the selected one: the focus leaves the page and the next tab is chosen first.
        TBCTRL_Query.Focus()
        TBCTRL_Query.SelectedIndex = TBCTRL_Query.SelectedIndex + 1
        Dim sKey As String = Replace(tmpCtrl.Name, "LAY_", "TABPG_")
        Dim tmpPage As Control = TBCTRL_Query.Controls.Item(sKey)

        TBCTRL_Query.Controls.RemoveByKey(sKey)
        If IsSomething(tmpPage) Then
            tmpPage.Dispose()
        End If
    End Sub

    Private Sub openListTab(ByVal sender As Object, ByVal e As Quatevik.EVENTS.QuatevikListEventArgs)
        Dim lst As List(Of String) = Nothing
        Dim nI As Integer = 0
        Dim nMaxCount As Integer = 0

        ' Each entry is opened as a file in its own tab, against whatever node is selected in the
        ' tree.
        lst = e.getLst
        nMaxCount = lst.Count

        While nI < nMaxCount
            addQuery(lst.Item(nI))
            nI = nI + 1
        End While
    End Sub


    ''' <summary>
    ''' Click on the " New Query  " option from the tree
    ''' </summary>
    Private Sub OPT_Tree_NewQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Tree_NewQuery.Click

        addQuery()
    End Sub

    Private Sub OPT_Tree_LoadQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Tree_LoadQuery.Click
        loadQuery()
    End Sub

    ''' <summary>
    ''' Default constructor which means that it will be an empty one
    ''' </summary>
    Sub New()

        Me.InitializeComponent()

        ' Instanciation of the List 
        lst_oConnexions = New List(Of DTB.Quatevik_DTB_Connexion)

        ' Refreshing interface
        plots()

    End Sub


    ''' <summary>
    ''' Constructor for a customized Tree(a little more informations have to be filled)
    ''' </summary>
    Sub New(ByRef lst_oCo As List(Of DTB.Quatevik_DTB_Connexion))

        ' The tree must exist before plots fills it.
        Me.InitializeComponent()

        ' Instanciation of the List 
        lst_oConnexions = New List(Of DTB.Quatevik_DTB_Connexion)

        'loading connexion list
        If IsSomething(lst_oCo) Then
            ' The caller's list instance is shared, so databases added here also appear in the
            ' caller's list; without a list the empty one is kept.
            lst_oConnexions = lst_oCo
        End If

        ' Refreshing interface
        plots()

    End Sub
End Class
