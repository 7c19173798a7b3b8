Imports Quatevik.DTB

''' <summary>
''' The code maker window and its makers: each maker's script for the example schema, loaded into
''' the engine it is written for (MariaDB and PostgreSQL as .ci/run starts them, the compact
''' stand-in), and the VB.NET maker's classes compiled against the library.
''' </summary>
Public Class CodeMakerTests

    <Fact>
    Sub TheCodeMakerWindowWritesEachMakersScriptAndTheEnginesLoadThem()
        Dim dir = NewDir()
        ' The order of this list fixes the folder each maker writes into: 0 MySQL, 1 PostgreSQL, 2
        ' SQL Server, 3 SQL Server CE, 4 VB.NET, 5 plain SQL. script(i) and the checks below
        ' depend on this order.
        Dim makers As New List(Of Quatevik_DTB_CODE_MAKER) From {
            New Quatevik_DTB_CODE_MAKER_SQL_MySql(), New Quatevik_DTB_CODE_MAKER_SQL_POSTGRE(), New Quatevik_DTB_CODE_MAKER_SQL_SqlServer(),
            New Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE(), New Quatevik_DTB_CODE_MAKER_VB_NET_QUATEVIK(), New Quatevik_DTB_CODE_MAKER_SQL()}
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Code_Maker(makers)
                       w.Show()
                       Find(Of TextBox)(w, "SAI_FileName").Text = Dtb.SchemaFile
                       For i = 0 To makers.Count - 1
                           ' Each maker gets its own numbered folder, because every SQL maker
                           ' writes a file with the same name, DTB_DEFAULT_CREATION_FILENAME.
                           Find(Of TextBox)(w, "SAI_Path").Text = Directory.CreateDirectory(Path.Combine(dir, i.ToString())).FullName
                           Find(Of ListBox)(w, "LIST_Generators").SelectedIndex = i
                           ' Selecting a maker in the list must show that maker's own
                           ' getDescription text.
                           Assert.Equal(makers(i).getDescription(), Find(Of TextBox)(w, "TXT_Description").Text)
                           ' Only the PostgreSQL maker, at index 1, gets the prefix "public"; the
                           ' PostgreSQL queries below read table_schema 'public'.
                           Find(Of TextBox)(w, "SAI_Prefix").Text = If(i = 1, "public", "")
                           ' generate must succeed for every maker, including the VB.NET one,
                           ' whose output is checked further down.
                           Assert.True(w.generate())
                       Next
                   End Using
               End Sub)
        ' script(i) is the creation file written by the i-th maker.
        Dim script = Function(i As Integer) Path.Combine(dir, i.ToString(), DTB_DEFAULT_CREATION_FILENAME)

        ' Both engines join table.column with '|', ordered by table name and then column position,
        ' so one expected string serves both the MariaDB and the PostgreSQL query.
        Const columns = "sales_invoice.id|sales_invoice.customer|sales_invoice.note|shop_customer.id|shop_customer.credit|shop_person.id|shop_person.name|shop_person.active|shop_person.birth"
        Assert.Equal(columns, Dtb.MariaDb(script(0), "SELECT GROUP_CONCAT(table_name, '.', column_name ORDER BY table_name, ordinal_position SEPARATOR '|') FROM information_schema.columns WHERE table_schema = 'quatevik'"))
        Assert.Equal(columns, Dtb.Psql(script(1), "SELECT string_agg(table_name || '.' || column_name, '|' ORDER BY table_name, ordinal_position) FROM information_schema.columns WHERE table_schema = 'public'"))
        ' Foreign keys read as table>referenced table: sales_invoice references shop_customer, and
        ' shop_customer references shop_person.
        Assert.Equal("sales_invoice>shop_customer|shop_customer>shop_person", Dtb.Psql(script(1), "SELECT string_agg(conrelid::regclass || '>' || confrelid::regclass, '|' ORDER BY conrelid::regclass::text) FROM pg_constraint WHERE contype = 'f'"))
        ' The SQL Server script (2) and the plain SQL script (5) are only checked as text; no
        ' engine loads them here.
        Assert.Contains("CREATE TABLE sales_invoice (", File.ReadAllText(script(2)))
        ' The plain SQL maker writes the foreign key inline, after a tab, as REFERENCES ... NOT
        ' NULL.
        Assert.Contains(vbTab & "customer INTEGER REFERENCES shop_customer (id) NOT NULL,", File.ReadAllText(script(5)))

        Dim sdf = Path.Combine(dir, "made.sdf")
        ' The compact file is created without a password, so the connection below passes empty
        ' user and password.
        Dim engine As New System.Data.SqlServerCe.SqlCeEngine("Data Source='" & sdf & "'")
        engine.CreateDatabase()
        Dim cnx As New Quatevik_DTB_Connexion("", "", "", sdf, "sql_server_ce")
        cnx.open()
        ' The SQL Server CE script, from index 3, runs through update as one text.
        cnx.update(File.ReadAllText(script(3)))
        ' Each insert must report exactly one row, and the first shop_person row must get the id
        ' 1.
        Assert.Equal(1, cnx.insert("INSERT INTO shop_person (name) VALUES ('Ann')"))
        Assert.Equal("1", cnx.DataFromQuery("SELECT id FROM shop_person").getCellValueString(0, 0))
        Assert.Equal(1, cnx.insert("INSERT INTO sales_invoice (customer, note) VALUES (1, 'paid')"))

        ' The VB.NET maker's folder must hold SHOP_Customer.vb, and every .vb file in it must
        ' build together with the library.
        Assert.True(File.Exists(Path.Combine(dir, "4", "SHOP_Customer.vb")))
        Dtb.CompileWithTheLibrary(Directory.GetFiles(Path.Combine(dir, "4"), "*.vb"))
    End Sub

    <Fact>
    Sub TheVbNetMakersKeyedColumnsReachTheirOwnFieldOrTheInheritedOne()
        Dim dir = NewDir()
        ' row writes one Row element whose deploy_name repeats its name, always with value type
        ' "n".
        Dim row = Function(name As String, key As String, foreign As String) "<Row name=""" & name & """ deploy_name=""" & name & """ key=""" & key & """ foreign=""" & foreign & """ type=""n""/>"
        ' Book has a primary Id. Ebook inherits Library.Book and has a unique Id keyed to Book.Id.
        ' Loan has its own primary Id and a foreign nBook to Book.Id.
        File.WriteAllText(Path.Combine(dir, "library.xml"), "<?xml version=""1.0""?><Quatevik_DTB><Modules><Module><Info><Name>Library</Name></Info><Tables>" &
            "<Table name=""Book"" deploy_name=""book""><Rows>" & row("Id", "primary", "") & "</Rows></Table>" &
            "<Table name=""Ebook"" deploy_name=""ebook"" inherit=""Library.Book""><Rows>" & row("Id", "unique", "Library.Book.Id") & "</Rows></Table>" &
            "<Table name=""Loan"" deploy_name=""loan""><Rows>" & row("Id", "primary", "") & row("nBook", "foreign", "Library.Book.Id") & "</Rows></Table>" &
            "</Tables></Module></Modules></Quatevik_DTB>")
        Dim maker As New Quatevik_DTB_CODE_MAKER_VB_NET_QUATEVIK()
        maker.setSchema(New Quatevik_DTB_Schema(Path.Combine(dir, "library.xml")))
        Assert.True(maker.generate(dir))
        ' The built assembly is loaded from its bytes. The instances are typed Object, so the get
        ' and set calls below are bound at run time.
        Dim built = Reflection.Assembly.Load(File.ReadAllBytes(Dtb.CompileWithTheLibrary(Directory.GetFiles(dir, "*.vb"))))
        Dim loan As Object = built.CreateInstance("Library.Loan"), ebook As Object = built.CreateInstance("Library.Ebook")
        loan.setnBook(42)
        ' Setting nBook to 42 must leave Loan's Id at 0, so the foreign column has its own
        ' storage.
        Assert.Equal({42, 0}, {loan.getnBook(), loan.getId()})
        ebook.setId(7)
        ' Ebook's Id, keyed to the inherited Book.Id, must still store and return 7.
        Assert.Equal(7, ebook.getId())
    End Sub

    ''' <summary>
    ''' Row writes one column named "c" of the given type and key through maker.GenerateRow. It
    ''' returns Nothing when the maker refuses the row. The third argument is Not last, so
    ''' last:=True writes the row as the table's last column, without the trailing comma.
    ''' </summary>
    Private Shared Function Row(maker As Quatevik_DTB_CODE_MAKER_SQL, type As String, Optional key As String = "", Optional last As Boolean = False) As String
        Dim oRow As New Quatevik_DTB_Row()
        oRow.setName("c")
        oRow.setValuetype(type)
        oRow.setKeyType(key)
        Using stream As New MemoryStream(), writer As New StreamWriter(stream)
            If Not maker.GenerateRow(oRow, writer, Not last) Then Return Nothing
            ' The writer buffers, so it must be flushed before the stream's bytes are read. Trim
            ' drops the indentation and the line break around the row.
            writer.Flush()
            Return Text.Encoding.UTF8.GetString(stream.ToArray()).Trim()
        End Using
    End Function

    <Fact>
    Sub EachMakerWritesItsEnginesTypesAndRefusesUnknownCodes()
        Dim mysql As New Quatevik_DTB_CODE_MAKER_SQL_MySql(), pg As New Quatevik_DTB_CODE_MAKER_SQL_POSTGRE()
        Dim server As New Quatevik_DTB_CODE_MAKER_SQL_SqlServer(), ce As New Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE(), sql As New Quatevik_DTB_CODE_MAKER_SQL()
        ' MySQL maps b to BIT, dt to DATETIME, x to DOUBLE PRECISION, s40 to VARCHAR(40) and sX to
        ' TEXT. Only the last column lacks the comma.
        Assert.Equal({"c BIT  NOT NULL,", "c DATETIME  NOT NULL,", "c DOUBLE PRECISION  NOT NULL,", "c VARCHAR(40)  NOT NULL,", "c TEXT   NOT NULL"},
                     {Row(mysql, "b"), Row(mysql, "dt"), Row(mysql, "x"), Row(mysql, "s40"), Row(mysql, "sX", last:=True)})
        ' A primary "l" column becomes BIGINT with AUTO_INCREMENT in MySQL.
        Assert.Equal("c BIGINT PRIMARY KEY AUTO_INCREMENT NOT NULL,", Row(mysql, "l", "primary"))
        ' PostgreSQL turns a primary "n" into serial, but a primary "l" into a plain bigint; x
        ' becomes float and sX becomes varchar.
        Assert.Equal({"c serial PRIMARY KEY NOT NULL,", "c bigint PRIMARY KEY NOT NULL,", "c float  NOT NULL,", "c varchar   NOT NULL,"},
                     {Row(pg, "n", "primary"), Row(pg, "l", "primary"), Row(pg, "x"), Row(pg, "sX")})
        ' For SQL Server, a primary key carries IDENTITY(1,1) and no NOT NULL, while a unique key
        ' writes UNIQUE NOT NULL.
        Assert.Equal({"c INTEGER PRIMARY KEY IDENTITY(1,1) ,", "c DOUBLE PRECISION UNIQUE NOT NULL,"}, {Row(server, "n", "primary"), Row(server, "x", "unique")})
        ' SQL Server CE uses BIGINT for l, FLOAT for x and NVARCHAR(8) for s8.
        Assert.Equal({"c BIGINT PRIMARY KEY IDENTITY(1,1) ,", "c FLOAT  NOT NULL,", "c NVARCHAR(8)  NOT NULL,"}, {Row(ce, "l", "primary"), Row(ce, "x"), Row(ce, "s8")})
        Assert.Equal("c INTEGER PRIMARY KEY NOT NULL,", Row(sql, "n", "primary"))
        ' Every maker refuses the unknown code "q" and the malformed "sab" by returning Nothing.
        For Each maker In {sql, mysql, pg, server, ce}
            Assert.Null(Row(maker, "q"))
            Assert.Null(Row(maker, "sab"))
        Next
    End Sub

    <Fact>
    Sub AMakerNeedsASchemaAndAnExistingFolder()
        Dim maker As New Quatevik_DTB_CODE_MAKER_SQL_MySql()
        ' A maker without a schema fails to generate; with a schema, it still fails for a folder
        ' that does not exist.
        Assert.False(maker.generate(NewDir()))
        maker.setSchema(New Quatevik_DTB_Schema(Dtb.SchemaFile))
        Assert.False(maker.generate(Path.Combine(NewDir(), "missing")))
        ' A blank file name is refused, and the default file name stays in place.
        Assert.False(maker.setsFilename(" "))
        Assert.Equal(DTB_DEFAULT_CREATION_FILENAME, maker.getsFilename())
        Dim vb As New Quatevik_DTB_CODE_MAKER_VB_NET_QUATEVIK()
        Assert.False(vb.generate(NewDir()))
    End Sub

    <Fact>
    Sub ARefusedLastColumnOrAWindowsLineBreakInACommentLeavesTheScriptValid()
        ' Table "t" gets three columns. The names come out as cn0, cn1 and cq2, because each one
        ' is built from the type and the current row count.
        Dim oTable As New Quatevik_DTB_Table()
        oTable.setTrueName("t")
        oTable.setName("t")
        For Each type In {"n", "n", "q"}
            Dim oRow As New Quatevik_DTB_Row()
            oRow.setTrueName("c" & type & oTable.getRows().Count)
            oRow.setName("c" & type & oTable.getRows().Count)
            oRow.setValuetype(type)
            ' Only the first column gets a comment, and that comment holds a CR LF line break.
            If oTable.getRows().Count = 0 Then oRow.setComment("a" & vbCrLf & "b")
            oTable.add(oRow)
        Next
        For Each maker In {New Quatevik_DTB_CODE_MAKER_SQL(), New Quatevik_DTB_CODE_MAKER_SQL_MySql(), New Quatevik_DTB_CODE_MAKER_SQL_POSTGRE(),
                           New Quatevik_DTB_CODE_MAKER_SQL_SqlServer(), New Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE()}
            Using stream As New MemoryStream(), writer As New StreamWriter(stream)
                ' GenerateTable must still succeed although the last column, of the refused type
                ' "q", is left out.
                Assert.True(maker.GenerateTable(oTable, writer))
                writer.Flush()
                Dim script = Text.Encoding.UTF8.GetString(stream.ToArray())
                ' cn1 must be followed directly by the closing parenthesis, with no trailing comma
                ' left behind by the refused column.
                Assert.Matches("\tcn1 \w+  NOT NULL\s*\)", script)
                ' The "b" after the comment's line break may only start a line when a quote
                ' follows it, so the break cannot leave bare text on a line of its own.
                Assert.DoesNotMatch("(?m)^b(?!')", script)
            End Using
        Next
    End Sub
End Class
