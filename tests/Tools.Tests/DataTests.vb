''' <summary>
''' The in-memory table Quatevik_Data, the grid helpers of Quatevik_Tools and the grid editor
''' window.
''' </summary>
Public Class DataTests
    ''' <summary>
    ''' A header and three data rows, separated by ';' and joined by CR alone. The round trip below
    ''' expects this exact text back, so the saver also writes bare CRs and no final line break.
    ''' </summary>
    Const People As String = "Name;City;Age" & vbCr & "Alice;Paris;31" & vbCr & "Bob;Lyon;42" & vbCr & "Carol;Nice;27"

    Private Shared Function Grid() As DataGridView
        ' Without the new-row line, the grid's row count and indexes match the data rows one for
        ' one.
        Return New DataGridView With {.AllowUserToAddRows = False}
    End Function

    <Fact>
    Sub ACsvGoesThroughAGridBackToCsvAndToExcelXml()
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, People)
        Dim table As New Quatevik_Data()
        Assert.True(table.LoadCSVFromFile(csv))
        Dim g = Grid()
        Assert.True(table.exportToDGV(g))
        ' The CSV header becomes the grid's column headers. Rows(2).Cells(1) is the city of the
        ' third data row.
        Assert.Equal("City", g.Columns(1).HeaderText)
        Assert.Equal("Nice", g.Rows(2).Cells(1).Value)

        Dim back As New Quatevik_Data()
        Assert.True(back.LoadFromDGV(g))
        Dim saved = Path.GetTempFileName()
        Assert.True(back.SaveToCSV(saved))
        ' CSV to table, then grid, then table, then CSV must reproduce the file byte for byte.
        Assert.Equal(People, File.ReadAllText(saved))

        Dim xls = Path.GetTempFileName()
        Assert.True(back.SaveToXml(xls))
        Dim x As New System.Xml.XmlDocument()
        x.Load(xls)
        Dim rows = x.GetElementsByTagName("Row")
        ' Four Row elements: the header plus three data rows, so rows(2) is the second data row.
        ' ExpandedRowCount also counts the header.
        Assert.Equal(4, rows.Count)
        Assert.Equal("Bob", rows(2).FirstChild.InnerText)
        Assert.Equal("4", x.GetElementsByTagName("Table")(0).Attributes("ss:ExpandedRowCount").Value)

        ' A value holding the separator or a quote comes back whole, in its own column.
        Assert.True(back.setCellValueString(1, 0, "Paris; ""Rive Gauche"""))
        ' Arguments run column first, then line, so (1, 0) is the first data row's city.
        Assert.True(back.SaveToCSV(saved))
        Assert.True(table.LoadCSVFromFile(saved))
        ' After saving and reloading, the city keeps its ';' and quotes, and the age still sits in
        ' the next column, 31.
        Assert.Equal({"Paris; ""Rive Gauche""", "31"}, {table.getCellValueString(1, 0), table.getCellValueString(2, 0)})
    End Sub

    <Fact>
    Sub CsvTextTakesItsFirstLineAsTheColumnNames()
        Dim table As New Quatevik_Data()
        Assert.True(table.LoadCSVFromTxt(People))
        Assert.Equal(3, table.getNumberOfLines())
        Assert.Equal("Alice", table.getCellValueString("Name", 0))
        Assert.Equal(27, table.getCellValueInteger("Age", 2))
        ' Text of blanks only is refused.
        Assert.False(table.LoadCSVFromTxt("   "))
    End Sub

    <Fact>
    Sub ASecondLoadIntoOneTableStartsFromItsOwnHeader()
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, "Client;Ville" & vbCr & "Chloé;Smith & Sons")
        Dim table As New Quatevik_Data()
        Assert.True(table.LoadCSVFromTxt(People))
        ' Loading the two-column file replaces the three columns of the earlier load instead of
        ' merging with them.
        Assert.True(table.LoadCSVFromFile(csv))
        Assert.Equal(2, table.getNumberOfColumn())
        Assert.True(table.LoadCSVFromTxt(People))
        ' Reloading the first text brings the count back to 3, so the column count always follows
        ' the latest header.
        Assert.Equal(3, table.getNumberOfColumn())
    End Sub

    <Fact>
    Sub AccentsAndAmpersandsSurviveACsvFileAndTheExcelXml()
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, "Client;Ville" & vbCr & "Chloé;Smith & Sons")
        Dim table As New Quatevik_Data()
        ' The accented name must survive reading the file.
        Assert.True(table.LoadCSVFromFile(csv))
        Assert.Equal("Chloé", table.getCellValueString("Client", 0))
        Dim xls = Path.GetTempFileName()
        Assert.True(table.SaveToXml(xls))
        Dim x As New System.Xml.XmlDocument()
        x.Load(xls)
        ' x.Load succeeding shows the '&' was escaped in the XML; LastChild of Row(1) is the first
        ' data row's last cell.
        Assert.Equal("Smith & Sons", x.GetElementsByTagName("Row")(1).LastChild.InnerText)
    End Sub

    <Fact>
    Sub CellsOutsideTheTableAndTextThatIsNoNumberGiveTheDocumentedAnswers()
        ' Two columns and one line.
        Dim table As New Quatevik_Data(2, 1)
        Assert.Equal(1, table.setColumnName(1, "n"))
        ' A column index past the end gives -2, and a line index past the end is refused.
        Assert.Equal(-2, table.setColumnName(2, "x"))
        Assert.False(table.setCellValueString(0, 1, "x"))
        Assert.Equal("", table.getCellValueString("nope", 0))
        Assert.True(table.setCellValueString("n", 0, "abc"))
        ' Text that is no number reads as 0 for an integer and as NaN for a double.
        Assert.Equal(0, table.getCellValueInteger("n", 0))
        Assert.True(Double.IsNaN(table.getCellValueDouble("n", 0)))
        Assert.Equal(-2, table.insertColumn(2, "end"))
        ' insertColumn refuses index 2, but addColumn appends at index 2 and fills the existing
        ' line with the default "d".
        Assert.Equal(2, table.addColumn("end", "d"))
        Assert.Equal("d", table.getCellValueString(2, 0))
        Assert.Equal(0, table.deleteColumn(0))
        ' Deleting column 0 shifts column "n" down to index 0 with its value.
        Assert.Equal("abc", table.getCellValueString(0, 0))
        Dim empty As New Quatevik_Data()
        ' A table with no columns or lines cannot be saved.
        Assert.False(empty.SaveToCSV(Path.GetTempFileName()))
    End Sub

    <Fact>
    Sub TheGridHelpersImportExportAndMoveRowsEvenEmptyOnes()
        Dim g = Grid()
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, People)
        Assert.True(DGV_importCSV(g, csv))
        ' A blank path is refused for export.
        Assert.False(DGV_exportCSV(g, "  "))
        Dim xls As New TextBox With {.Text = Path.GetTempFileName()}
        ' The XLS export takes its path from the TextBox's Text, and strings are written as
        ' ss:Type="String" cells.
        Assert.True(exportXLSFromDGV(g, xls))
        Assert.Contains("<Data ss:Type=""String"">Carol</Data>", File.ReadAllText(xls.Text))

        ' An empty row is added at index 3, after the three data rows.
        g.Rows.Add()
        g.ClearSelection()
        g.Rows(3).Selected = True
        g.Rows(2).Selected = True
        ' The selected rows 2 and 3 move to the top in their grid order (third data row, then the
        ' empty row), and the selection follows them to indexes 0 and 1.
        Assert.True(DGV_TopSelectedRows(g))
        Assert.Equal({"Carol", Nothing, "Alice", "Bob"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal({0, 1}, DGV_GetSelectedIndex(g))
        ' Moving rows 0 and 1 down one place each puts the former first data row on top.
        Assert.True(DGV_DownSelectedRows(g))
        Assert.Equal({"Alice", "Carol", Nothing, "Bob"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        ' The top row cannot go up, so the row below it stays under it.
        g.ClearSelection()
        g.Rows(0).Selected = True
        g.Rows(1).Selected = True
        ' Row 0 cannot rise, and row 1 stays under it, so the order and the selection are
        ' unchanged.
        Assert.True(DGV_UpSelectedRows(g))
        Assert.Equal({"Alice", "Carol", Nothing, "Bob"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal({0, 1}, DGV_GetSelectedIndex(g))
        ' Only the value in the last row changes; the expected answer 3 is that row's index here.
        Assert.Equal(3, DGV_ChangeColumnValueAIntoB(g, 0, "Bob", "Robert"))
        Assert.Equal({"Alice", "Carol", Nothing, "Robert"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        ' A row cannot be switched with itself, nor with index 4, one past the last row.
        Assert.False(DGV_SwitchRows(g, 1, 1))
        Assert.False(DGV_SwitchRows(g, 1, 4))
    End Sub

    <Fact>
    Sub AProgressCellRefusesAStepPastItsMaximum()
        Dim g = Grid()
        g.Columns.Add(New DataGridViewProgressColumn())
        g.Rows.Add()
        Dim cell = CType(g.Rows(0).Cells(0), DataGridViewProgressCell)
        ' PGZero is given 10, and a step of 7 is accepted. A further 4 would reach 11, past that
        ' limit, so it is refused and the value stays 7.
        Assert.True(PGZero(cell, 10))
        Assert.True(PGPlus(cell, 7))
        Assert.False(PGPlus(cell, 4))
        Assert.Equal(7, CInt(cell.Value))
        cell.Minimum = 20
        ' Setting the minimum to 20 reads back as 0.
        Assert.Equal(0, cell.Minimum)
    End Sub

    <Fact>
    Sub DateAndProgressCellsWithoutAValueAreDrawnAndStoredBlank()
        Ui.Run(Sub()
                   Using f As New Form(), g As New DataGridView With {.Dock = DockStyle.Fill}
                       g.Columns.Add(New DataGridViewDateColumn())
                       g.Columns.Add(New DataGridViewProgressColumn())
                       g.Columns.Add(New DataGridViewDateTextColumn())
                       f.Controls.Add(g)
                       f.Show()
                       g.Rows.Add()
                       ' changeFormat is switched on for the date cell before the blank values are
                       ' set.
                       CType(g.Rows(0).Cells(0), DataGridViewDateCell).changeFormat = True
                       For Each value In {Nothing, DBNull.Value}
                           ' Both Nothing and DBNull, set into the date cell and the date-text
                           ' cell, read back as an empty string.
                           g.Rows(0).Cells(0).Value = value
                           g.Rows(0).Cells(2).Value = value
                           Assert.Equal({"", ""}, {g.Rows(0).Cells(0).Value, g.Rows(0).Cells(2).Value})
                       Next
                       ' The date cell reports String as its value type, and the progress cell
                       ' reports Integer.
                       Assert.Equal({GetType(String), GetType(Integer)}, {g.Rows(0).Cells(0).ValueType, g.Rows(0).Cells(1).ValueType})
                       ' The new-row line has no value in any cell.
                       Using page As New Bitmap(f.Width, f.Height)
                           ' The check is that the paint completes, with blank cells in every
                           ' column.
                           f.DrawToBitmap(page, New Rectangle(Point.Empty, page.Size))
                       End Using
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub TheGridEditorLoadsACsvAddsAndMovesRowsAndSavesIt()
        Dim csv = Path.GetTempFileName()
        File.WriteAllText(csv, People)
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DGV_Editor()
                       w.Show()
                       w.SAI_CSV_Filename.Text = csv
                       w.BTN_CSV_Load.PerformClick()
                       ' The three data rows load; the header is not a row.
                       Assert.Equal(3, w.DGV_Tableset.RowCount)
                       w.BTN_Add_Row.PerformClick()
                       w.DGV_Tableset.ClearSelection()
                       w.DGV_Tableset.Rows(3).Selected = True
                       ' The new empty row, at index 3, moves to the top and is then filled in.
                       w.BTN_Top.PerformClick()
                       w.DGV_Tableset.Rows(0).SetValues("Dave", "Metz", "55")
                       w.DGV_Tableset.ClearSelection()
                       w.DGV_Tableset.Rows(1).Selected = True
                       ' Row 1, now the first loaded data row, moves to the bottom before saving.
                       w.BTN_Bottom.PerformClick()
                       w.BTN_CSV_Save.PerformClick()
                   End Using
               End Sub)
        ' The save keeps the header and the CR-only line breaks.
        Assert.Equal("Name;City;Age" & vbCr & "Dave;Metz;55" & vbCr & "Bob;Lyon;42" & vbCr & "Carol;Nice;27" & vbCr & "Alice;Paris;31", File.ReadAllText(csv))
    End Sub
    <Fact>
    Sub ALineAddedBeforeAnyColumnTakesTheFirstColumn()
        Dim table As New Quatevik_Data()
        Assert.Equal(0, table.addLine())
        Assert.Equal(0, table.addColumn("a", "x"))
        Assert.Equal("x", table.getCellValueString(0, 0))
    End Sub
End Class
