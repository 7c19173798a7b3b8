' Edits one column row object through a small panel of text boxes, two combo boxes and a check
' box. Construction runs init, which builds the key and value choice lists, binds them to the
' combos, stores the row and copies it into the controls with objToView. viewToObj is the reverse
' step and writes the controls back into whatever row it is given. The delete button raises
' eDelete with this control as sender, and the subscriber decides what removal means.
Imports Quatevik
Imports Quatevik.DTB

Partial Public Class LAY_QUATEVIK_DTB_Column_editor

    Event eDelete As EVENTS.events.QUATEVIK_EVENT_DELETE

    Protected oColumn As DTB.Quatevik_DTB_Row = Nothing
    Protected lst_sKeyType As List(Of String) = Nothing
    Protected lst_sValueType As List(Of String) = Nothing

    ''' <summary>
    ''' The list is built only while it is Nothing, so repeated init calls on one instance do not
    ''' add duplicate entries; False means it already existed.
    ''' </summary>
    Public Overridable Function fillKeytype() As Boolean
        If IsSomething(lst_sKeyType) Then Return False
        lst_sKeyType = New List(Of String)
        ' The empty first entry lets a column carry no key type.
        lst_sKeyType.Add("")
        lst_sKeyType.Add("primary")
        lst_sKeyType.Add("unique")
        lst_sKeyType.Add("foreign")
        lst_sKeyType.Add("other")
        Return True
    End Function
    Public Overridable Function fillValuetype() As Boolean
        If IsSomething(lst_sValueType) Then Return False
        lst_sValueType = New List(Of String)
        lst_sValueType.Add("b")
        lst_sValueType.Add("n")
        lst_sValueType.Add("x")
        lst_sValueType.Add("dt")
        lst_sValueType.Add("l")
        lst_sValueType.Add("s")
        Return True
    End Function
    ''' <summary>
    ''' A Nothing row returns False before any binding, so the parameterless constructor leaves both
    ''' combos without a data source.
    ''' </summary>
    Public Overridable Function init(ByRef oCol As Quatevik_DTB_Row) As Boolean
        If IsNothing(oCol) Then Return False
        Me.fillKeytype()
        COMBO_Key.DataSource = Me.lst_sKeyType
        Me.fillValuetype()
        COMBO_Type.DataSource = Me.lst_sValueType
        Me.setColumn(oCol)
        Me.objToView(oColumn)
        Return True
    End Function
    Public Overridable Function setColumn(ByRef oCol As Quatevik_DTB_Row) As Boolean
        If IsSomething(oCol) Then
            Me.oColumn = oCol
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True unconditionally; overriding types can supply a real check.
    ''' </summary>
    Public Overridable Function security() As Boolean
        Return True
    End Function
    Public Overridable Function getQuatevik_DTB_Column() As DTB.Quatevik_DTB_Row
        Return Me.oColumn
    End Function
    ''' <summary>
    ''' Trimmed-of-spaces text goes into the true name, name, default and foreign fields, while the
    ''' comment keeps its spacing; an empty combo selection is stored as an empty string.
    ''' </summary>
    Public Function viewToObj(ByVal oCol As Quatevik_DTB_Row) As Boolean
        If IsNothing(oCol) Then Return False

        oCol.setTrueName(Quatevik_Tools.NoSpace(SAI_sTN.Text))

        If IsSomething(COMBO_Key.SelectedItem) Then oCol.setKeyType(COMBO_Key.SelectedItem.ToString) Else oCol.setKeyType("")
        If IsSomething(COMBO_Type.SelectedItem) Then oCol.setValuetype(COMBO_Type.SelectedItem.ToString) Else oCol.setValuetype("")
        oCol.setName(Quatevik_Tools.NoSpace(SAI_Name.Text))
        oCol.setDefaultValue(Quatevik_Tools.NoSpace(SAI_Default.Text))
        oCol.setNullable(CHK_Nullable.Checked)
        oCol.setForeignDependancy(Quatevik_Tools.NoSpace(SAI_Foreign.Text))
        oCol.setComment(SAI_Comment.Text)
        Return True
    End Function
    Public Function objToView(ByVal oCol As Quatevik_DTB_Row) As Boolean
        Dim lst As List(Of String) = Nothing
        If IsNothing(oCol) Then Return False
        If IsNothing(oCol) Then Return False
        SAI_sTN.Text = oCol.getTrueName
        ' A key type missing from the choices is appended so that the following SelectedItem
        ' assignment can match it.
        If Quatevik_Tools.Find(oCol.getKeyProperty, Me.lst_sKeyType) < 0 Then Me.lst_sKeyType.Add(oCol.getKeyProperty)
        COMBO_Key.SelectedItem = oCol.getKeyProperty
        lst = oCol.getAviableType
        ' When the row supplies its own allowed types, that list replaces the default one and is
        ' rebound to the type combo.
        If IsSomething(lst) Then
            lst_sValueType = lst
            COMBO_Type.DataSource = lst_sValueType
        End If
        If Quatevik_Tools.Find(oCol.getValueType, Me.lst_sValueType) < 0 Then Me.lst_sValueType.Add(oCol.getValueType)
        COMBO_Type.SelectedItem = oCol.getValueType
        SAI_Name.Text = oCol.getName
        SAI_Default.Text = oCol.getDefaultValue
        CHK_Nullable.Checked = oCol.isNullable()
        SAI_Foreign.Text = oCol.getForeignPath
        SAI_Comment.Text = oCol.getComment
        Return True
    End Function

    ''' <summary>
    ''' Returns True whether or not any handler is attached.
    ''' </summary>
    Public Overridable Function raiseeDeleteEvent() As Boolean
        RaiseEvent eDelete(Me, New EventArgs)
        Return True
    End Function
    Private Sub BTN_Delete_Click(sender As Object, e As EventArgs) Handles BTN_Delete.Click
        Me.raiseeDeleteEvent()
    End Sub
    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.init(Nothing)
    End Sub
    Public Sub New(ByRef oCol As Quatevik_DTB_Row)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.init(oCol)
    End Sub

End Class
