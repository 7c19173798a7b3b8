''' <summary>
''' Printing Quatevik_Div blocks through Quatevik_Document.Print, with pages drawn to images.
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' Block makes a body-class div 600 wide at x 100, so every block falls inside the 100..750
    ''' margins unless a test moves it; its id is "b" plus its top, so a top of 150 gives "b150".
    ''' </summary>
    Private Shared Function Block(top As Single, height As Single, text As String) As Quatevik_Div
        Return New Quatevik_Div With {.sId = "b" & top, .nClass = DIV_CLASS_Body, .oRect = New RectangleF(100, top, 600, height),
            .sText = text, .oFont = New Font(FontFamily.GenericSansSerif, 12), .oTextColor = Color.Black, .oBorderPen = Pens.Black}
    End Function

    ''' <summary>
    ''' Prints one page of the document onto a white image and tells whether more pages follow.
    ''' </summary>
    Private Shared Function PrintPage(doc As Quatevik_Document, page As Bitmap, Optional ByRef debug As String = "") As Boolean
        ' The page is cleared to white first, so Inked finds only what Print drew on this page.
        Using g = Graphics.FromImage(page)
            g.Clear(Color.White)
            ' The margin box runs from 100 to 750 across and from 100 to 1000 down, inside an 850
            ' by 1100 page; a block must fit in it to be drawn. Print's returned flag is asserted,
            ' and its messages come back through debug.
            Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New Printing.PageSettings())
            Assert.True(doc.Print(e, debug))
            Return e.HasMorePages
        End Using
    End Function

    ''' <summary>
    ''' Inked samples every second pixel of rows top to bottom-1 and columns 100 to 700, and counts
    ''' a pixel as ink when its red channel is below 128, so black text counts and the white
    ''' background (255) does not.
    ''' </summary>
    Private Shared Function Inked(page As Bitmap, top As Integer, bottom As Integer) As Boolean
        For y = top To bottom - 1 Step 2
            For x = 100 To 700 Step 2
                If page.GetPixel(x, y).R < 128 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Sub ABlockLongerThanAPageGoesOnToTheNextPage()
        Dim doc As New Quatevik_Document()
        doc.lst_oDivs.Add(Block(100, 40, "Header"))
        ' Eighty lines joined by vbCr cannot fit in a block that starts at 150 and would end at
        ' 1000, at the bottom margin, so part of the text has to move to a second page.
        Dim lines = Enumerable.Range(1, 80).Select(Function(i) "Line " & i)
        Dim body = Block(150, 850, String.Join(vbCr, lines))
        ' bPageNext lets the body carry its leftover text onto the next page instead of being cut.
        body.bPageNext = True
        doc.lst_oDivs.Add(body)
        doc.Zero()
        Using page1 As New Bitmap(850, 1100), page2 As New Bitmap(850, 1100)
            Assert.True(PrintPage(doc, page1))
            ' Rows 100..140 hold the header, and ink in rows 950..1000 shows the body was filled
            ' down to the bottom margin.
            Assert.True(Inked(page1, 100, 140))
            Assert.True(Inked(page1, 950, 1000))
            ' sContinu holds the text still to print. It must end with the last line, and its 10
            ' to 70 lines show the page took a real share of the 80 lines without taking all of
            ' them.
            Dim rest = body.sContinu.Split({vbCr}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal("Line 80", rest.Last())
            Assert.InRange(rest.Length, 10, 70)

            ' The second page ends the job. The header is not drawn again, and the leftover text
            ' starts at the body's own top of 150.
            Assert.False(PrintPage(doc, page2))
            Assert.False(Inked(page2, 100, 140))
            Assert.True(Inked(page2, 150, 170))
            ' After two pages the cursor stands at 2, one past both divs.
            Assert.Equal(2, doc.nCurrentDiv)
        End Using
    End Sub

    <Fact>
    Sub ABlockOutsideTheMarginsOrTooBigForThePageIsLeftOutAndReported()
        Dim doc As New Quatevik_Document()
        ' Moving x to 20 puts the block left of the 100 left margin.
        Dim left = Block(200, 40, "left")
        left.oRect.X = 20
        ' This block starts at 300 and is 900 high, so it would end at 1200, below the page, even
        ' though bAutoExtensible is set.
        Dim big = Block(300, 900, String.Join(vbCr, Enumerable.Repeat("text", 80)))
        big.bAutoExtensible = True
        Dim header = Block(100, 40, "not a body")
        ' A Header-class block in the 100..140 band must also leave no ink.
        header.nClass = DIV_CLASS_Header
        ' A single line taller than the page cannot go on to the next page either.
        Dim tall = Block(200, 700, String.Join(" ", Enumerable.Repeat("word", 3000)))
        ' Even with bPageNext set, a single line taller than the page cannot move to the next
        ' page.
        tall.bPageNext = True
        doc.lst_oDivs.AddRange({left, big, tall, header})
        Dim debug = ""
        Using page As New Bitmap(850, 1100)
            ' No block is drawn and no further page is asked for. Rows 100..290 cover the header,
            ' the left block and the top of the tall block.
            Assert.False(PrintPage(doc, page, debug))
            Assert.False(Inked(page, 100, 290))
        End Using
        ' Each left-out block leaves its reason in the debug text.
        Assert.Contains("Left Position too Left", debug)
        Assert.Contains("Text Is Too big", debug)
        ' All four divs are passed over, so the cursor ends at 4.
        Assert.Equal(4, doc.nCurrentDiv)
    End Sub
End Class
