Imports Quatevik.DTB

''' <summary>
''' What the database tests share: the example schema and the servers .ci/run starts.
''' </summary>
Module Dtb
    ''' <summary>
    ''' The example schema is read from the test binaries' folder.
    ''' </summary>
    ReadOnly Property SchemaFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.xml")

    ''' <summary>
    ''' Runs a program to its end and gives its standard output; a failure shows its error output.
    ''' </summary>
    Function Exec(program As String, arguments As String, Optional input As String = Nothing, Optional env As String = Nothing) As String
        ' Standard input is redirected only when there is input to send.
        Dim p As New Diagnostics.ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .RedirectStandardInput = input IsNot Nothing}
        ' env is one NAME=value pair: the text before the first '=' is the name, and the text
        ' after it, up to any second '=', is the value.
        If env IsNot Nothing Then p.EnvironmentVariables(env.Split("="c)(0)) = env.Split("="c)(1)
        Using proc = Diagnostics.Process.Start(p)
            ' Closing standard input after writing lets the program see the end of its input.
            If input IsNot Nothing Then proc.StandardInput.Write(input) : proc.StandardInput.Close()
            ' The error stream is read asynchronously while output is read to its end, so a
            ' program filling one pipe cannot block on the other.
            Dim err = proc.StandardError.ReadToEndAsync()
            Dim out = proc.StandardOutput.ReadToEnd()
            proc.WaitForExit()
            ' A non-zero exit code fails the test, with the command line, the error output and the
            ' standard output in the message.
            Assert.True(proc.ExitCode = 0, program & " " & arguments & ": " & err.Result & out)
            Return out.Trim()
        End Using
    End Function

    ''' <summary>
    ''' The environment variable wins when it is set, otherwise the default port is used.
    ''' </summary>
    Private Function Port(name As String, fallback As String) As String
        Return If(Environment.GetEnvironmentVariable(name), fallback)
    End Function

    ''' <summary>
    ''' Loads a script into a new MariaDB database "quatevik" and answers a query there.
    ''' </summary>
    Function MariaDb(script As String, query As String) As String
        Dim login = "-h 127.0.0.1 -P " & Port("QV_MYSQL_PORT", "3306") & " -u quatevik -pquatevik "
        ' Each call drops and re-creates the database, so every script loads into an empty one.
        Exec("mariadb", login & "-e ""DROP DATABASE IF EXISTS quatevik; CREATE DATABASE quatevik""")
        ' The script is fed to the client on standard input.
        Exec("mariadb", login & "quatevik", File.ReadAllText(script))
        ' -N leaves out the column header, so only the value is returned.
        Return Exec("mariadb", login & "-N quatevik -e """ & query & """")
    End Function

    ''' <summary>
    ''' Loads a script into PostgreSQL's database "quatevik", in a fresh public schema, and answers a
    ''' query there.
    ''' </summary>
    Function Psql(script As String, query As String) As String
        ' ON_ERROR_STOP=1 makes psql exit non-zero at the first failing statement, so Exec fails
        ' the test on a bad script.
        Dim login = "-h 127.0.0.1 -p " & Port("QV_PG_PORT", "5432") & " -U quatevik -d quatevik -v ON_ERROR_STOP=1 -q "
        ' The public schema is dropped with CASCADE and re-created, and the password goes through
        ' the PGPASSWORD environment variable.
        Exec("psql", login & "-c ""DROP SCHEMA public CASCADE"" -c ""CREATE SCHEMA public""", env:="PGPASSWORD=quatevik")
        Exec("psql", login & "-f """ & script & """", env:="PGPASSWORD=quatevik")
        ' -A and -t print just the bare value, with no alignment, header or row count.
        Return Exec("psql", login & "-At -c """ & query & """", env:="PGPASSWORD=quatevik")
    End Function

    ''' <summary>
    ''' Builds the files into the library, beside its own classes: they call its Friend module
    ''' Quatevik_Tools. Gives the path of that build.
    ''' </summary>
    Function CompileWithTheLibrary(files As String()) As String
        Dim dir = NewDir()
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        ' The loop walks up from the test binaries to the folder holding the solution file.
        ' TrimEnd makes GetDirectoryName drop a whole folder rather than only a trailing '/'.
        Do Until File.Exists(Path.Combine(root, "Quatevik.slnx"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        For Each f In files
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Directory.CreateDirectory(Path.Combine(dir, "out"))
        ' The SQL Server CE assembly is copied next to the build output.
        File.Copy(GetType(System.Data.SqlServerCe.SqlCeEngine).Assembly.Location, Path.Combine(dir, "out", "System.Data.SqlServerCe.dll"))
        ' This targets file adds every .vb file of the folder to the Compile items. Passed as
        ' CustomAfterMicrosoftCommonTargets, it builds them inside App.vbproj, which is how they
        ' reach its Friend module.
        File.WriteAllText(Path.Combine(dir, "generated.targets"), "<Project><ItemGroup><Compile Include=""" & dir & "/*.vb"" /></ItemGroup></Project>")
        ' OutDir and IntermediateOutputPath point into the new folder, so this build does not
        ' write over the project's usual output. The build runs with --no-restore and without
        ' project references.
        Exec("dotnet", "build """ & Path.Combine(root, "src", "App.vbproj") & """ --no-restore -nologo -v q -p:BuildProjectReferences=false" &
             " -p:CustomAfterMicrosoftCommonTargets=" & Path.Combine(dir, "generated.targets") & " -p:OutDir=" & dir & "/out/ -p:IntermediateOutputPath=" & dir & "/obj/")
        Return Path.Combine(dir, "out", "App.dll")
    End Function
End Module

''' <summary>
''' Saved connections, the connection object, the database manager, the query window and the
''' compact database built from a schema, all on the compact stand-in.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' NewCompact creates an encrypted, password-protected compact file with LCID 1033 and returns
    ''' its path. The connections below open it with the same password.
    ''' </summary>
    Private Shared Function NewCompact(dir As String, name As String) As String
        Dim sdf = Path.Combine(dir, name)
        Dim engine As New System.Data.SqlServerCe.SqlCeEngine("Data Source='" & sdf & "'; LCID=1033; Password=pw; Encrypt = TRUE;")
        engine.CreateDatabase()
        Return sdf
    End Function

    <Fact>
    Sub TheConnectionWindowConnectsTheChosenSavedCompactDatabase()
        Dim dir = NewDir()
        Dim sdf = NewCompact(dir, "saved.sdf")
        Dim ini = Path.Combine(dir, "connections.ini")
        ' Two saved sections: connection0, of type sql_server, and connection1, a compact file
        ' with a description and a password.
        File.WriteAllLines(ini, {"[connection0]", "name=Server", "srv=127.0.0.1", "dtb=Sales", "typ=sql_server",
                                 "[connection1]", "name=Compact", "msg=A compact file", "pwd=pw", "dtb=" & sdf, "typ=sql_server_ce"})
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Connexion(ini)
                       Ui.WhenOpen(Of WIN_QUATEVIK_DTB_Connexion)(
                           Sub(f)
                               Dim combo = Find(Of ComboBox)(f, "COMBO_DTB")
                               ' The combo lists the saved names in section order.
                               Assert.Equal({"Server", "Compact"}, combo.Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                               combo.SelectedIndex = 1
                               ' Choosing entry 1 shows that section's msg as the description.
                               Assert.Equal("A compact file", Find(Of TextBox)(f, "TXT_Desc_DTB").Text)
                               Find(Of CheckBox)(f, "CHK_Mark_As_Default").Checked = True
                               Find(Of Button)(f, "BTN_Connection").PerformClick()
                           End Sub)
                       w.ShowDialog()
                       Dim cnx = w.getTheSelectedConnection()
                       ' The chosen connection's name is the dtb value, here the file path.
                       Assert.Equal(sdf, cnx.getName())
                       Assert.True(cnx.isCompact())
                       Assert.True(cnx.open())
                       Assert.True(cnx.close())
                   End Using
               End Sub)
        ' Marking entry 1 as the default writes "1" under [data] default_dtb_connection.
        Assert.Equal("1", Quatevik.INI.Fcts.IniRead(ini, "data", "default_dtb_connection"))
        ' Only sections 0 and 1 exist, so index 2 gives Nothing.
        Assert.Null(iniConnectionsGetN(ini, 2))
        Assert.Equal(DTB_TYPE_SQL_SERVER, iniConnectionsGetN(ini, 0).getDTBType())
    End Sub

    <Fact>
    Sub TheConnectionObjectReportsRowCountsAndReadsIntoAGridAndAData()
        Dim sdf = NewCompact(NewDir(), "people.sdf")
        Ui.Run(Sub()
                   Dim cnx As New Quatevik_DTB_Connexion("", "", "pw", sdf, "sql_server_ce")
                   Assert.True(cnx.open())
                   ' Opening a connection that is already open returns False.
                   Assert.False(cnx.open())
                   cnx.update("CREATE TABLE person (id INTEGER PRIMARY KEY IDENTITY(1,1), name NVARCHAR(20), age INTEGER)")
                   ' Two inserts in one text report 1, yet the update below touches 2 rows, so
                   ' both inserts ran.
                   Assert.Equal(1, cnx.insert("INSERT INTO person (name, age) VALUES ('Ann', 30); INSERT INTO person (name, age) VALUES ('Bob', 40)"))
                   Assert.Equal(2, cnx.update("UPDATE person SET age = age + 1"))
                   Assert.Equal(1, cnx.delete("DELETE FROM person WHERE name = 'Bob'"))
                   ' Quote, for CE, turns the apostrophe and the CR into SQL whose stored text
                   ' reads back unchanged.
                   Assert.Equal(1, cnx.update("UPDATE person SET name = " & Quote("A'n" & vbCr & "n", DTB_TYPE_SQL_SERVER_CE) & " WHERE id = 1"))
                   Assert.Equal("A'n" & vbCr & "n", cnx.DataFromQuery("SELECT name FROM person").getCellValueString(0, 0))

                   Const query = "SELECT p.id, p.name, age AS years FROM person p"
                   Using grid As New DataGridView()
                       ' ExtractColumns gives id, name and years (the alias), and CreateColumns
                       ' builds grid columns for them before the grid is filled.
                       CreateColumns(ExtractColumns(query), grid)
                       Assert.Equal(1, cnx.ExecuteToDataGrid(query, grid, New ProgressBar()))
                       ' Cells come back as strings; the age 30 was raised by 1, giving 31.
                       Assert.Equal({"1", "A'n" & vbCr & "n", "31"}, grid.Rows(0).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))
                   End Using
                   Dim data = cnx.DataFromQuery(query)
                   Assert.Equal({"id", "name", "years"}, {data.getColumnName(0), data.getColumnName(1), data.getColumnName(2)})
                   ' The alias also names the column of the returned data.
                   Assert.Equal(31, data.getCellValueInteger("years", 0))

                   ' A statement the engine refuses is reported in a message box and counts 0 rows.
                   Ui.Answer("OK")
                   Assert.Equal(0, cnx.update("UPDATE nobody SET age = 1"))
                   ' So does a script refused partway, though its first statement ran.
                   Ui.Answer("OK")
                   Assert.Equal(0, cnx.delete("DELETE FROM person WHERE id = 1; DELETE FROM nobody"))
                   Assert.True(cnx.close())
                   ' After close, a query gives Nothing.
                   Assert.Null(cnx.DataFromQuery(query))
               End Sub)
    End Sub

    <Fact>
    Sub QueriesWithoutTextOrConnectionGiveTheirCodes()
        Dim cnx As New Quatevik_DTB_Connexion()
        ' Text is checked before the connection: Nothing and blank text give their own codes, and
        ' only a real query reports the missing connection.
        Assert.Equal(DTB_ERROR_STRING_IS_NOTHING, cnx.insert(Nothing))
        Assert.Equal(DTB_ERROR_NO_QUERY, cnx.update(" " & vbCrLf))
        Assert.Equal(DTB_ERROR_NO_CONNECTION, cnx.delete("DELETE FROM t"))
        Assert.Equal(DTB_ERROR_NO_CONNECTION, cnx.ExecuteToDataGrid("SELECT a FROM t", Nothing))
        ' An unknown type name fails configure, and the type stays DTB_TYPE_NONE.
        Assert.False(cnx.configure("", "", "", "x.sdf", "Unkowned"))
        Assert.Equal(DTB_TYPE_NONE, cnx.getDTBType())
        Assert.Null(cnx.DataFromQuery("SELECT a FROM t"))
        ' Closing a connection that was never opened returns False.
        Assert.False(cnx.close())
    End Sub

    <Fact>
    Sub TypeNamesConvertBothWays()
        For Each t In {DTB_TYPE_SQL_SERVER, DTB_TYPE_SQL_SERVER_CE, DTB_TYPE_MYSQL, DTB_TYPE_OLEDB, DTB_TYPE_OTHER, DTB_TYPE_NONE}
            ' Each type name turns back into its own type.
            Assert.Equal(t, ConvertStrToDTBType(ConvertDTBTypeToStr(t)))
        Next
        Assert.Equal("sql_server_ce", ConvertDTBTypeToStr(DTB_TYPE_SQL_SERVER_CE))
        ' Names are matched case-sensitively, so the upper-case form is unknown and gives
        ' DTB_TYPE_NONE.
        Assert.Equal(DTB_TYPE_NONE, ConvertStrToDTBType("SQL_SERVER"))
        Assert.Equal(DTB_TYPE_SQL_SERVER, New Quatevik_DTB_Connexion("127.0.0.1", "sa", "pw", "Sales", "sql_server").getDTBType())
        Assert.True(New Quatevik_DTB_Connexion("127.0.0.1", "sa", "pw", "Sales", "sql_server").isNative())
    End Sub

    <Fact>
    Sub QuoteEscapesForEachEngine()
        Const text = "it's C:\x" & vbCr & "y"
        ' Without a type, an apostrophe is doubled, a backslash is doubled and a CR becomes ' +
        ' NCHAR(13) + '. CE and PostgreSQL get the same result.
        Assert.Equal("'it''s C:\\x' + NCHAR(13) + 'y'", Quote(text))
        Assert.Equal(Quote(text), Quote(text, DTB_TYPE_SQL_SERVER_CE))
        Assert.Equal(Quote(text), Quote(text, DTB_TYPE_POSTGRESQL))
        ' MySQL escapes with backslashes and writes the bare CR as \r\n.
        Assert.Equal("'it\'s C:\\x\r\ny'", Quote(text, DTB_TYPE_MYSQL))
        ' DTB_TYPE_OTHER only wraps the text in quotes.
        Assert.Equal("'" & text & "'", Quote(text, DTB_TYPE_OTHER))
        ' The comma-separated list is split and trimmed, each part is wrapped in the given affixes
        ' with its quote doubled, and the LIKE tests are joined with OR inside parentheses.
        Assert.Equal("(name LIKE '%a%' OR name LIKE '%b''c%')", StrToQueryLIKEInstructions("name", "%", "a, b'c", "%"))
        Assert.Equal("(1, 2)", lstIntToQueryINInstructions(New List(Of Integer) From {1, 2}))
    End Sub

    <Fact>
    Sub ColumnNamesComeFromTheSelectList()
        ' DISTINCT is skipped, a table prefix is dropped, the comma inside COUNT(x, y) does not
        ' split the column, and both AS and as take the alias.
        Assert.Equal({"id", "n", "years"}, ExtractColumns("select DISTINCT p.id, COUNT(x, y) AS n, age as years" & vbCr & "from person p"))
        ' A statement that is not a SELECT, or a select item without a name, gives no columns.
        Assert.Empty(ExtractColumns("UPDATE person SET age = 1"))
        Assert.Empty(ExtractColumns("SELECT 1"))
    End Sub

    <Fact>
    Sub TheManagerCreatesAndAttachesCompactDatabasesAndRunsAndSavesQueries()
        Dim dir = NewDir()
        Dim attached = NewCompact(dir, "attached.sdf")
        Dim created = Path.Combine(dir, "created.sdf")
        Dim sql = Path.Combine(dir, "people.sql")
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Management()
                       w.Show()
                       For Each f In {created, attached}
                           Dim file = f
                           Ui.WhenOpen(Of WIN_QUATEVIK_DTB_CreateCompactDTB)(
                               Sub(d)
                                   Find(Of TextBox)(d, "SAI_File").Text = file
                                   Find(Of TextBox)(d, "SAI_Password").Text = "pw"
                                   Find(Of Button)(d, "BTN_Create").PerformClick()
                               End Sub)
                           ' The created file is added with True and the already existing file
                           ' with False. The tree lists both paths under the first node, in that
                           ' order.
                           Assert.True(w.addDTB(file = created))
                       Next
                       Dim tree = Find(Of TreeView)(w, "TREE_Databases")
                       Assert.Equal({created, attached}, tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))

                       tree.SelectedNode = tree.Nodes(0).Nodes(0)
                       w.addQuery()
                       Dim tabs = Find(Of TabControl)(w, "TBCTRL_Query")
                       Dim query = CType(tabs.TabPages(0).Controls(0), LAY_QUATEVIK_DTB_Query)
                       Dim text = Find(Of TextBox)(query, "TXT_Query")
                       ' Two statements on separate lines run as one execution, and the label
                       ' reports "Number of transactions : 1".
                       text.Text = "CREATE TABLE person (id INTEGER PRIMARY KEY IDENTITY(1,1), name NVARCHAR(20));" & vbCrLf & "INSERT INTO person (name) VALUES ('Ann')"
                       Find(Of Button)(query, "BTN_Execute").PerformClick()
                       Assert.Equal("Number of transactions : 1", Find(Of Label)(query, "LAB_Info").Text)
                       ' A leading comment line does not stop the SELECT from filling the grid
                       ' with its single row.
                       text.Text = "-- everyone" & vbCrLf & "SELECT id, name FROM person"
                       Find(Of Button)(query, "BTN_Execute").PerformClick()
                       Dim grid = Find(Of DataGridView)(query, "DGV_Results")
                       Assert.Equal({"1", "Ann"}, grid.Rows.Cast(Of DataGridViewRow)().Single().Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))
                       Assert.True(query.saveFile(sql))

                       ' Reopening the saved file adds a second tab with the same text, and the
                       ' file path as its name.
                       w.addQuery(sql)
                       Dim reloaded = CType(tabs.TabPages(1).Controls(0), LAY_QUATEVIK_DTB_Query)
                       Assert.Equal(text.Text, Find(Of TextBox)(reloaded, "TXT_Query").Text)
                       Assert.Equal(sql, Find(Of Label)(reloaded, "LAB_Name").Text)
                       tabs.SelectedIndex = 1
                       ' Quit on the selected second tab removes it, leaving the first.
                       Find(Of Button)(reloaded, "BTN_Quit").PerformClick()
                       Assert.Equal(1, tabs.TabPages.Count)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub ClosingAQueryTabLeavesTheManagerAndTheOtherTabUsable()
        Dim cnx As New Quatevik_DTB_Connexion("", "", "pw", NewCompact(NewDir(), "tabs.sdf"), "sql_server_ce")
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Management(New List(Of Quatevik_DTB_Connexion) From {cnx})
                       w.Show()
                       Dim tree = Find(Of TreeView)(w, "TREE_Databases")
                       tree.SelectedNode = tree.Nodes(0).Nodes(0)
                       Dim tabs = Find(Of TabControl)(w, "TBCTRL_Query")
                       ' Round one opens a single tab, round two opens two. Each round closes the
                       ' first-added tab by its "TABPG_" name, leaving 0 and then 1 tab.
                       For Each names In {({"only"}), ({"one", "two"})}
                           For Each name In names
                               w.addQuery(name)
                           Next
                           ' The Close pressed holds the focus, as after a click.
                           Dim quit = Find(Of Button)(tabs.TabPages("TABPG_" & names(0)), "BTN_Quit")
                           Assert.True(quit.Focus())
                           quit.PerformClick()
                           Assert.Equal(names.Length - 1, tabs.TabPages.Count)
                       Next
                       ' After its neighbour closes, the tab "two" must still be shown.
                       Assert.True(tabs.TabPages("TABPG_two").Visible)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub TheQueryWindowExportsItsResultAndHandsTheFileToExcel()
        Dim dir = NewDir()
        Dim sdf = NewCompact(dir, "export.sdf")
        Dim cnx As New Quatevik_DTB_Connexion("", "", "pw", sdf, "sql_server_ce")
        cnx.open()
        cnx.update("CREATE TABLE person (id INTEGER, name NVARCHAR(20)); INSERT INTO person VALUES (7, 'Ann')")
        Dim log = Path.Combine(dir, "excel.log")
        Dim xls = Path.Combine(dir, "result.xls")
        ' The stubs/Excel folder, four levels above the test binaries, is put first on PATH, and
        ' EXCEL_STANDIN_LOG names the log file the test reads afterwards.
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/Excel")) & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("EXCEL_STANDIN_LOG", log)
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_DTB_Query(cnx)
                       w.Show()
                       Find(Of TextBox)(w, "SAI_Query").Text = "SELECT id, name FROM person"
                       Find(Of Button)(w, "BTN_Executer").PerformClick()
                       Assert.Equal(1, Find(Of DataGridView)(w, "DGV_Resultat").Rows.Count)
                       Find(Of TextBox)(w, "SAI_FileName").Text = xls
                       ' The export writes spreadsheet XML to the file named in SAI_FileName, and
                       ' the test then expects that path to appear in the log.
                       Find(Of Button)(w, "BTN_XLS").PerformClick()
                   End Using
               End Sub)
        Assert.Contains("<Data ss:Type=""String"">Ann</Data>", File.ReadAllText(xls))
        ' The launched program runs on its own, so the log is polled up to 100 times, 50 ms apart,
        ' about 5 seconds in all.
        For i = 1 To 100
            If File.Exists(log) Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal(xls, File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Sub ACompactDatabaseIsBuiltFromASchema()
        Dim dir = NewDir()
        Dim oSch As New Quatevik_DTB_Schema(Dtb.SchemaFile)
        Dim sdf = Path.Combine(dir, "shop.sdf")
        ' SQL_CE_CreateCompact writes creation.sql into the given folder and builds the
        ' password-protected file from the schema.
        Assert.True(SQL_CE_CreateCompact(sdf, Path.Combine(dir, "sql"), oSch, "pw"))
        Assert.True(File.Exists(Path.Combine(dir, "sql", "creation.sql")))
        Dim cnx As New Quatevik_DTB_Connexion("", "", "pw", sdf, "sql_server_ce")
        cnx.open()
        Assert.Equal(1, cnx.insert("INSERT INTO shop_customer (id, credit) VALUES (4, 2.5)"))
        ' The decimal credit 2.5 reads back as "2.5".
        Assert.Equal("2.5", cnx.DataFromQuery("SELECT credit FROM shop_customer").getCellValueString(0, 0))
        ' A blank file path or a missing schema is refused.
        Assert.False(SQL_CE_CreateCompact(" ", dir, oSch, "pw"))
        Assert.False(SQL_CE_CreateCompact(sdf, dir, Nothing, "pw"))
    End Sub

    <Fact>
    Sub DecliningAnEmptyPasswordKeepsTheDatabaseAskedToBeRecreated()
        Dim sdf = NewCompact(NewDir(), "kept.sdf")
        Ui.Run(Sub()
                   Using d As New WIN_QUATEVIK_DTB_CreateCompactDTB(True)
                       d.Show()
                       Find(Of TextBox)(d, "SAI_File").Text = sdf
                       ' Yes to re-create the existing file, then No to the empty password.
                       AddHandler CType(Ui.Answer("Yes"), ComponentModel.Component).Disposed, Sub() Ui.Answer("No")
                       ' After the two answers, action fails, no connection is given, and the
                       ' existing file is still there.
                       Assert.False(d.action())
                       Assert.Null(d.getConnexion())
                   End Using
               End Sub)
        Assert.True(File.Exists(sdf))
    End Sub
End Class
