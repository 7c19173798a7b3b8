''' <summary>
''' The XML analyzer window and the XML path helpers its tree and editors rest on.
''' </summary>
Public Class XmlAnalyzerTests
    ''' <summary>
    ''' The two books let a path pick one by index: the tree's zero-based book[0] is Les Misérables
    ''' and book[1] is Moby Dick. Only the first book has a lang attribute, which the tests edit and
    ''' probe for.
    ''' </summary>
    Const Library As String = "<library city=""Lyon""><book id=""b1"" lang=""fr""><title>Les Misérables</title></book>" &
                              "<book id=""b2""><title>Moby Dick</title></book><shelf>Fiction</shelf></library>"

    ''' <summary>
    ''' Types text into the next input box and clicks its OK button; with no text, clicks OK on the
    ''' next message box.
    ''' </summary>
    Private Shared Sub Answer(text As String)
        ' The input and message boxes are modal and block the click that opens them, so each
        ' answer is queued on a 50 ms timer before that click. The timer then finds the dialog
        ' while it is open.
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  For Each f In Application.OpenForms.OfType(Of Form)().ToList()
                                      Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                                      Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "OK")
                                      ' When text is given, the form must have a text box. When no
                                      ' text is given, it must have none. This way two queued
                                      ' answers each act on the right dialog.
                                      If ok IsNot Nothing AndAlso (box IsNot Nothing) = (text IsNot Nothing) Then
                                          ' Disposing the timer stops it, so each call answers
                                          ' exactly one dialog.
                                          tick.Dispose()
                                          If box IsNot Nothing Then box.Text = text
                                          ok.PerformClick()
                                          Return
                                      End If
                                  Next
                              End Sub
        tick.Start()
    End Sub

    ''' <summary>
    ''' Depth-first search over nodes whose Tag holds their dotted path. It returns the first match,
    ''' or Nothing when no node carries that path.
    ''' </summary>
    Private Shared Function Node(nodes As TreeNodeCollection, path As String) As TreeNode
        For Each n As TreeNode In nodes
            If CStr(n.Tag) = path Then Return n
            Dim found = Node(n.Nodes, path)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Shared Function Struct(w As WIN_QUATEVIK_XML_Analyzer) As LAY_XML_Analyzer_Struct
        ' Single throws unless exactly one analyzer layout and one structure panel exist, which
        ' keeps the tests from acting on a stray copy.
        Return w.PNL_XML_Analyser.Controls.OfType(Of LAY_XML_Analyzer)().Single().PNL_Struct.Controls.OfType(Of LAY_XML_Analyzer_Struct)().Single()
    End Function

    <Fact>
    Sub TheAnalyzerShowsAFileAndEditsItsTextAttributesAndNodes()
        ' The edits are made through the window and saved to this temporary file. After the window
        ' closes, the file is reloaded to prove they were written.
        Dim f = Path.GetTempFileName()
        File.WriteAllText(f, Library)
        Ui.Run(Sub()
                   Dim w As New WIN_QUATEVIK_XML_Analyzer(f)
                   w.Show()
                   Dim s = Struct(w)
                   Dim tree = s.TREE_XmlNodes
                   Assert.Equal("book[1]", Node(tree.Nodes, "library.book[1]").Text)
                   Assert.Contains("Moby Dick", s.RICHTXT_XMLText.Text)

                   ' Tree paths count from zero, so book[0] is the first book.
                   tree.SelectedNode = Node(tree.Nodes, "library.book[0].title[0]")
                   Assert.Equal("Les Misérables", s.SAI_Text.Text)
                   s.SAI_Text.Text = "Quatrevingt-treize"
                   s.BTN_Modify.PerformClick()

                   tree.SelectedNode = Node(tree.Nodes, "library.book[0]")
                   Dim lang = s.TLP_Attributs.Controls.OfType(Of LAY_XML_Analyzer_Attribut)().Single(Function(a) a.getsAttributName() = "lang")
                   lang.SAI_Value.Text = "fr-FR"
                   s.BTN_Modify.PerformClick()

                   tree.SelectedNode = Node(tree.Nodes, "library.book[1]")
                   Answer("year")
                   s.OPT_TreeNode_Add.PerformClick()
                   Assert.NotNull(Node(tree.Nodes, "library.book[1].year[0]"))
                   ' A name that no path can hold is refused.
                   tree.SelectedNode = Node(tree.Nodes, "library.book[1]")
                   ' This keeps the first attribute editor of book[1]. Selecting another node
                   ' later must replace the editors and dispose this one.
                   Dim oldAttribut = s.TLP_Attributs.Controls(0)
                   Answer("first edition")
                   ' The names "first edition" (with a space) and "a.b" (with a dot) cannot be
                   ' path segments, so addNode returns False and adds nothing.
                   Assert.False(s.addNode())
                   Answer("a.b")
                   Assert.False(s.addNode())
                   Assert.Null(Node(tree.Nodes, "library.book[1].a[0]"))
                   tree.SelectedNode = Node(tree.Nodes, "library.shelf[0]")
                   Assert.True(oldAttribut.IsDisposed)
                   s.OPT_TreeNode_Delete.PerformClick()
                   Assert.Null(Node(tree.Nodes, "library.shelf[0]"))

                   Dim lay = w.PNL_XML_Analyser.Controls.OfType(Of LAY_XML_Analyzer)().Single()
                   lay.BTN_Save.PerformClick()
                   lay.BTN_Quit.PerformClick()
                   Assert.True(w.IsDisposed)
               End Sub)
        ' XPath counts from one, so /library/book[1] is the node the tree called book[0], and
        ' book[2] is Moby Dick.
        Dim x As New XmlDocument()
        x.Load(f)
        Assert.Equal("Quatrevingt-treize", x.SelectSingleNode("/library/book[1]/title").InnerText)
        Assert.Equal("fr-FR", x.SelectSingleNode("/library/book[1]/@lang").Value)
        Assert.NotNull(x.SelectSingleNode("/library/book[2]/year"))
        Assert.Null(x.SelectSingleNode("/library/shelf"))
    End Sub

    <Fact>
    Sub AnAttributeIsAddedOnceAndDeletedFromItsOwnEditor()
        Dim f = Path.GetTempFileName()
        File.WriteAllText(f, Library)
        Ui.Run(Sub()
                   ' Using disposes the window here because this test never clicks Quit.
                   Using w As New WIN_QUATEVIK_XML_Analyzer(f)
                       w.Show()
                       Dim s = Struct(w)
                       s.TREE_XmlNodes.SelectedNode = Node(s.TREE_XmlNodes.Nodes, "library.book[1]")
                       Answer("isbn")
                       s.BTN_Add.PerformClick()
                       Dim names = Function() s.TLP_Attributs.Controls.OfType(Of LAY_XML_Analyzer_Attribut)().Select(Function(a) a.getsAttributName()).ToList()
                       ' A new attribute is placed after the existing ones, in insertion order.
                       Assert.Equal({"id", "isbn"}, names())
                       ' Adding isbn a second time is refused. The queued Answer(Nothing) clicks
                       ' OK on the message box that the refusal shows.
                       Answer("isbn")
                       Answer(Nothing)
                       Assert.False(s.addAttribut())
                       ' Deleting the first editor removes id and leaves only isbn.
                       s.TLP_Attributs.Controls.OfType(Of LAY_XML_Analyzer_Attribut)().First().BTN_Del.PerformClick()
                       Assert.Equal({"isbn"}, names())
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub PathsPickTheNthChildOfAName()
        Dim x As New XmlDocument()
        x.LoadXml(Library)
        ' The index picks the nth same-named child. Index 2 is out of range for two books and "x"
        ' is not a number, so both calls return the given default.
        Assert.Equal("Moby Dick", XML_Read(x, "library.book[1].title"))
        Assert.Equal("none", XML_Read(x, "library.book[2].title", "none"))
        Assert.Equal("none", XML_Read(x, "library.book[x]", "none"))
        Assert.Equal("b2", XML_Read_Attribut(x, "library.book[1]", "id"))
        Assert.Equal("-", XML_Read_Attribut(x, "library.book[1]", "lang", "-"))
        ' Writing an attribute to the missing element box fails. Writing a value instead creates
        ' box and item along the path.
        Assert.False(XML_Write_Attribut(x, "library.box", "a", "1"))
        Assert.True(XML_Write_Value(x, "library.box.item", "new"))
        Assert.Equal("new", x.SelectSingleNode("/library/box/item").InnerText)
        ' The root is listed bare, and every other element gets an index, in document order. The
        ' newly created box and item come last.
        Assert.Equal({"library", "library.book[0]", "library.book[0].title[0]", "library.book[1]", "library.book[1].title[0]",
                      "library.shelf[0]", "library.box[0]", "library.box[0].item[0]"}, XML_StructInLines(x))
    End Sub
End Class
