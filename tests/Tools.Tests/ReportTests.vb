Imports Quatevik.Reports

''' <summary>
''' DOCX reports from Report.saveAsDocx and the Element classes.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' DocumentXml opens the package read-only, follows its office-document relationship to the
    ''' main part and loads that part. Single throws unless there is exactly one such relationship.
    ''' The prefix "w" is then bound to WordprocessingML so the XPath checks below match.
    ''' </summary>
    Private Shared Function DocumentXml(file As String, ByRef ns As XmlNamespaceManager) As XmlDocument
        Dim x As New XmlDocument()
        Using pkg = IO.Packaging.Package.Open(file, FileMode.Open, FileAccess.Read)
            Dim main = pkg.GetRelationshipsByType(RELATIONSHIP_OFFICE_DOCUMENT).Single()
            Using st = pkg.GetPart(main.TargetUri).GetStream()
                x.Load(st)
            End Using
        End Using
        ns = New XmlNamespaceManager(x.NameTable)
        ns.AddNamespace("w", URI_WORDPROCESSINGML)
        Return x
    End Function

    <Fact>
    Sub ADocxHoldsParagraphsRichTextATableABreakAndASectionWithItsTagsReplaced()
        Dim r As New Report()
        Dim title As New Style()
        title.setBold(True) : title.setTextAlign(TXT_ALIGN_MIDDLE)
        ' The vbCr splits the paragraph text into two w:t runs, in that order.
        Dim p As New Element_Pr("Report for [client]" & vbCr & "Second line")
        p.setFont(title)
        ' A tag must be added before replaceTag will act on it; "[client]" in the text is then
        ' replaced by the given value.
        p.AddTag("client")
        ' The ampersand in the replacement must be written escaped; the XML would not load
        ' otherwise, and InnerText turns it back into "&".
        Assert.True(p.replaceTag("client", "Ann & Bob"))
        r.AddElement(p)
        Dim red As New Style()
        red.setColor(COLOR_RED)
        ' Each rich run can take its own style, so only the "red" run gets the FF0000 colour.
        Dim rich As New Element_Rich(New Style())
        rich.AddRichText("Plain, ")
        rich.AddRichText("red", red)
        r.AddElement(rich)
        Dim table As New Element_Array(2, 2)
        ' setCell takes the column first and then the row: row 0 is "Name", "City" and row 1 is
        ' "Alice", "Paris", and the w:t order below follows from that.
        table.setCell(0, 0, "Name") : table.setCell(1, 0, "City")
        table.setCell(0, 1, "Alice") : table.setCell(1, 1, "Paris")
        r.AddElement(table)
        ' The two-column section end must give w:cols num 2, and the break must give exactly one
        ' pageBreakBefore.
        r.AddElement(New Element_Section_s_end(SECTION_S_END_TYPE_COL2))
        r.AddElement(New Element_Break())
        r.AddElement(New Element_Pr("Last page"))
        Dim f = Path.GetTempFileName()
        Assert.True(r.saveAsDocx(f))

        Dim ns As XmlNamespaceManager = Nothing
        Dim x = DocumentXml(f, ns)
        Dim texts = x.SelectNodes("//w:t", ns).Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToList()
        Assert.Equal({"Report for Ann & Bob", "Second line", "Plain, ", "red", "Name", "City", "Alice", "Paris", "Last page"}, texts)
        ' TXT_ALIGN_MIDDLE is written as jc "center".
        Assert.Equal("center", x.SelectSingleNode("//w:p/w:pPr/w:jc/@w:val", ns).Value)
        Assert.Equal("FF0000", x.SelectSingleNode("//w:r[w:t='red']/w:rPr/w:color/@w:val", ns).Value)
        Assert.Equal(2, x.SelectNodes("//w:tbl/w:tr", ns).Count)
        Assert.Equal("2", x.SelectSingleNode("//w:sectPr/w:cols/@w:num", ns).Value)
        Assert.Equal(1, x.SelectNodes("//w:pageBreakBefore", ns).Count)
    End Sub

    <Fact>
    Sub ATagIsAddedOnceAndOnlyATagInTheListIsReplaced()
        Dim p As New Element_Pr("[a] and [a] and [b]")
        ' Adding "a" a second time still returns 0 and keeps one entry. A blank name returns
        ' ERROR_DEFAULT and Nothing returns ERROR_NOTHING.
        Assert.Equal(0, p.AddTag("a"))
        Assert.Equal(0, p.AddTag("a"))
        Assert.Equal(ERROR_DEFAULT, p.AddTag("  "))
        Assert.Equal(ERROR_NOTHING, p.AddTag(Nothing))
        ' "[b]" is in the text but was never added as a tag, so it is not replaced. A non-string
        ' tag is refused too.
        Assert.False(p.replaceTag("b", "2"))
        Assert.False(p.replaceTag(3, "2"))
        ' Replacing "a" changes both "[a]" occurrences, giving "1 and 1 and [b]".
        Assert.True(p.replaceTag("a", "1"))
        Assert.Equal("1 and 1 and [b]", p.getText())
    End Sub

    <Fact>
    Sub ATableRefusesCellsOutsideItAndAlternatesItsLineFonts()
        Dim pair As New Style(), impair As New Style()
        ' With 2 columns and 3 rows, setCell refuses column 2 and row 3, and getCell returns ""
        ' for row 5.
        Dim table As New Element_Array(2, 3, pair, impair)
        Assert.False(table.setCell(2, 0, "x"))
        Assert.False(table.setCell(0, 3, "x"))
        Assert.Equal("", table.getCell(0, 5))
        ' Rows take the two styles in turn: even rows (0, 2, ...) take pair and odd rows take
        ' impair, in every column.
        Assert.Same(pair, table.getCellFont(1, 0))
        Assert.Same(impair, table.getCellFont(1, 1))
        ' addLine returns the index of the new row, 3 here, and as an odd row it takes impair.
        Assert.Equal(3, table.addLine())
        Assert.Same(impair, table.getCellFont(0, 3))
        ' A table cannot be resized to zero columns.
        Assert.False(New Element_Array().Resize(0, 2))
    End Sub
    Private Class ColouredReport
        Inherits Report
        Sub New()
            ' sBKGD is set from a derived class and holds the background colour as six hex digits.
            sBKGD = "FFFF00"
        End Sub
    End Class

    <Fact>
    Sub PropertiesAndTheBackgroundComeInTheSchemaOrder()
        Dim r As New ColouredReport()
        Dim st As New Style()
        st.setBold(True) : st.setItalic(True) : st.setColor(COLOR_RED) : st.setFontSize(24) : st.setUnderLine(True)
        ' setTextAlign is called before setIndentLeft, yet the output must put ind before jc.
        st.setTextAlign(TXT_ALIGN_MIDDLE) : st.setIndentLeft(720)
        Dim p As New Element_Pr("x")
        p.setFont(st)
        r.AddElement(p)
        Dim f = Path.GetTempFileName()
        Assert.True(r.saveAsDocx(f))
        Dim ns As XmlNamespaceManager = Nothing
        Dim x = DocumentXml(f, ns)
        ' names gives the local names of the child nodes of the first node the XPath finds.
        Dim names = Function(xp As String) x.SelectSingleNode(xp, ns).ChildNodes.Cast(Of XmlNode)().Select(Function(n) n.LocalName).ToArray()
        ' background must come before body in the document element, as the WordprocessingML schema
        ' orders them.
        Assert.Equal({"background", "body"}, names("/w:document"))
        Assert.Equal({"ind", "jc"}, names("//w:p/w:pPr"))
        ' The run properties must come in schema order: bold, italic, colour, size, underline.
        Assert.Equal({"b", "i", "color", "sz", "u"}, names("//w:r/w:rPr"))
    End Sub
End Class
