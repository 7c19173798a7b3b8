' Lets the user pick a code generator from a list, see its description, and run it against a
' schema file to write output into a folder. The constructor stores the generator list and binds
' it to the list box through init. Changing the selection refreshes the description through
' getDesc. The Execute button, or Enter in either text box, calls generate, which checks the
' inputs, builds the schema, passes it and the prefix to the selected generator, and then runs
' that generator.
Imports Quatevik
Partial Public Class WIN_QUATEVIK_DTB_Code_Maker
    ''' <summary>
    ''' This list is the list box's data source, so a list box index is used directly as an index
    ''' into it.
    ''' </summary>
    Protected lst_oCodeMaker As List(Of Quatevik.DTB.Quatevik_DTB_CODE_MAKER)
    Public Function getDesc() As Boolean
        Dim oCodeMaker As Quatevik.DTB.Quatevik_DTB_CODE_MAKER

        ' With nothing selected, the description is cleared and False is returned.
        If LIST_Generators.SelectedItems.Count = 0 Then
            TXT_Description.Text = ""
            Return False
        End If
        ' SelectedIndex matches the list position because init binds this same list to the list
        ' box.
        oCodeMaker = lst_oCodeMaker(LIST_Generators.SelectedIndex)
        TXT_Description.Text = oCodeMaker.getDescription()
        Return True
    End Function
    Public Function init() As Boolean
        LIST_Generators.DataSource = lst_oCodeMaker
        Return True
    End Function
    Public Function generate() As Boolean
        Dim schema As Quatevik.DTB.Quatevik_DTB_Schema

        ' The checks run in order: file name text, path text, file existence, folder existence,
        ' then a selected generator. The first failure shows a message, focuses the field where
        ' there is one, and returns False.
        If NoSpace(SAI_FileName.Text) = "" Then
            MsgBox("The filename is empty", MsgBoxStyle.Exclamation, "Public Class WIN_QUATEVIK_DTB_Code_Maker, Public Function generate")
            SAI_FileName.Focus()
            Return False
        End If
        If NoSpace(SAI_Path.Text) = "" Then
            MsgBox("The path is empty", MsgBoxStyle.Exclamation, "Public Class WIN_QUATEVIK_DTB_Code_Maker, Public Function generate")
            SAI_Path.Focus()
            Return False
        End If
        If System.IO.File.Exists(NoSpace(SAI_FileName.Text)) = False Then
            MsgBox("The filename is does not exist", MsgBoxStyle.Exclamation, "Public Class WIN_QUATEVIK_DTB_Code_Maker, Public Function generate")
            SAI_FileName.Focus()
            Return False
        End If
        If System.IO.Directory.Exists(NoSpace(SAI_Path.Text)) = False Then
            MsgBox("The path is does not exist", MsgBoxStyle.Exclamation, "Public Class WIN_QUATEVIK_DTB_Code_Maker, Public Function generate")
            SAI_Path.Focus()
            Return False
        End If
        If LIST_Generators.SelectedIndices.Count <= 0 Then
            MsgBox("No code generator, operation aborted", MsgBoxStyle.Exclamation, "Public Class WIN_QUATEVIK_DTB_Code_Maker, Public Function generate")
            Return False
        End If

        ' If the generator rejects the schema by returning False from setSchema, generation stops.
        schema = New Quatevik.DTB.Quatevik_DTB_Schema(NoSpace(SAI_FileName.Text))
        If lst_oCodeMaker(LIST_Generators.SelectedIndex).setSchema(schema) = False Then
            Return False
        End If

        lst_oCodeMaker(LIST_Generators.SelectedIndex).setPrefixe(NoSpace(SAI_Prefix.Text))
        ' The progress bars and label are passed so the generator can report progress, and its
        ' result is returned as-is.
        Return lst_oCodeMaker(LIST_Generators.SelectedIndex).generate(NoSpace(SAI_Path.Text), Me.PG_Task, Me.LAB_Progression, Me.PG_Total)
    End Function
    Private Sub BTN_File_Click(sender As Object, e As EventArgs) Handles BTN_File.Click
        obtainFileName(SAI_FileName, "Choose your schema", ".xml")
    End Sub

    ''' <summary>
    ''' Pressing Enter starts generation, the same as the Execute button.
    ''' </summary>
    Private Sub SAI_FileName_Enter(sender As Object, e As KeyEventArgs) Handles SAI_FileName.KeyUp
        If e.KeyCode = Keys.Enter Then
            generate()
        End If
    End Sub
    Private Sub SAI_FileName_Drag(sender As Object, e As DragEventArgs) Handles SAI_FileName.DragEnter
        DragDropEventFirstFileToString(e, SAI_FileName.Text)
    End Sub

    Private Sub BTN_Execute_Click(sender As Object, e As EventArgs) Handles BTN_Execute.Click
        generate()
    End Sub

    Private Sub BTN_Folder_Click(sender As Object, e As EventArgs) Handles BTN_Folder.Click
        obtainFolderPath(SAI_Path, "Choose your generation path")
    End Sub

    Private Sub SAI_Path_Enter(sender As Object, e As KeyEventArgs) Handles SAI_Path.KeyUp
        If e.KeyCode = Keys.Enter Then
            generate()
        End If
    End Sub
    Private Sub SAI_Path_Drag(sender As Object, e As DragEventArgs) Handles SAI_Path.DragEnter
        DragDropEventFirstFileToString(e, SAI_Path.Text)
    End Sub

    Private Sub LIST_Generators_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LIST_Generators.SelectedIndexChanged
        getDesc()
    End Sub

    ''' <summary>
    ''' This constructor starts with an empty list and does not call init.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
        lst_oCodeMaker = New List(Of Quatevik.DTB.Quatevik_DTB_CODE_MAKER)
    End Sub

    ''' <summary>
    ''' CONSTRUCTOR: WIN_QUATEVIK_DTB_Code_Maker
    ''' </summary>
    Public Sub New(ByRef lst_o As List(Of Quatevik.DTB.Quatevik_DTB_CODE_MAKER))
        InitializeComponent()
        ' A Nothing argument is replaced by an empty list. Otherwise the caller's list object
        ' itself is kept, so changes the caller makes to it are shared.
        If IsNothing(lst_o) Then
            lst_oCodeMaker = New List(Of Quatevik.DTB.Quatevik_DTB_CODE_MAKER)
        Else
            lst_oCodeMaker = lst_o
        End If

        ' init must run after lst_oCodeMaker is assigned so that the list box binds to the final
        ' list.
        init()
    End Sub
End Class
