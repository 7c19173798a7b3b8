Imports Quatevik.FTP

''' <summary>
''' The FTP jobs against vsftpd on 127.0.0.1 (FtpServer): the connection window, size, list,
''' downloads of a file and of a folder, and the saved connections of an INI file.
''' </summary>
<Collection("vsftpd")>
Public Class FtpTests

    Private Shared Function Served(name As String) As Byte()
        Return File.ReadAllBytes(Path.Combine(FtpServer.Root(), name))
    End Function

    <Fact>
    Sub TheChosenConnectionSizesListsAndDownloadsAFileAndAFolder()
        Dim dir = NewDir()
        Dim ini = Path.Combine(dir, "ftp.ini")
        ' Timeout 0 is "no timeout".
        File.WriteAllText(ini, "[ftp_connection0]" & vbLf & "name=Docs" & vbLf & "msg=The docs folder" & vbLf & "srv=127.0.0.1:2126/docs/" & vbLf & "usr=anonymous" & vbLf & "out=0" & vbLf &
                               "[ftp_connection1]" & vbLf & "name=Root" & vbLf & "msg=All the files" & vbLf & "srv=127.0.0.1:2126" & vbLf & "usr=anonymous" & vbLf & "pwd=guest" & vbLf & "out=0" & vbLf)
        ' These are declared outside the lambda so that values gathered on the open window can
        ' still be asserted once it has closed.
        Dim oFTP As QUATEVIK_FTP = Nothing
        Dim names As String() = Nothing
        Dim desc = ""
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_FTP_Connexion(ini)
                       Ui.WhenOpen(Of WIN_QUATEVIK_FTP_Connexion)(Sub(f)
                                                                       Dim combo = Find(Of ComboBox)(f, "COMBO_FTP")
                                                                       names = combo.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()
                                                                       ' Index 1 is the second section, "Root", so the
                                                                       ' description read next must be that entry's msg and
                                                                       ' not the first entry's.
                                                                       combo.SelectedIndex = 1
                                                                       desc = Find(Of TextBox)(f, "TXT_Desc_DTB").Text
                                                                       Find(Of Button)(f, "BTN_Connection").PerformClick()
                                                                   End Sub)
                       ' ShowDialog blocks until the window closes, so the chosen connection can
                       ' only be read after it returns.
                       w.ShowDialog()
                       oFTP = w.getTheSelectedFTP()
                   End Using
               End Sub)
        Assert.Equal({"Docs", "Root"}, names)
        Assert.Equal("All the files", desc)
        ' The saved server has no scheme and no trailing slash, and the connection's Url still
        ' equals FtpServer.Url, so both are added when the entry is read.
        Assert.Equal(FtpServer.Url, oFTP.getUrl())

        ' The expected size comes from the served file on disk, so the test does not depend on
        ' that file's contents.
        Assert.Equal(CLng(Served("data.txt").Length), oFTP.getFileSize("data.txt"))
        ' Sorting makes the check independent of the server's listing order; "sub" is a folder and
        ' still appears among the names.
        Assert.Equal({"a.txt", "sub"}, oFTP.getListOfFiles("docs/").OrderBy(Function(s) s).ToArray())

        Dim bar As New ProgressBar()
        Assert.True(oFTP.ImportFile("data.txt", Path.Combine(dir, "data.txt"), bar))
        Assert.Equal(Served("data.txt"), File.ReadAllBytes(Path.Combine(dir, "data.txt")))
        ' The download sets the bar's Maximum to 100, whatever the file's size.
        Assert.Equal(100, bar.Maximum)

        Dim copy = Path.Combine(dir, "docs")
        Assert.True(oFTP.ImportFiles("docs/", copy, New ProgressBar(), bar))
        ' Substring(copy.Length + 1) drops the target folder and its separator, so
        ' "<copy>/sub/b.txt" becomes "sub/b.txt" and the subfolder is kept as a subfolder.
        Assert.Equal({"a.txt", Path.Combine("sub", "b.txt")}, Directory.GetFiles(copy, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(copy.Length + 1)).OrderBy(Function(s) s).ToArray())
        Assert.Equal(Served("docs/sub/b.txt"), File.ReadAllBytes(Path.Combine(copy, "sub", "b.txt")))

        ' A file that is not there: no size, and no download.
        Assert.Equal(-1L, oFTP.getFileSize("missing.txt"))
        ' No progress bar is passed here, so that argument can be left out.
        Assert.False(oFTP.ImportFile("missing.txt", Path.Combine(dir, "missing.txt")))
        ' A failed download leaves no empty local file behind.
        Assert.False(File.Exists(Path.Combine(dir, "missing.txt")))
        ' The connection's password goes only with its own requests.
        Assert.NotEqual("guest", DirectCast(Net.WebRequest.Create(FtpServer.Url).Credentials, Net.NetworkCredential).Password)
    End Sub

    <Fact>
    Sub AFolderComesIntoARelativeLocalFolder()
        Dim oFTP As New QUATEVIK_FTP("127.0.0.1:2126", "anonymous", "guest")
        Dim cwd = Environment.CurrentDirectory
        ' The current directory is process-wide, so it is moved into a fresh folder for the
        ' relative target and restored in Finally, even when an assert fails.
        Environment.CurrentDirectory = NewDir()
        Try
            Ui.Run(Sub()
                       Using Ui.Answer("OK", True)
                           Assert.True(oFTP.ImportFiles("docs/", "local", New ProgressBar(), New ProgressBar()))
                       End Using
                   End Sub)
            ' Substring(6) strips "local" (5 characters) plus the separator, so "local/sub/b.txt"
            ' becomes "sub/b.txt".
            Assert.Equal({"a.txt", Path.Combine("sub", "b.txt")}, Directory.GetFiles("local", "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(6)).OrderBy(Function(f) f).ToArray())
        Finally
            Environment.CurrentDirectory = cwd
        End Try
    End Sub

    <Fact>
    Sub AListingLongerThanOneReadComesWhole()
        Dim many = Path.Combine(FtpServer.Root(), "many")
        ' The 000 padding makes string order match numeric order ("many-file-007.txt" sorts before
        ' "many-file-010.txt"), so the sorted listing can equal names as built.
        Dim names = Enumerable.Range(0, 300).Select(Function(i) $"many-file-{i:000}.txt").ToArray()
        Directory.CreateDirectory(many)
        Try
            For Each n In names
                File.WriteAllText(Path.Combine(many, n), "")
            Next
            Assert.Equal(names, New QUATEVIK_FTP("127.0.0.1:2126", "anonymous", "guest").getListOfFiles("many/").OrderBy(Function(f) f).ToArray())
        Finally
            ' The folder sits inside the served root, and another test expects the root's folders
            ' to be exactly docs and img, so it is removed even when the assert fails.
            Directory.Delete(many, True)
        End Try
    End Sub

    <Fact>
    Sub SavedConnectionsReadBackWhole()
        Dim ini = Path.Combine(NewDir(), "ftp.ini")
        File.WriteAllText(ini, "")
        Assert.True(iniConnectionsWrite(ini, "Docs", "127.0.0.1:2126/docs/", "anonymous", "x", 0, 0))
        Assert.True(iniConnectionsWrite(ini, "Root", "ftp://127.0.0.1:2126", "reader", "secret", 1500, 1, "All the files"))
        ' Index 1 is the second write, so entries are numbered from 0 in the order they were
        ' written.
        Dim oFTP = iniConnectionsGetN(ini, 1)
        Assert.Equal(FtpServer.Url, oFTP.getUrl())
        Assert.Equal("reader", oFTP.getUser())
        Assert.Equal(1500, oFTP.getTimeout())
        Assert.Equal("ftp://127.0.0.1:2126/docs/", iniConnectionsGetN(ini, 0).getUrl())
        ' Only a saved name makes a connection; no choice gives none.
        Assert.Null(iniConnectionsGetN(ini, 2))
        Assert.Null(iniConnectionsGetN(ini, -1))
        ' A blank ini path is refused instead of written.
        Assert.False(iniConnectionsWrite(" ", "Docs", "127.0.0.1", "a", "b", 0, 0))
    End Sub

    <Fact>
    Sub FoldersAreTheListedNamesThatHaveNoSize()
        Dim oFTP As New QUATEVIK_FTP("127.0.0.1:2126", "anonymous", "guest")
        Assert.Equal({"docs", "img"}, oFTP.getListOfTrueFolders().OrderBy(Function(s) s).ToArray())
        Assert.Equal({"data.txt", "readme.txt"}, oFTP.getListOfTrueFiles().OrderBy(Function(s) s).ToArray())
        ' Nothing and a blank name give different negative codes (-2 and -3), both distinct from
        ' the -1 of a missing file.
        Assert.Equal(-2L, oFTP.getFileSize(Nothing))
        Assert.Equal(-3L, oFTP.getFileSize(" "))
    End Sub

    <Fact>
    Sub ConfirmFileKeepsALocalFileAndDownloadsOnlyAMissingOne()
        Dim oFTP As New QUATEVIK_FTP("127.0.0.1:2126", "anonymous", "guest")
        Dim local = Path.Combine(NewDir(), "readme.txt")
        ' With no FTP connection, a missing local file gives an empty string.
        Assert.Equal("", confirmFile(local, "readme.txt"))
        Assert.Equal(local, confirmFile(local, "readme.txt", oFTP))
        Assert.Equal(Served("readme.txt"), File.ReadAllBytes(local))
        File.WriteAllText(local, "kept")
        ' The local file now differs from the served one and is still kept, so only a missing file
        ' is downloaded.
        Assert.Equal(local, confirmFile(local, "readme.txt", oFTP))
        Assert.Equal("kept", File.ReadAllText(local))
    End Sub
    <Fact>
    Sub AConnectionWhoseLogoIsMissingStillOpens()
        Dim dir = NewDir()
        Dim ini = Path.Combine(dir, "ftp.ini")
        ' The img entry names a file that was never created.
        File.WriteAllText(ini, "[ftp_connection0]" & vbLf & "name=Docs" & vbLf & "msg=The docs folder" & vbLf & "img=" & Path.Combine(dir, "missing.png") & vbLf & "srv=127.0.0.1:2126/docs/" & vbLf)
        Dim desc = ""
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_FTP_Connexion(ini)
                       ' The window is never shown; the description is already filled once the
                       ' constructor returns.
                       desc = Find(Of TextBox)(w, "TXT_Desc_DTB").Text
                   End Using
               End Sub)
        Assert.Equal("The docs folder", desc)
    End Sub
End Class
