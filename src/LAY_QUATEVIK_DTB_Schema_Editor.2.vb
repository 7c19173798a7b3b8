Imports Quatevik.DTB

Partial Public Class LAY_QUATEVIK_DTB_Schema_Editor
    '   LOAD
    ''' <summary>
    ''' Keeps the schema itself, not a copy, so the editors change it in place, and draws its tree.
    ''' </summary>
    Public Overridable Function loadSchema(ByRef oSchem As Quatevik_DTB_Schema) As Boolean
        If IsNothing(oSchem) Then Return False
        oSchema = oSchem
        Return plotsSchema()
    End Function
    '   TREE
    Private Sub TREE_Module_Table_Selected(sender As Object, e As TreeViewEventArgs)
        nodeManager()
    End Sub
End Class
