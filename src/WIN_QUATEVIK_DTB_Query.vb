''' <summary>
''' Runs the query typed in the window against a database connection, shows the result in a grid and
''' exports that grid to an .xls file. The connection is either passed in by the caller or built by
''' the parameterless constructor, and both constructors set a default file name. Running a query
''' first builds the grid's columns from the query text and then fills the rows, showing progress on
''' the progress bar. The export button, the menu option and the Enter key in the file-name box all
''' go through exportXLS.
''' </summary>
Public Class WIN_QUATEVIK_DTB_Query
    Protected oQueryConnection As Quatevik.DTB.Quatevik_DTB_Connexion

#Region " Sub "

    Private Function NewName() As String
        ' Default name comes from NewUniqueSecondName with the "Query" prefix, then ".xls" is
        ' appended.
        NewName = Quatevik_Tools.NewUniqueSecondName("Query") & ".xls"
    End Function

    Protected Function exportXLS() As Boolean
        ' Export needs at least one row and one column; otherwise it shows a message and returns
        ' False.
        If 0 < DGV_Resultat.Rows.Count And 0 < DGV_Resultat.ColumnCount Then

            If Quatevik_Tools.exportXLSFromDGV(DGV_Resultat, SAI_FileName, True, PG_Query_Advancement) Then
                Return (True)
            ElseIf Quatevik_Tools.obtainFileName(SAI_FileName, "Choose the name for the result of the query", ".xls") Then
                If Quatevik_Tools.exportXLSFromDGV(DGV_Resultat, SAI_FileName, True, PG_Query_Advancement) Then Return (True)
            End If
        Else
            MsgBox("You need to have row to export !", MsgBoxStyle.Critical, "Export XLS")
        End If

        Return (False)
    End Function

#End Region

#Region " Fonctions évènementielles "

    Private Sub BTN_Executer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Executer.Click
        ' A query that NoSpace reduces to nothing is ignored.
        If Quatevik_Tools.NoSpace(SAI_Query.Text) = "" Then
        Else
            ' Columns are created from the query text before execution so the grid has columns
            ' ready to receive the rows.
            Quatevik.DTB.Functions.CreateColumns(Quatevik.DTB.Functions.ExtractColumns(SAI_Query.Text), DGV_Resultat)
            oQueryConnection.ExecuteToDataGrid(SAI_Query.Text, DGV_Resultat, PG_Query_Advancement)
        End If
    End Sub

    Private Sub BTN_XLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_XLS.Click
        exportXLS()
    End Sub

    Private Sub BTN_FIle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_FIle.Click
        ' Only sets the target file name; the export happens separately.
        Quatevik_Tools.obtainFileName(SAI_FileName, "Choose the name for the result of the query", ".xls")
    End Sub

    Private Sub OPT_ExportToXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ExportToXLS.Click
        exportXLS()
    End Sub

    ''' <summary>
    ''' Bound to KeyUp, so pressing Enter in the file-name box starts the export.
    ''' </summary>
    Private Sub SAI_FileName_Enter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SAI_FileName.KeyUp
        If e.KeyCode = Keys.Enter Then exportXLS()
    End Sub

#End Region

#Region " Constructeur "

    Public Sub New()
        InitializeComponent()
        oQueryConnection = New Quatevik.DTB.Quatevik_DTB_Connexion("127.0.0.1", "NopeTown", "You Fool Baka", "Mouhahahah", "")
        SAI_FileName.Text = NewName()

    End Sub

    Public Sub New(ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion)
        InitializeComponent()
        oQueryConnection = oConnection
        SAI_FileName.Text = NewName()
    End Sub

#End Region

End Class
