''' <summary>
''' Form class that drives a grid editor, with every action acting on DGV_Tableset. The CSV buttons
''' run loadCSV and saveCSV, which share the name held in SAI_CSV_Filename and ask for one through
''' obtainFileName only when that text is blank. If no name is obtained, they show an error and
''' return False before the grid is read or written. The move and add buttons hand the grid straight
''' to helper routines.
''' </summary>
Public Class WIN_QUATEVIK_DGV_Editor

    Public Function loadCSV() As Boolean

        ' Trim makes a name of only spaces count as blank, so it leads to the prompt instead of an
        ' import attempt.
        If Trim(SAI_CSV_Filename.Text) = "" Then

            If Not obtainFileName(SAI_CSV_Filename, "Choose your CSV Name File !", ".csv") Then

                MsgBox("The filename to load the CSV file is not valid !", MsgBoxStyle.Critical, "Public Class WIN_QUATEVIK_DGV_Editor : Public Function loadCSV")
                Return False

            End If

        End If
        ' The Boolean from DGV_importCSV becomes loadCSV's result, and the Load button handler
        ' ignores it.
        Return DGV_importCSV(DGV_Tableset, SAI_CSV_Filename, Nothing)

    End Function

    Public Function saveCSV() As Boolean

        If Trim(SAI_CSV_Filename.Text) = "" Then

            If Not obtainFileName(SAI_CSV_Filename, "Choose your CSV Name File !", ".csv") Then

                MsgBox("The filename to load the CSV file is not valid !", MsgBoxStyle.Critical, "Public Class WIN_QUATEVIK_DGV_Editor : Public Function loadCSV")
                Return False

            End If

        End If
        ' The False flag and Nothing go to DGV_exportCSV as they are, and its result is returned
        ' unchanged.
        Return DGV_exportCSV(DGV_Tableset, SAI_CSV_Filename, False, Nothing)

    End Function

    Public Function addRow() As Boolean

        ' Rows.Add with no arguments appends one empty row, so addRow always reports True.
        DGV_Tableset.Rows.Add()
        Return True

    End Function

    Private Sub BTN_XLS_Load_Click(sender As Object, e As EventArgs) Handles BTN_XLS_Load.Click
        NotDevYet()

    End Sub
    Private Sub BTN_XLS_File_Click(sender As Object, e As EventArgs) Handles BTN_XLS_File.Click
        NotDevYet()

    End Sub
    Private Sub SAI_XLS_Filename_Enter(sender As Object, e As KeyEventArgs) Handles SAI_XLS_Filename.KeyUp
        If e.KeyCode = Keys.Return Then NotDevYet()


    End Sub
    Private Sub BTN_XLS_Save_Click(sender As Object, e As EventArgs) Handles BTN_XLS_Save.Click
        NotDevYet()


    End Sub
    Private Sub BTN_CSV_Load_Click(sender As Object, e As EventArgs) Handles BTN_CSV_Load.Click
        loadCSV()

    End Sub
    Private Sub BTN_CSV_File_Click(sender As Object, e As EventArgs) Handles BTN_CSV_File.Click
        ' This only picks a name, so loading or saving still needs the matching button.
        obtainFileName(SAI_CSV_Filename, "Choose your CSV Name File !", ".csv")

    End Sub
    Private Sub SAI_CSV_Filename_Enter(sender As Object, e As KeyEventArgs) Handles SAI_CSV_Filename.KeyUp
        If e.KeyCode = Keys.Return Then NotDevYet()

    End Sub
    Private Sub BTN_CSV_Save_Click(sender As Object, e As EventArgs) Handles BTN_CSV_Save.Click
        saveCSV()

    End Sub


    Private Sub BTN_Top_Click(sender As Object, e As EventArgs) Handles BTN_Top.Click
        ' Each move button passes only DGV_Tableset, so which rows move is decided inside the
        ' helper.
        DGV_TopSelectedRows(DGV_Tableset)
    End Sub

    Private Sub BTN_Up_Click(sender As Object, e As EventArgs) Handles BTN_Up.Click

        If DGV_UpSelectedRows(DGV_Tableset) Then

        End If
    End Sub

    Private Sub BTN_Down_Click(sender As Object, e As EventArgs) Handles BTN_Down.Click
        DGV_DownSelectedRows(DGV_Tableset)
    End Sub

    Private Sub BTN_Bottom_Click(sender As Object, e As EventArgs) Handles BTN_Bottom.Click
        DGV_BottomSelectedRows(DGV_Tableset)
    End Sub

    Private Sub BTN_Add_Row_Click(sender As Object, e As EventArgs) Handles BTN_Add_Row.Click
        addRow()

    End Sub
End Class
