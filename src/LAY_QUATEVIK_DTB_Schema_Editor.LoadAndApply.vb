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
    ''' <summary>
    ''' Hands the fields of the open module or table editor (and its column editors) to the schema.
    ''' </summary>
    Public Function applyEditor() As Boolean
        For Each oEditor As Control In PNL_Table.Controls
            If TypeOf oEditor Is LAY_QUATEVIK_DTB_Module_editor Then
                With CType(oEditor, LAY_QUATEVIK_DTB_Module_editor)
                    .viewToObj(.getQuatevik_DTB_Module())
                End With
            ElseIf TypeOf oEditor Is LAY_QUATEVIK_DTB_Table_editor Then
                With CType(oEditor, LAY_QUATEVIK_DTB_Table_editor)
                    .viewToObj(.getQuatevik_DTB_Table())
                End With
            End If
        Next
        Return True
    End Function
    '   TREE
    Private Sub TREE_Module_Table_Selected(sender As Object, e As TreeViewEventArgs)
        nodeManager()
    End Sub
End Class
