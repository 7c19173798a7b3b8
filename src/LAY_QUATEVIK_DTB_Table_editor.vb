Imports Quatevik
Imports Quatevik.DTB

''' <summary>
''' Edits a table's own fields and shows one column editor per row. A column editor's Delete takes
''' its row out of the table at once; the other edits reach the table and its rows with viewToObj.
''' </summary>
Partial Public Class LAY_QUATEVIK_DTB_Table_editor

    ''' <summary>
    ''' The table this editor writes to. Column_Delete changes its rows straight away, without
    ''' waiting for viewToObj.
    ''' </summary>
    Protected oTable As Quatevik_DTB_Table = Nothing

    Public Overridable Function init(ByRef oTab As Quatevik_DTB_Table) As Boolean
        If IsNothing(oTab) Then Return False
        Me.oTable = oTab
        Return Me.objToView(oTable)
    End Function
    Public Overridable Function getQuatevik_DTB_Table() As Quatevik_DTB_Table
        Return Me.oTable
    End Function
    ''' <summary>
    ''' Rebuilds the column panel from the table's rows. Each row supplies its own column editor
    ''' through getLayout, and this editor listens to that editor's eDelete, so a Delete acts on the
    ''' table at once.
    ''' </summary>
    Public Function objToView(ByVal oTab As Quatevik_DTB_Table) As Boolean
        Dim oColumnEditor As LAY_QUATEVIK_DTB_Column_editor = Nothing
        If IsNothing(oTab) Then Return False
        SAI_sTN.Text = oTab.getTrueName()
        SAI_Name.Text = oTab.getName()
        SAI_Foreign.Text = oTab.getForeignPath()
        CHK_View.Checked = oTab.isView()
        SAI_Comment.Text = oTab.getComment()
        ' Clearing first stops editors left from an earlier call from staying in the panel.
        PNL_Columns.Controls.Clear()
        For Each oRow As Quatevik_DTB_Row In oTab.getRows()
            oColumnEditor = oRow.getLayout()
            AddHandler oColumnEditor.eDelete, AddressOf Column_Delete
            PNL_Columns.Controls.Add(oColumnEditor)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Writes the table's own fields, then asks each column editor still in the panel to write its
    ''' column. Editors already deleted are no longer in the panel, so they write nothing.
    ''' </summary>
    Public Function viewToObj(ByVal oTab As Quatevik_DTB_Table) As Boolean
        If IsNothing(oTab) Then Return False
        oTab.setTrueName(Quatevik_Tools.NoSpace(SAI_sTN.Text))
        oTab.setName(Quatevik_Tools.NoSpace(SAI_Name.Text))
        oTab.setForeignDependancy(Quatevik_Tools.NoSpace(SAI_Foreign.Text))
        oTab.setView(CHK_View.Checked)
        oTab.setComment(SAI_Comment.Text)
        For Each oColumnEditor As LAY_QUATEVIK_DTB_Column_editor In PNL_Columns.Controls
            oColumnEditor.viewToObj(oColumnEditor.getQuatevik_DTB_Column())
        Next
        Return True
    End Function

    ''' <summary>
    ''' sender is the column editor that raised eDelete. Its entry is found by IndexOf in the
    ''' table's row list and removed from the table, then the editor is taken off the panel, so the
    ''' table and the panel keep the same columns.
    ''' </summary>
    Private Sub Column_Delete(sender As Object, e As EventArgs)
        Dim oColumnEditor As LAY_QUATEVIK_DTB_Column_editor = CType(sender, LAY_QUATEVIK_DTB_Column_editor)
        oTable.del(oTable.getRows().IndexOf(oColumnEditor.getQuatevik_DTB_Column()))
        PNL_Columns.Controls.Remove(oColumnEditor)
    End Sub

    Public Sub New(ByRef oTab As Quatevik_DTB_Table)
        InitializeComponent()
        Me.init(oTab)
    End Sub

End Class
