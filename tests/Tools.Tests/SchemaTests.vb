Imports Quatevik.DTB

''' <summary>
''' The schema model (modules, tables, rows, their paths and inheritance, XML load, save and
''' import) and the schema designer window.
''' </summary>
Public Class SchemaTests

    <Fact>
    Sub ASchemaLoadsSavesImportsAndItsSavedFileLoadsBackTheSame()
        Dim dir = NewDir()
        Dim oSch As New Quatevik_DTB_Schema()
        Assert.True(oSch.load(Dtb.SchemaFile))
        ' Modules come back in file order, and getDT gives the module's date as text.
        Assert.Equal({"Shop", "Sales"}, oSch.getModulesName())
        Assert.Equal("2024-01-15", oSch.getModule("Shop").getDT())
        Assert.True(oSch.save(Path.Combine(dir, "a.xml")))

        Dim back As New Quatevik_DTB_Schema(Path.Combine(dir, "a.xml"))
        back.save(Path.Combine(dir, "b.xml"))
        ' Loading a.xml and saving it again must give the same text, so a load and save round trip
        ' loses and reorders nothing.
        Assert.Equal(File.ReadAllText(Path.Combine(dir, "a.xml")), File.ReadAllText(Path.Combine(dir, "b.xml")))
        Assert.Equal(oSch.getAllPossiblePaths(), back.getAllPossiblePaths())
        Assert.Equal("2024-01-15", back.getModule("Shop").getDT())
        ' Customer depends on Person, and Customer.Id's original row is the very object found at
        ' Shop.Person.Id, not a copy.
        Assert.Equal("Shop.Person", back.getTable("Shop.Customer").getForeignPath())
        Assert.Same(back.getColumnsFromPath("Shop.Person.Id"), back.getColumnsFromPath("Shop.Customer.Id").getOriginalRow())
        Assert.Equal({"System"}, back.getModule("Shop").getImportList())

        ' Import adds the modules of another file and skips the names already there.
        back.getModule("Sales").setName("Billing")
        ' After the rename, b.xml holds Shop and Billing. Import then skips Shop, which is already
        ' present, and adds Billing after Sales.
        back.save(Path.Combine(dir, "b.xml"))
        Assert.True(oSch.import(Path.Combine(dir, "b.xml")))
        Assert.Equal({"Shop", "Sales", "Billing"}, oSch.getModulesName())
        ' The table keeps its stored name "sales_invoice" after its module is renamed; its path
        ' uses the true name "Invoice".
        Assert.Equal("sales_invoice", oSch.getTable("Billing.Invoice").getName())
    End Sub

    <Fact>
    Sub LoadRejectsOtherFilesAndLeavesTheSchemaEmpty()
        Dim dir = NewDir()
        Dim oSch As New Quatevik_DTB_Schema(Dtb.SchemaFile)
        File.WriteAllText(Path.Combine(dir, "other.xml"), "<?xml version=""1.0""?><Other><Modules/></Other>")
        File.WriteAllText(Path.Combine(dir, "bare.xml"), "<?xml version=""1.0""?><Quatevik_DTB/>")
        ' A missing file returns False and leaves the two loaded modules in place, while a file
        ' with another root returns False and empties the schema.
        Assert.False(oSch.load(Path.Combine(dir, "missing.xml")))
        Assert.Equal(2, oSch.getNumberOfModule())
        Assert.False(oSch.load(Path.Combine(dir, "other.xml")))
        Assert.Equal(0, oSch.getNumberOfModule())
        ' A file whose root has no modules cannot be imported.
        Assert.False(oSch.import(Path.Combine(dir, "bare.xml")))
    End Sub

    <Fact>
    Sub PathsRunFromModuleToTableToColumnAndLookupsGiveNothingForUnknownOnes()
        Dim oSch As New Quatevik_DTB_Schema(Dtb.SchemaFile)
        ' Paths run depth first: each module, then each of its tables followed by that table's
        ' columns, all in file order.
        Assert.Equal({"Shop", "Shop.Person", "Shop.Person.Id", "Shop.Person.sName", "Shop.Person.bActive", "Shop.Person.dtBirth",
                      "Shop.Customer", "Shop.Customer.Id", "Shop.Customer.xCredit", "Sales", "Sales.Invoice", "Sales.Invoice.Id",
                      "Sales.Invoice.nCustomer", "Sales.Invoice.sNote"}, oSch.getAllPossiblePaths())
        Assert.Null(oSch.getTable("Shop.Nope"))
        ' getTable wants exactly module.table, so a bare module path gives Nothing; likewise
        ' getColumnsFromPath gives Nothing for a table path.
        Assert.Null(oSch.getTable("Shop"))
        Assert.Null(oSch.getColumnsFromPath("Shop.Person"))
        Assert.Null(oSch.getColumnsFromPath("Shop.Person.Nope"))
        ' A table hands other tables' paths to its module, and a module other modules' paths to the schema.
        Assert.Same(oSch.getColumnsFromPath("Sales.Invoice.Id"), oSch.getModule("Shop").getColumnsFromPath("Sales.Invoice.Id"))
        ' A table that is unknown in the module's own module gives Nothing rather than being
        ' passed up.
        Assert.Null(oSch.getModule("Shop").getColumnsFromPath("Shop.Nope.Id"))
        Assert.Same(oSch.getColumnsFromPath("Shop.Person.Id"), oSch.getTable("Shop.Customer").getColumnsFromPath("Shop.Person.Id"))
        Dim orders As New Quatevik_DTB_Table()
        orders.setTrueName("Orders")
        ' A table with no module gets an empty module part, hence the leading dot.
        Assert.Equal(".Orders", orders.getPath())

        ' getIndexFromLST returns -1 for a Nothing list, -2 for a Nothing name and -3 for a name
        ' not found. Otherwise it returns the index, and " sName " is trimmed before matching,
        ' giving index 1.
        Assert.Equal(-1, getIndexFromLST(CType(Nothing, List(Of Quatevik_DTB_Row)), "Id"))
        Assert.Equal(-2, getIndexFromLST(oSch.getTable("Shop.Person").getRows(), Nothing))
        Assert.Equal(-3, getIndexFromLST(oSch.getTable("Shop.Person").getRows(), "Nope"))
        Assert.Equal(1, getIndexFromLST(oSch.getTable("Shop.Person").getRows(), " sName "))
    End Sub

    <Fact>
    Sub AForeignPathMustBeWellFormedExistAndNotBeTheOwnOne()
        Dim oSch As New Quatevik_DTB_Schema(Dtb.SchemaFile)
        Dim credit = oSch.getColumnsFromPath("Shop.Customer.xCredit")
        ' A column's foreign path must have dots, must name an existing column and must not be the
        ' column's own path.
        Assert.False(credit.setForeignDependancy("ShopPersonId"))
        Assert.False(credit.setForeignDependancy("Shop.Person.Nope"))
        Assert.False(credit.setForeignDependancy("Shop.Customer.xCredit"))
        Assert.True(credit.setForeignDependancy("Sales.Invoice.Id"))
        Assert.Equal("Sales.Invoice.Id", credit.getForeignPath())
        ' Once set, the original row resolves to the foreign column, while a column with no
        ' dependency gives Nothing.
        Assert.Same(oSch.getColumnsFromPath("Sales.Invoice.Id"), credit.getOriginalRow())
        Assert.Null(oSch.getColumnsFromPath("Shop.Person.Id").getOriginalRow())

        Dim invoice = oSch.getTable("Sales.Invoice")
        ' A table cannot depend on itself but may depend on another table.
        Assert.False(invoice.setForeignDependancy("Sales.Invoice"))
        Assert.True(invoice.setForeignDependancy("Shop.Customer"))
        ' The format check passes a blank string but refuses Nothing, and GetDependancyParts
        ' splits on the dots.
        Assert.True(IsWellFormedDependancy(" "))
        Assert.False(IsWellFormedDependancy(Nothing))
        Assert.Equal({"m", "t", "c"}, GetDependancyParts("m.t.c"))
    End Sub

    <Fact>
    Sub NamesAreUniqueAndKeysAndTypesTakeOnlyTheirCodes()
        Dim oSch As New Quatevik_DTB_Schema(Dtb.SchemaFile)
        Dim shop = oSch.getModule("Shop")
        Dim dup As New Quatevik_DTB_Module()
        dup.setName("Shop")
        ' Names must be unique at each level: a module name in the schema, a table true name in
        ' its module and a row true name in its table.
        Assert.False(oSch.addModule(dup))
        Dim person As New Quatevik_DTB_Table()
        person.setTrueName("Person")
        Assert.False(shop.addTable(person))
        Dim row As New Quatevik_DTB_Row()
        row.setTrueName("Id")
        Assert.False(shop.getTable("Person").add(row))

        ' Only known codes are taken. "Primary" and "N" are refused, yet "n" is a type the
        ' designer shows, so the type check tells upper and lower case apart.
        Assert.False(row.setKeyType("Primary"))
        Assert.True(row.setKeyType("foreign"))
        Assert.Equal("foreign", row.getKeyProperty())
        Assert.False(row.setValuetype("N"))
        Assert.True(row.setValuetype("s12"))
        Assert.Equal("s12", row.getValueType())
        ' A blank true name is refused and the old name is kept.
        Assert.False(row.setTrueName(" "))
        Assert.Equal("Id", row.getTrueName())
    End Sub

    <Fact>
    Sub TheDesignerShowsTheSelectedTablesColumnsAndSavesAnEdit()
        Dim file = Path.Combine(NewDir(), "schema.xml")
        ' The tests work on a copy, so the designer's Save cannot change the shared schema file.
        System.IO.File.Copy(Dtb.SchemaFile, file)
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Conception(New Quatevik_DTB_Schema(file), file)
                       w.Show()
                       Dim tree = Find(Of TreeView)(w, "TREE_Module_Table")
                       ' Each module node shows its name and its author.
                       Assert.Equal({"Shop [Author = Alex]", "Sales [Author = Alex]"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                       tree.SelectedNode = tree.Nodes(0)
                       Assert.Equal("2024-01-15", Find(Of TextBox)(w, "SAI_DT").Text)
                       ' Table nodes show the stored name, then "#" and the true name. Selecting
                       ' Customer fills PNL_Columns with one panel per column.
                       tree.SelectedNode = tree.Nodes(0).Nodes(1)
                       Assert.Equal("shop_customer #Customer", tree.SelectedNode.Text)
                       Dim columns = Find(Of Control)(w, "PNL_Columns").Controls
                       Assert.Equal(2, columns.Count)
                       Assert.Equal("unique", Find(Of ComboBox)(columns(0), "COMBO_Key").SelectedItem)
                       Assert.Equal("n", Find(Of ComboBox)(columns(0), "COMBO_Type").SelectedItem)
                       ' The first panel shows Customer.Id as a unique key of type "n" that
                       ' depends on Shop.Person.Id.
                       Assert.Equal("Shop.Person.Id", Find(Of TextBox)(columns(0), "SAI_Foreign").Text)
                       Assert.Equal("0", Find(Of TextBox)(columns(1), "SAI_Default").Text)

                       ' Edits made in the second panel, xCredit, must reach the file when Save is
                       ' clicked. Quit then hides the window.
                       Find(Of TextBox)(columns(1), "SAI_Default").Text = "10"
                       Find(Of ComboBox)(columns(1), "COMBO_Type").SelectedItem = "l"
                       Find(Of CheckBox)(columns(1), "CHK_Nullable").Checked = True
                       Find(Of Button)(w, "BTN_Save").PerformClick()
                       Find(Of Button)(w, "BTN_Quit").PerformClick()
                       Assert.False(w.Visible)
                   End Using
               End Sub)
        ' Reloading from the file shows the edits were saved and the first column was left
        ' unchanged.
        Dim back As New Quatevik_DTB_Schema(file)
        Dim credit = back.getColumnsFromPath("Shop.Customer.xCredit")
        Assert.Equal({"10", "l", "True"}, {credit.getDefaultValue(), credit.getValueType(), credit.isNullable().ToString()})
        Assert.Equal({"unique", "n"}, {back.getColumnsFromPath("Shop.Customer.Id").getKeyProperty(), back.getColumnsFromPath("Shop.Customer.Id").getValueType()})
    End Sub

    <Fact>
    Sub TheDesignerSavesAModuleEditMadeBeforeAnotherNodeWasChosen()
        Dim file = Path.Combine(NewDir(), "schema.xml")
        System.IO.File.Copy(Dtb.SchemaFile, file)
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Conception(New Quatevik_DTB_Schema(file), file)
                       w.Show()
                       Dim tree = Find(Of TreeView)(w, "TREE_Module_Table")
                       tree.SelectedNode = tree.Nodes(0)
                       ' The comment is typed while the module is selected, and a table is then
                       ' selected before Save, so the edit must survive the change of node.
                       Find(Of TextBox)(w, "SAI_Comment").Text = "Edited"
                       tree.SelectedNode = tree.Nodes(0).Nodes(0)
                       Find(Of Button)(w, "BTN_Save").PerformClick()
                   End Using
               End Sub)
        Assert.Equal("Edited", New Quatevik_DTB_Schema(file).getModule("Shop").getComment())
    End Sub

End Class
