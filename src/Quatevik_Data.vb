' Keeps a table in memory as one header line of column names plus a list of data lines of cells,
' addressed by column index or name and by line index. Name-based overloads resolve the name with
' getColumnIndex and pass the index to the index overloads, which check bounds and return a
' default value rather than throw. Loading from a DataGridView, CSV text or a CSV file replaces
' the whole content, and the table can be written back to a grid, to a semicolon CSV file or to an
' XML spreadsheet workbook. Column edits touch the header and every line in the same call, so each
' line stays as wide as the header. Two grid classes at the end supply a text column whose cells
' turn eight-character strings without slashes into a slash-separated form.
Option Explicit On

Imports System.IO

''' <summary>
''' classe contennante un tableau de ligne, elle même contenant un tableau de cell
''' </summary>
Public Class Quatevik_Data
    ''' <summary>
    ''' Header line: each cell holds a column name, and its cell count is the column count used for
    ''' every bounds check. The loaders replace this object rather than clear it.
    ''' </summary>
    Protected clColumn As New Quatevik_Data_Line()
    ''' <summary>
    ''' Data lines, each expected to hold one cell per header cell; every method that adds or
    ''' removes columns walks this list to keep that true.
    ''' </summary>
    Protected lst_Lines As New List(Of Quatevik_Data_Line)

    '--------------------------------------------------
    Public Function setColumnName(ByVal nIndex As Integer, ByVal sName As String) As Integer

        ' Return codes follow the class pattern: -1 for a missing name, -2 for an index outside
        ' the existing columns, otherwise the index that was changed.
        If IsNothing(sName) Then
            Return -1
        End If
        ' Only renames an existing column; an index equal to the count does not append, addColumn
        ' does that.
        If nIndex < 0 Or nIndex >= getNumberOfColumn() Then
            Return -2
        End If
        clColumn.ary_clCell.Item(nIndex).setValue(sName)

        Return nIndex

    End Function
    '--------------------------------------------------
    Public Function setCellValueString(ByVal nColumn As Integer, ByVal nLine As Integer, ByVal sValue As String) As Boolean

        ' Out-of-range column or line gives False, the same result as a failed cell setValue, so
        ' callers cannot tell the two apart.
        If nColumn < 0 Or nColumn >= getNumberOfColumn() Then
            Return False
        End If
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return False
        End If

        Return lst_Lines.Item(nLine).ary_clCell.Item(nColumn).setValue(sValue)

    End Function
    '--------------------------------------------------
    Public Function setCellValueString(ByVal sColumn As String, ByVal nLine As Integer, ByVal sValue As String) As Boolean

        ' An unknown name resolves to -1, which fails the column check above and returns False.
        Return setCellValueString(getColumnIndex(sColumn), nLine, sValue)

    End Function
    '--------------------------------------------------
    Public Function getColumnIndex(ByVal sName As String) As Integer
        ' Linear scan of the header with case-sensitive String.Equals; with duplicate names the
        ' first wins, e.g. headers "A","B","A" give 0 for "A".
        Dim nColumn As Integer = 0

        If IsNothing(sName) Then
            Return -1
        End If

        ' A table built with New(n) has all names "", so getColumnIndex("") returns 0 there.
        While nColumn < clColumn.ary_clCell.Count
            If sName.Equals(clColumn.ary_clCell.Item(nColumn).ToString()) = True Then
                Return nColumn
            End If
            nColumn += 1
        End While

        Return -1
    End Function
    '--------------------------------------------------
    Public Function getColumnsIndex(ByVal lst_sName As List(Of String)) As List(Of Integer)
        ' Result has one entry per requested name in the same order, with -1 for each name not
        ' found, so positions line up with the input list.
        Dim nIndex As Integer = 0
        Dim nNumberOfIndex As Integer = 0
        Dim lst_nIndex As New List(Of Integer)

        If IsNothing(lst_sName) Then
            Return lst_nIndex
        End If

        nNumberOfIndex = lst_sName.Count
        While nIndex < nNumberOfIndex
            lst_nIndex.Add(getColumnIndex(lst_sName.Item(nIndex)))
            nIndex += 1
        End While

        Return lst_nIndex
    End Function
    '--------------------------------------------------
    Public Function getColumnName(ByVal nIndex As Integer) As String

        ' An empty string is returned both for a bad index and for a column whose name is really
        ' "".
        If nIndex < 0 Or nIndex >= getNumberOfColumn() Then
            Return ""
        End If

        Return clColumn.ary_clCell.Item(nIndex).ToString()

    End Function
    '--------------------------------------------------
    Public Function getCellValueString(ByVal nColumn As Integer, ByVal nLine As Integer) As String

        ' Typed getters share this pattern: bad column or line yields the type's default ("", 0,
        ' False) instead of an exception.
        If nColumn < 0 Or nColumn >= getNumberOfColumn() Then
            Return ""
        End If
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return ""
        End If

        ' Reads through the line's own cell list, relying on every line holding as many cells as
        ' the header.
        Return lst_Lines.Item(nLine).ary_clCell.Item(nColumn).ToString()

    End Function
    '--------------------------------------------------
    Public Function getCellValueString(ByVal sColumn As String, ByVal nLine As Integer) As String

        ' Unknown column names flow through as -1 and so read as "".
        Return getCellValueString(getColumnIndex(sColumn), nLine)

    End Function
    '--------------------------------------------------
    Public Function getCellValueInteger(ByVal nColumn As Integer, ByVal nLine As Integer) As Integer

        ' Conversion to Integer is done by the cell's getInteger; only the range checks happen
        ' here.
        If nColumn < 0 Or nColumn >= getNumberOfColumn() Then
            Return 0
        End If
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return 0
        End If

        Return lst_Lines.Item(nLine).ary_clCell.Item(nColumn).getInteger()

    End Function
    '--------------------------------------------------
    Public Function getCellValueInteger(ByVal sColumn As String, ByVal nLine As Integer) As Integer

        Return getCellValueInteger(getColumnIndex(sColumn), nLine)

    End Function
    '--------------------------------------------------
    Public Function getCellValueLong(ByVal nColumn As Integer, ByVal nLine As Integer) As Long

        ' Same checks as the Integer getter; out-of-range reads give 0L.
        If nColumn < 0 Or nColumn >= getNumberOfColumn() Then
            Return 0
        End If
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return 0
        End If

        Return lst_Lines.Item(nLine).ary_clCell.Item(nColumn).getLong()

    End Function
    '--------------------------------------------------
    Public Function getCellValueLong(ByVal sColumn As String, ByVal nLine As Integer) As Long

        Return getCellValueLong(getColumnIndex(sColumn), nLine)

    End Function
    '--------------------------------------------------
    Public Function getCellValueDouble(ByVal nColumn As Integer, ByVal nLine As Integer) As Double

        ' Out-of-range reads give 0.0, which matches a stored zero.
        If nColumn < 0 Or nColumn >= getNumberOfColumn() Then
            Return 0
        End If
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return 0
        End If

        Return lst_Lines.Item(nLine).ary_clCell.Item(nColumn).getDouble()

    End Function
    '--------------------------------------------------
    Public Function getCellValueDouble(ByVal sColumn As String, ByVal nLine As Integer) As Double

        Return getCellValueDouble(getColumnIndex(sColumn), nLine)

    End Function
    '--------------------------------------------------
    Public Function getCellValueBoolean(ByVal nColumn As Integer, ByVal nLine As Integer) As Boolean

        ' Out-of-range reads give False, which matches a stored false value.
        If nColumn < 0 Or nColumn >= getNumberOfColumn() Then
            Return False
        End If
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return False
        End If

        Return lst_Lines.Item(nLine).ary_clCell.Item(nColumn).getBoolean()

    End Function
    '--------------------------------------------------
    Public Function getCellValueBoolean(ByVal sColumn As String, ByVal nLine As Integer) As Boolean

        Return getCellValueBoolean(getColumnIndex(sColumn), nLine)

    End Function
    '--------------------------------------------------
    Public Function getNumberOfColumn() As Integer


        ' Column count comes from the header, not from any data line.
        Return (clColumn.ary_clCell.Count())
    End Function
    '--------------------------------------------------
    Public Function getNumberOfLines() As Integer

        Return (lst_Lines.Count())
    End Function
    '--------------------------------------------------
    Public Function getColumnsValuesString(ByVal lst_nIndex As List(Of Integer)) As List(Of List(Of String))
        Dim lst_lst_sValues As New List(Of List(Of String))
        Dim nValue As Integer = 0
        Dim nNumberOfValue As Integer = 0
        Dim nLine As Integer = 0
        Dim nNumberOfLine As Integer = 0
        Dim lst_nColumnFound As List(Of Long)
        Dim i As Long = 0

        ' A Nothing request gives an empty outer list; an empty request also gives an empty outer
        ' list since no inner lists are created.
        If IsNothing(lst_nIndex) Then
            Return lst_lst_sValues
        End If

        '---on créer la liste de list
        nNumberOfValue = lst_nIndex.Count
        ' Inner lists are created up front so that positions can be filled out of order by the
        ' loop below.
        While nValue < nNumberOfValue
            lst_lst_sValues.Add(New List(Of String))
            nValue += 1
        End While

        '---on recupère la liste des index
        lst_nColumnFound = Quatevik_Tools.DontFindLst(-1, lst_nIndex)

        '---on remplie la liste et on parcourant les lignes des colonnes disponible
        nNumberOfLine = getNumberOfLines()
        nLine = 0
        ' The loop bound is the number of positions returned by DontFindLst, not the number
        ' requested.
        nNumberOfValue = lst_nColumnFound.Count
        nValue = 0

        While nLine < nNumberOfLine
            nValue = 0
            While nValue < nNumberOfValue
                i = lst_nColumnFound.Item(nValue)
                ' The position taken from lst_nColumnFound selects both the output list and
                ' the requested column index. Output lists at other positions stay empty. A
                ' requested index of -1 would read "" through getCellValueString rather than
                ' throw.
                lst_lst_sValues.Item(CInt(i)).Add(getCellValueString(lst_nIndex.Item(CInt(i)), nLine))
                nValue += 1
            End While
            nLine += 1
        End While

        Return lst_lst_sValues
    End Function
    '--------------------------------------------------
    Public Function getColumnsValuesString(ByVal lst_sName As List(Of String)) As List(Of List(Of String))
        Dim nIndex As Integer = 0
        Dim nNumberOfIndex As Integer = 0
        Dim lst_nIndex As New List(Of Integer)

        If IsNothing(lst_sName) Then
            Return New List(Of List(Of String))
        End If

        '---on récupere les index
        nIndex = 0
        ' Names are resolved exactly as getColumnsIndex does, keeping -1 for unknown names before
        ' delegating.
        nNumberOfIndex = lst_sName.Count
        While nIndex < nNumberOfIndex
            lst_nIndex.Add(getColumnIndex(lst_sName.Item(nIndex)))
            nIndex += 1
        End While

        Return getColumnsValuesString(lst_nIndex)
    End Function
    '--------------------------------------------------
    Public Function getColumnValuesString(ByVal nIndex As Integer) As List(Of String)
        Dim lst_nIndex As New List(Of Integer)

        If IsNothing(nIndex) Then
            Return New List(Of String)
        End If

        ' A one-element request yields a one-element outer list, so Item(0) below is always
        ' present.
        lst_nIndex.Add(nIndex)

        Return getColumnsValuesString(lst_nIndex).Item(0)
    End Function
    '--------------------------------------------------
    Public Function getColumnValuesString(ByVal sName As String) As List(Of String)

        ' An unknown name becomes index -1 and goes through the single-index path.
        Return getColumnValuesString(getColumnIndex(sName))
    End Function
    '--------------------------------------------------
    Public Function LoadFromDGV(ByVal cTab As DataGridView, Optional ByVal bVisibleOnly As Boolean = True) As Boolean
        Dim nNumberOfColumn As Integer
        Dim nIndexColumnVisible As Integer
        Dim nColumn As Integer
        Dim nLine As Integer

        ' Header and lines are rebuilt from scratch on each call; a Nothing grid leaves the
        ' current content untouched.
        If cTab Is Nothing Then
            Return False
        End If

        nNumberOfColumn = 0
        nColumn = 0
        nIndexColumnVisible = 0
        nLine = 0

        '--- --- création des colonnes
        If bVisibleOnly = False Then
            ' With bVisibleOnly False every grid column is copied; otherwise only visible ones,
            ' counted by DGV_NumberOfVisibleColumn.
            nNumberOfColumn = cTab.Columns.Count()
        Else
            nNumberOfColumn = Quatevik_Tools.DGV_NumberOfVisibleColumn(cTab)
        End If

        ' Replacing the header here sets the width that every new line below is created with.
        clColumn = New Quatevik_Data_Line(nNumberOfColumn)

        lst_Lines.Clear()

        '--- --- remplissage du premier tableau
        If bVisibleOnly = False Then
            While nColumn < nNumberOfColumn
                clColumn.ary_clCell.Item(nColumn).setValue(cTab.Columns.Item(nColumn).HeaderText)
                nColumn += 1
            End While
        Else
            ' Grid index and table index advance separately: grid columns 0,1,2 with column 1
            ' hidden map to table columns 0 and 1.
            While nColumn < cTab.Columns.Count()
                If cTab.Columns.Item(nColumn).Visible = True Then
                    clColumn.ary_clCell.Item(nIndexColumnVisible).setValue(cTab.Columns.Item(nColumn).HeaderText)
                    nIndexColumnVisible += 1
                End If
                nColumn += 1
            End While
        End If

        '--- --- création des lignes
        If bVisibleOnly = False Then
            ' DataGridView.Rows.Count includes the new-row placeholder when the grid shows one, so
            ' that row loads as a line of empty strings.
            While nLine < cTab.Rows.Count()

                lst_Lines.Add(New Quatevik_Data_Line(nNumberOfColumn))

                nColumn = 0
                While nColumn < nNumberOfColumn
                    ' Rows with fewer cells than nNumberOfColumn, and cells whose Value is
                    ' Nothing, both load as "".
                    If nColumn < cTab.Rows.Item(nLine).Cells.Count() AndAlso IsNothing(cTab.Rows.Item(nLine).Cells.Item(nColumn).Value) = False Then
                        lst_Lines.Item(nLine).ary_clCell.Item(nColumn).setValue(cTab.Rows.Item(nLine).Cells.Item(nColumn).Value.ToString())
                    Else
                        lst_Lines.Item(nLine).ary_clCell.Item(nColumn).setValue("")
                    End If
                    nColumn += 1
                End While
                nLine += 1
            End While
        Else
            ' Visible mode walks every grid column again for each row and only writes cells of
            ' visible columns, packing them left in the table line.
            While nLine < cTab.Rows.Count()

                lst_Lines.Add(New Quatevik_Data_Line(nNumberOfColumn))

                nColumn = 0
                nIndexColumnVisible = 0
                While nColumn < cTab.ColumnCount()
                    If cTab.Columns.Item(nColumn).Visible = True Then
                        If IsNothing(cTab.Rows.Item(nLine).Cells.Item(nColumn).Value) = False Then ' seg fault for cell value empty
                            lst_Lines.Item(nLine).ary_clCell.Item(nIndexColumnVisible).setValue(cTab.Rows.Item(nLine).Cells.Item(nColumn).Value.ToString())
                        Else
                            lst_Lines.Item(nLine).ary_clCell.Item(nIndexColumnVisible).setValue("")
                        End If
                        nIndexColumnVisible += 1
                    End If
                    nColumn += 1
                End While
                nLine += 1
            End While
        End If

        Return True
    End Function
    '--------------------------------------------------
    Public Function LoadCSVFromTxt(ByVal sTxt As String, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        Dim lst_sLine As New List(Of String)
        Dim ary_sSplit As List(Of String)
        Dim nIndex As Integer = 0

        ' Nothing or whitespace-only text returns False before any content is cleared.
        If sTxt Is Nothing Then
            Return False
        End If

        If Trim(sTxt) = "" Then
            Return False
        End If

        '--- --- initialisation
        clColumn = New Quatevik_Data_Line()
        ' Content is cleared before StrToLines runs, so a later False return still leaves an empty
        ' table.
        lst_Lines.Clear()

        '--- --- découpage du fichier texte en ligne
        lst_sLine = Quatevik_Tools.StrToLines(sTxt, True)
        If lst_sLine.Count <= 0 Then
            Return False
        End If

        '--- --- extraction des colonnes
        ary_sSplit = Quatevik_Tools.CSVSplit(lst_sLine.Item(0), ";")
        ' Columns come from the first text line split on ";" through CSVSplit, and each gets an
        ' empty default so existing lines would stay aligned.
        nIndex = 0
        While nIndex < ary_sSplit.Count()
            addColumn(ary_sSplit.Item(nIndex), "")
            nIndex += 1
        End While

        '--- --- extraction des lignes
        While lst_Lines.Count() < lst_sLine.Count() - 1

            addLine()
            ary_sSplit = Quatevik_Tools.CSVSplit(lst_sLine.Item(lst_Lines.Count), ";")
            nIndex = 0
            While nIndex < ary_sSplit.Count
                ' Fields beyond the header width make setCellValueString return False and are
                ' dropped; missing fields leave the new line's cells as Quatevik_Data_Line created
                ' them.
                setCellValueString(nIndex, lst_Lines.Count - 1, ary_sSplit.Item(nIndex))
                nIndex += 1
            End While

        End While

        Return True
    End Function

    '--------------------------------------------------
    Public Function LoadCSVFromFile(ByVal sFilename As String, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        Dim lst_sLine As New List(Of String)
        Dim ary_sSplit As List(Of String)
        Dim nIndex As Integer = 0


        ' A Nothing or blank file name returns False and leaves the current content untouched.
        If sFilename Is Nothing Then
            Return False
        End If

        If Trim(sFilename) = "" Then
            Return False
        End If

        '--- --- initialisation
        clColumn = New Quatevik_Data_Line()
        ' Content is reset before the file is opened, so a failing open leaves an empty table.
        lst_Lines.Clear()
        '--- --- lecture du fichier
        Dim file As New System.IO.StreamReader(sFilename, System.Text.Encoding.Default)

        '--- --- on ajoute les colonnes
        ary_sSplit = Quatevik_Tools.CSVSplit(file.ReadLine(), ";")
        ' The first line read is taken as the header, split on ";" like the text loader.
        nIndex = 0
        While nIndex < ary_sSplit.Count()
            addColumn(ary_sSplit.Item(nIndex), "")
            nIndex += 1
        End While

        '--- --- on charge le csv ds le DGV
        While file.EndOfStream = False
            ' Each remaining line gets a new table line; field placement and overflow follow the
            ' same rules as LoadCSVFromTxt.
            addLine()
            ary_sSplit = Quatevik_Tools.CSVSplit(file.ReadLine(), ";")
            nIndex = 0
            While nIndex < ary_sSplit.Count
                setCellValueString(nIndex, lst_Lines.Count - 1, ary_sSplit.Item(nIndex))
                nIndex += 1
            End While
        End While

        ' The reader is closed only on this normal path.
        file.Close()


        Return True
    End Function
    '--------------------------------------------------
    Public Function SaveToCSV(ByVal sFilename As String, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        Dim nIndexColumn As Integer = 0
        Dim nIndexLine As Integer = 0
        Dim nNumberOfColumn As Integer = 0
        Dim nNumberOfLines As Integer = 0
        Dim sLine As String = ""
        Dim sw As StreamWriter = Nothing

        ' Nothing, a blank name or a table with no columns returns False before the file is
        ' created.
        If IsNothing(sFilename) = True Then
            Return False
        End If
        If Trim(sFilename) = "" Then
            Return False
        End If
        nNumberOfColumn = getNumberOfColumn()
        nNumberOfLines = getNumberOfLines()
        If nNumberOfColumn <= 0 Then
            Return False
        End If


        ' Create a new file     
        sw = New StreamWriter(sFilename, False, System.Text.Encoding.Default)

        '--- --- on écrit le nom des colonnes
        sLine = Quatevik_Tools.CSVField(Quatevik_Tools.NoSpace(getColumnName(nIndexColumn)), ";")
        ' Column names go through NoSpace before CSVField, while cell values below only go through
        ' CSVField.
        nIndexColumn += 1
        While nIndexColumn < nNumberOfColumn
            sLine = sLine & ";" & Quatevik_Tools.CSVField(Quatevik_Tools.NoSpace(getColumnName(nIndexColumn)), ";")
            nIndexColumn += 1
        End While
        ' The header is written without a line break; each data row below starts with a carriage
        ' return instead, so the file has no trailing separator.
        sw.Write(sLine)


        '--- --- on écrit les lignes
        Quatevik_Tools.PGZero(PG_UI, nNumberOfLines)

        ' Every row writes all columns, so the output has one field per column even where cells
        ' are empty.
        While nIndexLine < nNumberOfLines
            nIndexColumn = 0
            sLine = Quatevik_Tools.CSVField(getCellValueString(nIndexColumn, nIndexLine), ";")

            nIndexColumn += 1
            While nIndexColumn < nNumberOfColumn
                sLine = sLine & ";" & Quatevik_Tools.CSVField(getCellValueString(nIndexColumn, nIndexLine), ";")
                nIndexColumn += 1
            End While

            ' Rows are separated by a bare vbCr, not CR LF.
            sw.Write(vbCr & sLine)

            ' Flushing each row pushes output to disk as it is produced rather than only at Close.
            sw.Flush()
            nIndexLine += 1

            ' PGZero received the line count before the loop, and PGPlus advances the bar by one
            ' per written row.
            Quatevik_Tools.PGPlus(PG_UI, 1)
        End While
        ' After the last row the bar is handed to PGZero again with 100.
        Quatevik_Tools.PGZero(PG_UI, 100)

        sw.Close()

        Return True
    End Function
    '--------------------------------------------------
    Public Function SaveToXml(ByVal sFileName As String, _
                              Optional ByVal sAuthor As String = "John Doe", _
                              Optional ByVal sLastAuthor As String = "Jane Doe", _
                              Optional ByVal sCreated As String = "", _
                              Optional ByVal sUpdated As String = "", _
                              Optional ByVal sWorkSheetName As String = "Page 0", _
                              Optional ByRef PG_Progress_Bar As ProgressBar = Nothing _
                             ) As Boolean
        ' Writes the workbook in one pass: fixed header and styles, a header row of names, one Row
        ' per line, then the closing tags.
        Dim sw As StreamWriter
        Dim sHeader As String = ""
        Dim lst_nColumnDate As New List(Of Integer)
        Dim nIndexColumn As Integer = 0
        Dim nIndexLine As Integer = 0

        '--- --- on ouvreun fichier
        sw = File.CreateText(sFileName)

        '--- --- on traite le header fixe
        sHeader = sHeader & "<?xml version=""1.0""?>" & vbCr
        sHeader = sHeader & "<?mso-application progid=""Excel.Sheet""?>" & vbCr

        sHeader = sHeader & "<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:o = ""urn:schemas-microsoft-com:office:office"" xmlns:x = ""urn:schemas-microsoft-com:office:excel"" xmlns:ss = ""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:html = ""http://www.w3.org/TR/REC-html40"" > " & vbCr
        sHeader = sHeader & vbTab & "<DocumentProperties xmlns=""urn:schemas-microsoft-com:office:office"">" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<Author>" & sAuthor & "</Author>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<LastAuthor>" & sLastAuthor & "</LastAuthor>" & vbCr
        ' A blank created or updated value is replaced by the current time in the "s" sortable
        ' format (year-month-day, a T, then hours:minutes:seconds).
        If Quatevik_Tools.NoSpace(sCreated) = "" Then
            sCreated = Date.Now.ToString("s")
        End If
        sHeader = sHeader & vbTab & vbTab & "<Created>" & sCreated & "</Created>" & vbCr
        If Quatevik_Tools.NoSpace(sUpdated) = "" Then
            sUpdated = Date.Now.ToString("s")
        End If
        sHeader = sHeader & vbTab & vbTab & "<LastSaved>" & sUpdated & "</LastSaved>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<Version>42.00</Version>" & vbCr
        sHeader = sHeader & vbTab & "</DocumentProperties>" & vbCr
        sHeader = sHeader & vbTab & "<OfficeDocumentSettings xmlns=""urn:schemas-microsoft-com:office:office"">" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<AllowPNG/>" & vbCr
        sHeader = sHeader & vbTab & "</OfficeDocumentSettings>" & vbCr
        sHeader = sHeader & vbTab & "<ExcelWorkbook xmlns=""urn:schemas-microsoft-com:office:excel"">" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<WindowHeight>7200</WindowHeight>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<WindowWidth>12800</WindowWidth>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<WindowTopX>0</WindowTopX>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "<WindowTopY>0</WindowTopY>" & vbCr
        sHeader = sHeader & vbTab & "</ExcelWorkbook>" & vbCr
        sHeader = sHeader & vbTab & "<Styles>" & vbCr

        sHeader = sHeader & vbTab & vbTab & "<Style ss:ID=""Default"" ss:Name=""Normal"">" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<Alignment ss:Vertical=""Bottom""/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<Borders/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<Font ss:FontName=""Calibri"" x:Family=""Swiss"" ss:Size=""11"" ss:Color=""#000000""/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<Interior/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<NumberFormat/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<Protection/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "</Style>" & vbCr

        '--- --- bidouille pour gerer la date avec le type datetime
        While nIndexColumn < clColumn.ary_clCell.Count
            ' Columns whose header cell reports type code 7 are remembered here so that their
            ' cells are written with style s57 and a DateTime data type.
            If clColumn.ary_clCell.Item(nIndexColumn).getMyType() = 7 Then
                lst_nColumnDate.Add(nIndexColumn)
            End If
            nIndexColumn += 1
        End While
        sHeader = sHeader & vbTab & vbTab & "<Style ss:ID=""s57"">" & vbCr
        sHeader = sHeader & vbTab & vbTab & vbTab & "<NumberFormat ss:Format=""Short Date""/>" & vbCr
        sHeader = sHeader & vbTab & vbTab & "</Style>" & vbCr

        sHeader = sHeader & vbTab & "</Styles>" & vbCr
        sHeader = sHeader & vbTab & "<Worksheet ss:Name=""" & sWorkSheetName & """>" & vbCr
        ' ExpandedRowCount is the line count plus 1 to include the header row written next.
        sHeader = sHeader & vbTab & vbTab & "<Table ss:ExpandedColumnCount=""" & clColumn.ary_clCell.Count.ToString() & """ ss:ExpandedRowCount=""" & (lst_Lines.Count + 1).ToString() & """ x:FullColumns=""1"" x:FullRows=""1"" ss:DefaultColumnWidth=""60"" ss:DefaultRowHeight=""20"">" & vbCr

        '--- --- on écrit les nom des colonnes
        sHeader = sHeader & vbTab & vbTab & vbTab & "<Row>" & vbCr
        nIndexColumn = 0
        While nIndexColumn < clColumn.ary_clCell.Count
            ' Column names are stripped by NoSpace and then escaped with SecurityElement.Escape so
            ' characters like & and < become entities.
            sHeader = sHeader & vbTab & vbTab & vbTab & vbTab & "<Cell><Data ss:Type=""String"">" & System.Security.SecurityElement.Escape(Quatevik_Tools.NoSpace(clColumn.ary_clCell.Item(nIndexColumn).getString())) & "</Data></Cell>" & vbCr
            nIndexColumn += 1
        End While
        sHeader = sHeader & vbTab & vbTab & vbTab & "</Row>" & vbCr
        sw.Write(sHeader)
        sw.Flush()
        sHeader = ""

        '--- --- on traite les lignes
        Quatevik_Tools.PGZero(PG_Progress_Bar, lst_Lines.Count)
        ' The row text is reset after each write, so only one row is held in memory at a time.
        While nIndexLine < lst_Lines.Count

            sHeader = sHeader & vbTab & vbTab & vbTab & "<Row>" & vbCr
            nIndexColumn = 0
            While nIndexColumn < clColumn.ary_clCell.Count

                ' test for type datetime
                If lst_nColumnDate.Contains(nIndexColumn) = True Then
                    ' Cells of these columns are written as their NoSpace text without escaping,
                    ' inside a DateTime element.
                    sHeader = sHeader & vbTab & vbTab & vbTab & vbTab & "<Cell ss:StyleID=""s57""><Data ss:Type=""DateTime"">" & Quatevik_Tools.NoSpace(lst_Lines.Item(nIndexLine).ary_clCell.Item(nIndexColumn).getString()) & "</Data></Cell>" & vbCr
                Else
                    ' All other cells are written as escaped strings, whatever their stored type.
                    sHeader = sHeader & vbTab & vbTab & vbTab & vbTab & "<Cell><Data ss:Type=""String"">" & System.Security.SecurityElement.Escape(Quatevik_Tools.NoSpace(lst_Lines.Item(nIndexLine).ary_clCell.Item(nIndexColumn).getString())) & "</Data></Cell>" & vbCr
                End If

                nIndexColumn += 1
            End While
            sHeader = sHeader & vbTab & vbTab & vbTab & "</Row>" & vbCr

            nIndexLine += 1
            Quatevik_Tools.PGPlus(PG_Progress_Bar, 1)

            ' Each row is written and flushed as soon as it is built, paired with one PGPlus step.
            sw.Write(sHeader)
            sw.Flush()
            sHeader = ""
        End While

        '--- --- on écrit le footer
        sHeader = sHeader & vbTab & vbTab & "</Table>" & vbCr
        sHeader = sHeader & vbTab & "</Worksheet>" & vbCr
        ' Closing tags must follow the last row so that the Table, Worksheet and Workbook elements
        ' nest correctly.
        sHeader = sHeader & "</Workbook>"

        sw.Write(sHeader)
        sw.Flush()

        '--- --- on ferme le fichier
        Quatevik_Tools.PGZero(PG_Progress_Bar, 100)
        sw.Close()

        Return True
    End Function
    '--------------------------------------------------
    Public Function exportToDGV(ByRef DGV_ As DataGridView) As Boolean
        Dim nLine As Integer = 0

        ' Existing grid rows are cleared before DGV_CreateColumns builds the columns from the
        ' header names.
        If IsNothing(DGV_) = True Then
            Return False
        End If

        '--- --- initialisation
        DGV_.Rows.Clear()

        '--- --- création des colonnes
        Quatevik_Tools.DGV_CreateColumns(DGV_, clColumn.toLstOfStr())
        While nLine < getNumberOfLines()
            ' Each line becomes one grid row from its string list, so lines appear in table order.
            DGV_.Rows.Add(lst_Lines.Item(nLine).toLstOfStr().ToArray())
            nLine += 1
        End While

        Return True
    End Function
    '--------------------------------------------------
    Public Function addColumn(ByVal sName As String, Optional ByVal sDefaultValue As String = "") As Integer
        Dim nLine As Integer = 0

        ' A Nothing name returns -1 and nothing is added; an empty name is allowed.
        If IsNothing(sName) Then
            Return -1
        End If

        ' The header cell and one cell per existing line are added together, keeping every line as
        ' wide as the header.
        clColumn.ary_clCell.Add(New Quatevik_Data_Cell(sName))

        While nLine < getNumberOfLines()
            lst_Lines.Item(nLine).ary_clCell.Add(New Quatevik_Data_Cell(sDefaultValue))
            nLine += 1
        End While

        ' Returns the new column's index, which is the last position.
        Return getNumberOfColumn() - 1
    End Function
    '--------------------------------------------------
    Public Function insertColumn(ByVal nIndex As Integer, ByVal sName As String, Optional ByVal sDefaultValue As String = "") As Integer
        Dim nLine As Integer = 0

        If IsNothing(sName) Then
            Return -1
        End If

        ' Only positions of existing columns are accepted, so this cannot append and fails with -2
        ' on a table with no columns.
        If nIndex < 0 Or nIndex >= getNumberOfColumn() Then
            Return -2
        End If

        ' Inserting at nIndex shifts that column and those after it one place right, in the header
        ' and every line alike.
        clColumn.ary_clCell.Insert(nIndex, New Quatevik_Data_Cell(sName))

        While nLine < getNumberOfLines()
            lst_Lines.Item(nLine).ary_clCell.Insert(nIndex, New Quatevik_Data_Cell(sDefaultValue))
            nLine += 1
        End While

        Return nIndex

    End Function
    '--------------------------------------------------
    Public Function deleteColumn(ByVal nIndex As Integer) As Integer
        Dim nLine As Integer = 0

        ' Removes the column from the header and then from each line at the same position; later
        ' columns shift left by one.
        If nIndex < 0 Or nIndex >= getNumberOfColumn() Then
            Return -2
        End If

        clColumn.ary_clCell.RemoveRange(nIndex, 1)

        While nLine < getNumberOfLines()
            lst_Lines.Item(nLine).ary_clCell.RemoveRange(nIndex, 1)
            nLine += 1
        End While

        Return nIndex

    End Function
    '--------------------------------------------------
    Public Function addLine() As Integer

        ' New lines take their width from the current header, so columns should exist before lines
        ' are added.
        lst_Lines.Add(New Quatevik_Data_Line(getNumberOfColumn()))

        Return getNumberOfLines() - 1

    End Function
    '--------------------------------------------------
    Public Function insertLine(ByVal nLine As Integer) As Integer

        ' Only positions of existing lines are accepted, so inserting into an empty table returns
        ' -2 and addLine must be used to append.
        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return -2
        End If

        ' The new line takes the given position and pushes the previous line there down by one.
        lst_Lines.Insert(nLine, New Quatevik_Data_Line(getNumberOfColumn()))

        Return nLine

    End Function
    '--------------------------------------------------
    Public Function deleteLine(ByVal nLine As Integer) As Integer

        If nLine < 0 Or nLine >= getNumberOfLines() Then
            Return -2
        End If

        ' Removes one line; lines after it shift up so their indices drop by one.
        lst_Lines.RemoveRange(nLine, 1)

        Return nLine

    End Function
    '--------------------------------------------------
    Public Sub New()

    End Sub
    '--------------------------------------------------
    Public Sub New(ByVal nColumns As Integer, Optional ByVal nLines As Integer = 0)
        Dim nIndex As Integer = 0

        ' With zero or negative columns the constructor returns before adding lines, so nLines is
        ' ignored and the table stays empty.
        If nColumns <= 0 Then
            Return
        End If

        ' Columns are created nameless, so every header name is "" until setColumnName is used.
        While nIndex < nColumns
            addColumn("", "")
            nIndex += 1
        End While

        nIndex = 0
        ' Lines are added after the columns so that each takes the final width.
        While nIndex < nLines

            addLine()

            nIndex += 1
        End While

    End Sub
    '--------------------------------------------------
End Class

''' <summary>
''' Grid text cell that reformats the value it receives when changeFormat is True.
''' </summary>
Public Class DataGridViewDateTxtCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' Defaults to True, so reformatting is on unless turned off.
    ''' </summary>
    Protected bChangeFormat As Boolean = True

    Public Property changeFormat As Boolean
        Get
            Return bChangeFormat
        End Get
        Set(value As Boolean)
            ' The new value is stored only when Quatevik_Tools.IsSomething accepts it; otherwise
            ' the previous setting stays.
            If Quatevik_Tools.IsSomething(value) = True Then
                bChangeFormat = value
            End If

        End Set
    End Property
    ' attributes format automaticaly :(
    Protected Overrides Function SetValue(rowIndex As Integer, ByVal value As Object) As Boolean
        ' Intercept value from grid
        Dim s As String = ""

        ' With reformatting off the value goes to the base cell unchanged.
        If bChangeFormat = False Then
            Return MyBase.SetValue(rowIndex, value)
        End If

        ' Concatenating with "" turns the incoming Object into a string, and a Nothing value
        ' becomes "".
        s = "" & value

        ' Strings shorter than 8 characters are replaced by "", so short values clear the cell.
        If s.Length >= 8 Then
            If s.Contains("/") = False Then
                ' Characters are reordered as last two, fifth and sixth, then first four:
                ' "12345678" becomes "78/56/1234". A string already containing "/" is kept as is.
                s = Right(s, 2) & "/" & Mid(s, 5, 2) & "/" & Left(s, 4)
            End If
        Else
            ' This also covers a Nothing value, which reached here as "".
            s = ""
        End If

        Return MyBase.SetValue(rowIndex, s)
    End Function
End Class

''' <summary>
''' Grid column whose cells are created from DataGridViewDateTxtCell.
''' </summary>
Public Class DataGridViewDateTextColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()


        ' Setting CellTemplate makes each new cell in this column a DataGridViewDateTxtCell, so
        ' every value set in the column goes through its SetValue.
        Me.CellTemplate = New DataGridViewDateTxtCell
    End Sub
End Class
