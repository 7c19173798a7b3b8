Imports System.IO.Packaging
Imports Quatevik.MSG
Imports Quatevik.UP

''' <summary>
''' Update packages (a zip with /up.xml): build, save, load, deploy and roll back; and the install
''' wizard UP.Globals.install. The runs need MONO_URI_DOTNETRELATIVEORABSOLUTE=true under Mono.
''' </summary>
Public Class UpTests

    ''' <summary>Puts a file into the package, as a program that builds packages does.</summary>
    Private Shared Sub Put(pkg As String, name As String, data As Byte())
        ' OpenOrCreate lets each call add one more part to the same zip. Disposing the package
        ' writes it out, so the next call and the code under test see the part.
        Using p = Package.Open(pkg, FileMode.OpenOrCreate)
            p.CreatePart(New Uri(name, UriKind.Relative), "application/octet-stream").GetStream().Write(data, 0, data.Length)
        End Using
    End Sub

    Private Shared Function Entry(pkg As String, name As String) As String
        ' Entry reads a part of the package back as text.
        Using p = Package.Open(pkg, FileMode.Open, FileAccess.Read), r As New StreamReader(p.GetPart(New Uri(name, UriKind.Relative)).GetStream())
            Return r.ReadToEnd()
        End Using
    End Function

    ''' <summary>Each file of the folder and its subfolders with its content.</summary>
    Private Shared Function Listing(dir As String) As String()
        ' Listing gives "relative path=content" for each file, sorted, so two folders can be
        ' compared whatever order the file system returns.
        Return Directory.GetFiles(dir, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(dir.Length + 1) & "=" & File.ReadAllText(f)).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Sub APackageIsSavedLoadedDeployedRolledBackAndDeployedAgain()
        Dim dir = NewDir()
        Dim app = Path.Combine(dir, "app")
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "b.txt"), "old b")
        File.WriteAllText(Path.Combine(app, "c.txt"), "c")
        Dim pkg = Path.Combine(dir, "update.zip")
        Put(pkg, "/files/new.txt", Text.Encoding.UTF8.GetBytes("new"))
        Put(pkg, "/files/b.txt", Text.Encoding.UTF8.GetBytes("new b"))
        Dim oUp As New Quatevik_Up()
        oUp.setFileName(pkg)
        ' CRT creates new.txt from the package. UPG replaces b.txt and keeps the old one in the
        ' package under saved/b.txt. DEL removes c.txt and keeps it under saved/c.txt.
        oUp.addOp(New Quatevik_Up_Ops_CRT("files/new.txt", "new.txt"))
        oUp.addOp(New Quatevik_Up_Ops_UPG("files/b.txt", "b.txt", "saved/b.txt"))
        oUp.addOp(New Quatevik_Up_Ops_DEL("c.txt", "saved/c.txt"))
        ' save writes the operations into the package; loading later needs them there.
        Assert.True(oUp.save())

        Dim before = Listing(app)
        Dim back As New Quatevik_Up(pkg, app)
        ' Loading through the constructor keeps the operations in the order they were added.
        Assert.Equal({"CRT", "UPG", "DEL"}, Enumerable.Range(0, back.getOpsCount()).Select(Function(i) back.getOp(i).getTypeOP()).ToArray())
        Assert.True(back.doTasks())
        Assert.Equal({"b.txt=new b", "new.txt=new"}, Listing(app))
        ' The replaced content "old b" was stored inside the package by the upgrade.
        Assert.Equal("old b", Entry(pkg, "/saved/b.txt"))

        Assert.True(back.undoTasks())
        ' undoTasks brings back the exact folder: old b, c and no new.txt.
        Assert.Equal(before, Listing(app))

        ' The package already holds the saved files of the first deploy.
        Dim again = Path.Combine(dir, "again")
        Directory.CreateDirectory(again)
        File.WriteAllText(Path.Combine(again, "b.txt"), "b")
        ' This folder has no c.txt, yet doTasks still succeeds, so deleting a missing file does
        ' not fail the run. The saved entries already in the package do not stop a second deploy
        ' either.
        Assert.True(New Quatevik_Up(pkg, again).doTasks())
        Assert.Equal({"b.txt=new b", "new.txt=new"}, Listing(again))
    End Sub

    <Fact>
    Sub AnOperationStaysInsideTheDeployFolder()
        Dim dir = NewDir()
        Dim app = Path.Combine(dir, "app")
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(dir, "keep.txt"), "keep")
        Dim pkg = Path.Combine(dir, "update.zip")
        Put(pkg, "/files/new.txt", Text.Encoding.UTF8.GetBytes("new"))
        ' A target that climbs out of the deploy folder with "../" or "..\" is refused by each
        ' operation type, and nothing outside app is created or changed.
        Assert.False(New Quatevik_Up_Ops_CRT("files/new.txt", "../new.txt").doTask(pkg, app))
        Assert.False(New Quatevik_Up_Ops_UPG("files/new.txt", "..\keep.txt", "").doTask(pkg, app))
        Assert.False(New Quatevik_Up_Ops_DEL("../keep.txt", "").doTask(pkg, app))
        Assert.Equal("keep", File.ReadAllText(Path.Combine(dir, "keep.txt")))
        Assert.False(File.Exists(Path.Combine(dir, "new.txt")))
        ' A blank target deploys the source under its own name.
        Assert.True(New Quatevik_Up_Ops_CRT("files/new.txt", "").doTask(pkg, app))
        ' With a blank target the file lands at the source's relative path, files/new.txt, under
        ' app.
        Assert.Equal({Path.Combine("files", "new.txt") & "=new"}, Listing(app))
    End Sub

    <Fact>
    Sub OperationsAreReadByTheirType()
        Dim xml As New Xml.XmlDocument()
        ' The three ops are a CRT with a padded target, an unknown type "ZIP" and an Op with no
        ' Type.
        xml.LoadXml("<Ops><Op Type=""CRT""><TGT> a.txt </TGT><SRC>files/a.txt</SRC></Op><Op Type=""ZIP""><TGT>z</TGT></Op><Op><TGT>x</TGT></Op></Ops>")
        Dim ops = xml.DocumentElement.ChildNodes.Cast(Of Xml.XmlElement).Select(Function(e) getOPSObject(e)).ToArray()
        Dim crt = DirectCast(ops(0), Quatevik_Up_Ops_CRT)
        ' The target is trimmed, so " a.txt " becomes "a.txt".
        Assert.Equal({"a.txt", "files/a.txt"}, {crt.getTarget(), crt.getCreationPath()})
        ' An unknown type becomes a Special op that keeps its type name, and an Op with no Type
        ' gives Nothing.
        Assert.IsType(Of Quatevik_Up_Ops_Special)(ops(1))
        Assert.Equal("ZIP", ops(1).getTypeOP())
        Assert.Null(ops(2))
    End Sub

    <Fact>
    Sub APackageWithoutUpXmlDoesNotLoad()
        Dim pkg = Path.Combine(NewDir(), "update.zip")
        Put(pkg, "/files/a.txt", {1})
        Dim oUp As New Quatevik_Up(pkg, "")
        ' Without up.xml, load fails and doTasks fails as well; a missing package file also fails
        ' to load.
        Assert.False(oUp.load())
        Assert.False(oUp.doTasks())
        oUp.setFileName(pkg & ".missing")
        Assert.False(oUp.load())
    End Sub

    ''' <summary>Two messages, a licence, the deploy window's texts and one file to create.</summary>
    Private Shared Function WizardPackage(dir As String) As Quatevik_Up
        ' Each message gets an English title and text and names logo.png under img/, and the logo
        ' is put at that path in the package.
        Dim pkg = Path.Combine(dir, "update.zip")
        For Each m In {"a.msg", "b.msg", "terms.lic"}
            Dim oMsg As New Quatevik_Msg()
            oMsg.setTitle("en", "Title " & m)
            oMsg.setText("en", "Text of " & m)
            oMsg.setPath("img/")
            oMsg.setImg("logo.png")
            oMsg.save(Path.Combine(dir, m))
            Put(pkg, "/" & m, File.ReadAllBytes(Path.Combine(dir, m)))
        Next
        Put(pkg, "/img/logo.png", File.ReadAllBytes(Path.Combine(FtpServer.Root(), "img", "logo.png")))
        ' up.ini is written with LF line ends under [UP_Section]. Its def key sets the folder the
        ' deploy window proposes.
        Put(pkg, "/up.ini", Text.Encoding.UTF8.GetBytes("[UP_Section]" & vbLf & "ins=Demo" & vbLf & "def=" & Path.Combine(dir, "default") & vbLf))
        Put(pkg, "/files/new.txt", Text.Encoding.UTF8.GetBytes("new"))
        Dim oUp As New Quatevik_Up()
        oUp.setFileName(pkg)
        oUp.addOp(New Quatevik_Up_Ops_CRT("files/new.txt", "new.txt"))
        oUp.save()
        Return oUp
    End Function

    <Fact>
    Sub TheWizardShowsMessagesAsksTheLicenceAndDeploysIntoTheChosenFolder()
        Dim dir = NewDir()
        Dim oUp = WizardPackage(dir)
        Dim chosen = Path.Combine(dir, "chosen")
        Dim listed As String() = Nothing
        Dim shown = ""
        Dim refused = False
        Dim pictured = False
        Dim proposed = ""
        Dim result = ""
        Ui.Run(Sub()
                   ' Handlers are registered per window type before install runs, and each one
                   ' drives its window when that window opens.
                   Ui.WhenOpen(Of WIN_QUATEVIK_MSG_LIST_Message_View)(Sub(f)
                                                                            ' Only a.msg and b.msg are listed; terms.lic goes to
                                                                            ' the licence window instead. The text box shows the
                                                                            ' first message.
                                                                            listed = Find(Of ListBox)(f, "LIST_Msg").Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()
                                                                            shown = Find(Of TextBox)(f, "TXT_Msg").Text
                                                                            Find(Of Button)(f, "BTN_Quit").PerformClick()
                                                                        End Sub)
                   Ui.WhenOpen(Of WIN_QUATEVIK_UP_Licence)(Sub(f)
                                                                pictured = Find(Of PictureBox)(f, "IMG_Msg").Image IsNot Nothing
                                                                Ui.Answer("OK")
                                                                ' Clicking Next before the box is ticked leaves the
                                                                ' licence window visible, which refused records.
                                                                ' Ticking the box and clicking Next again moves on.
                                                                Find(Of Button)(f, "BTN_Next").PerformClick()
                                                                refused = f.Visible
                                                                Find(Of CheckBox)(f, "CHK_Agree").Checked = True
                                                                Find(Of Button)(f, "BTN_Next").PerformClick()
                                                            End Sub)
                   Ui.WhenOpen(Of WIN_QUATEVIK_UP_Deploy)(Sub(f)
                                                               ' The deploy window proposes the def folder from
                                                               ' up.ini. The test replaces it with chosen, which
                                                               ' install then returns and deploys into.
                                                               proposed = Find(Of TextBox)(f, "SAI_Path").Text
                                                               Find(Of TextBox)(f, "SAI_Path").Text = chosen
                                                               Find(Of Button)(f, "BTN_Next").PerformClick()
                                                           End Sub)
                   result = Quatevik.UP.Globals.install(oUp, Path.Combine(dir, "up.ini"), Path.Combine(dir, "temp"), "en")
               End Sub)
        Assert.Equal({"Title a.msg", "Title b.msg"}, listed)
        Assert.Equal("Text of a.msg", shown)
        Assert.True(refused)
        Assert.True(pictured)
        Assert.Equal(Path.Combine(dir, "default"), proposed)
        Assert.Equal(chosen, result)
        Assert.Equal({"new.txt=new"}, Listing(chosen))
    End Sub

    <Fact>
    Sub BackInTheDeployWindowGoesBackToTheLicence()
        Dim dir = NewDir()
        Dim oUp = WizardPackage(dir)
        Dim licences = 0
        Dim result = "not run"
        Ui.Run(Sub()
                   ' agree counts how many times the licence window opens and accepts it each
                   ' time.
                   Dim agree = Sub(f As WIN_QUATEVIK_UP_Licence)
                                   licences += 1
                                   Find(Of CheckBox)(f, "CHK_Agree").Checked = True
                                   Find(Of Button)(f, "BTN_Next").PerformClick()
                               End Sub
                   Ui.WhenOpen(Of WIN_QUATEVIK_MSG_LIST_Message_View)(Sub(f) Find(Of Button)(f, "BTN_Quit").PerformClick())
                   Ui.WhenOpen(Of WIN_QUATEVIK_UP_Licence)(agree)
                   Ui.WhenOpen(Of WIN_QUATEVIK_UP_Deploy)(Sub(f)
                                                               ' Previous goes back to the licence window. The
                                                               ' handlers for the second licence and deploy windows
                                                               ' are registered from inside this handler, and the
                                                               ' second deploy window is cancelled.
                                                               Find(Of Button)(f, "BTN_Previous").PerformClick()
                                                               Ui.WhenOpen(Of WIN_QUATEVIK_UP_Licence)(agree)
                                                               Ui.WhenOpen(Of WIN_QUATEVIK_UP_Deploy)(Sub(g) Find(Of Button)(g, "BTN_Cancel").PerformClick())
                                                           End Sub)
                   result = Quatevik.UP.Globals.install(oUp, Path.Combine(dir, "up.ini"), Path.Combine(dir, "temp"), "en")
               End Sub)
        Assert.Equal(2, licences)
        ' The licence was shown twice. Cancelling makes install return "", and the default folder
        ' is never created.
        Assert.Equal("", result)
        Assert.False(Directory.Exists(Path.Combine(dir, "default")))
    End Sub
    <Fact>
    Sub FilesThatAnotherProgramReadsAndABareFileNameAreStillUsed()
        Dim dir = NewDir()
        Dim app = Path.Combine(dir, "app")
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "b.txt"), "old b")
        Dim pkg = Path.Combine(dir, "update.zip")
        Put(pkg, "/up.ini", Text.Encoding.UTF8.GetBytes("ini"))
        ' The package is held open by another reader with FileShare.Read, and the create must
        ' still be able to read from it.
        Using reader As New FileStream(pkg, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.True(New Quatevik_Up_Ops_CRT("up.ini", "up.ini").doTask(pkg, app))
        End Using
        Using reader As New FileStream(Path.Combine(app, "b.txt"), FileMode.Open, FileAccess.Read, FileShare.Read)
            ' ZIP_Save must still copy b.txt into the package while another reader holds b.txt
            ' open.
            Assert.True(ZIP_Save(pkg, Path.Combine(app, "b.txt"), "saved/b.txt"))
        End Using
        Assert.Equal("old b", Entry(pkg, "/saved/b.txt"))
        Dim cwd = Environment.CurrentDirectory
        ' A bare target name "up.ini" is resolved against the current directory. The Finally
        ' restores that directory for the later tests.
        Environment.CurrentDirectory = dir
        Try
            Assert.True(ZIP_Load(pkg, "up.ini", "/up.ini"))
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        Assert.Equal({"ini", "ini"}, {File.ReadAllText(Path.Combine(app, "up.ini")), File.ReadAllText(Path.Combine(dir, "up.ini"))})
    End Sub

    <Fact>
    Sub APackageWhoseUpXmlIsBrokenIsClosedAgain()
        Dim pkg = Path.Combine(NewDir(), "update.zip")
        Put(pkg, "/up.xml", Text.Encoding.UTF8.GetBytes("<Quatevik_Up><Ops>"))
        Dim oUp As New Quatevik_Up()
        oUp.setFileName(pkg)
        ' Truncated XML makes load throw XmlException.
        Assert.Throws(Of Xml.XmlException)(Sub() oUp.load())
        ' This Put opens the package again, which works only if load closed the package when it
        ' threw.
        Put(pkg, "/files/a.txt", {1})
    End Sub
End Class
