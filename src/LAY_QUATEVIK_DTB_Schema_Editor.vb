' Shows a schema as a tree of modules and their tables, and hosts, in a side panel, the editor
' control for whichever node is selected. plotsSchema rebuilds the tree from oSchema and stores
' each module or table object in its node's Tag. nodeManager reads that Tag back, by node level,
' to pick the editor. The public constructor passes its schema to init before wiring the tree's
' AfterSelect event.
Imports Quatevik.DTB

Partial Public Class LAY_QUATEVIK_DTB_Schema_Editor
    '   DATA
    Protected oSchema As Quatevik_DTB_Schema = Nothing
    '   PLOT
    Public Overridable Function plotsSchema() As Boolean

        Dim nNode As TreeNode = Nothing
        Dim oModule As Quatevik_DTB_Module = Nothing

        Dim tNode As TreeNode = Nothing
        Dim oTable As Quatevik_DTB_Table = Nothing

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim n As Integer = 0
        Dim t As Integer = 0

        ' Without a schema the tree and panel are left as they were, and False is returned.
        If IsNothing(oSchema) Then Return False

        ' Both are cleared first, so a replot does not append duplicate nodes or keep an editor
        ' for an object that is no longer listed.
        TREE_Module_Table.Nodes.Clear()
        PNL_Table.Controls.Clear()

        n = oSchema.getNumberOfModule()

        For i = 0 To n - 1

            oModule = oSchema.getModule(i)
            nNode = New TreeNode()

            ' For a module named M1 with author A, the node reads "M1 [Author = A]".
            nNode.Text = oModule.getName() + " [Author = " + oModule.getAuthor() + "]"
            nNode.Tag = oModule

            t = oModule.getNumberOfTables()

            For j = 0 To t - 1
                oTable = oModule.getTable(j)

                tNode = New TreeNode()
                ' For a table named T with true name t_1, the node reads "T #t_1".
                tNode.Text = oTable.getName() + " #" + oTable.getTrueName()
                tNode.Tag = oTable

                nNode.Nodes.Add(tNode)
            Next

            TREE_Module_Table.Nodes.Add(nNode)
        Next


        Return True
    End Function
    '   LOAD
    Public Overridable Function init(ByRef oSchem As Quatevik_DTB_Schema) As Boolean
        ' A Nothing schema returns False before loadSchema runs.
        If IsNothing(oSchem) Then Return False

        Return loadSchema(oSchem)
    End Function
    '   NODE MANAGER
    Public Overridable Function nodeManager() As Boolean

        Dim nNode As TreeNode = Nothing
        Dim oModule As Quatevik_DTB_Module = Nothing
        Dim oLayoutModule As LAY_QUATEVIK_DTB_Module_editor = Nothing
        Dim oTable As Quatevik_DTB_Table = Nothing
        Dim oLayoutTable As LAY_QUATEVIK_DTB_Table_editor = Nothing

        nNode = TREE_Module_Table.SelectedNode

        If IsNothing(nNode) Then Return False

        ' The open editor hands its fields to the schema before it is cleared, so Save keeps them.
        applyEditor()
        PNL_Table.Controls.Clear()

        ' Level 0 nodes carry a Quatevik_DTB_Module in Tag and level 1 nodes a Quatevik_DTB_Table, as
        ' plotsSchema builds them; any deeper node falls to Case Else.
        Select Case nNode.Level
            Case 0
                oModule = nNode.Tag
                oLayoutModule = oModule.getLayout()
                If Quatevik_Tools.IsSomething(oLayoutModule) Then
                    ' The editor takes the panel's anchor and current size, so it fills the panel
                    ' as shown now and resizes with it.
                    oLayoutModule.Anchor = PNL_Table.Anchor
                    oLayoutModule.Size = PNL_Table.Size
                    PNL_Table.Controls.Add(oLayoutModule)
                End If
            Case 1
                oTable = nNode.Tag
                oLayoutTable = oTable.getLayout()
                If Quatevik_Tools.IsSomething(oLayoutTable) Then
                    oLayoutTable.Anchor = PNL_Table.Anchor
                    oLayoutTable.Size = PNL_Table.Size
                    PNL_Table.Controls.Add(oLayoutTable)
                End If
            Case Else
                MsgBox(nNode.Level.ToString(), MsgBoxStyle.Information, "the level")
        End Select


        ' True is returned even when the selected object has no layout and the panel stays empty.
        Return True
    End Function
    '   BUTTON
    Private Sub BTN_Add_Module_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Add_Module.Click
        Quatevik_Tools.NotDevYet()

    End Sub

    Private Sub BTN_Del_Module_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Del_Module.Click
        Quatevik_Tools.NotDevYet()
    End Sub

    Private Sub BTN_Add_Table_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Add_Table.Click
        Quatevik_Tools.NotDevYet()
    End Sub

    Private Sub BTN_Del_Table_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Del_Table.Click
        Quatevik_Tools.NotDevYet()

    End Sub
    '   CONSTRUCTORS
    Private Sub New()
        InitializeComponent()
        AddHandler TREE_Module_Table.AfterSelect, AddressOf TREE_Module_Table_Selected
    End Sub

    Public Sub New(ByRef oSchem As Quatevik_DTB_Schema)
        InitializeComponent()
        ' The result of init is not checked, so construction goes ahead even when init returns
        ' False.
        init(oSchem)
        ' The handler is added after init, so no AfterSelect event raised while init runs reaches
        ' it.
        AddHandler TREE_Module_Table.AfterSelect, AddressOf TREE_Module_Table_Selected
    End Sub
End Class
