Imports Quatevik.FTP
Imports Quatevik.MSG

''' <summary>
''' Messages: XML save and load with texts per language, and the image fetched by FTP.
''' </summary>
<Collection("vsftpd")>
Public Class MsgTests

    <Fact>
    Sub AMessageInTwoLanguagesIsSavedAndLoadedBack()
        Dim file = Path.Combine(NewDir(), "news.msg")
        Dim oMsg As New Quatevik_Msg()
        oMsg.setAuthor("Jane Doe")
        oMsg.setImg("logo.png")
        oMsg.setPath("img/")
        oMsg.addFTPPath("img/logo.png")
        oMsg.setTitle("en", "New version")
        oMsg.setTitle("fr", "Nouvelle version")
        ' The ampersand and angle brackets check that XML escaping survives the save and load.
        oMsg.setText("en", "Fixes & <news>")
        oMsg.setText("fr", "Corrections")
        oMsg.setActionType("URL")
        oMsg.setActionParam("http://127.0.0.1/")
        Assert.True(oMsg.save(file))

        Dim back As New Quatevik_Msg(file)
        Assert.Equal("Jane Doe", back.getAuthor())
        ' Path and image name are stored separately, and the caller joins them.
        Assert.Equal("img/" & "logo.png", back.getPath() & back.getImg())
        ' FTP paths are numbered from 0 in the order they were added.
        Assert.Equal("img/logo.png", back.getFTPPathNumber(0))
        Assert.Equal("Nouvelle version", back.getTitle("fr"))
        Assert.Equal("Fixes & <news>", back.getText("en"))
        Assert.Equal("Corrections", back.getText("fr"))
        Assert.Equal("URL", back.getActionType())
        Assert.Equal("http://127.0.0.1/", back.getActionParameters())
    End Sub

    <Fact>
    Sub ConfirmeImgFetchesTheMissingImageFromTheFirstFtpPathThatHasIt()
        Dim oFTP As New QUATEVIK_FTP("127.0.0.1:2126", "anonymous", "guest")
        ' The trailing "/" is needed because the image file is later found by plain concatenation,
        ' dir & "logo.png".
        Dim dir = NewDir() & "/"
        Dim oMsg As New Quatevik_Msg()
        oMsg.setPath(dir)
        oMsg.setImg("logo.png")
        ' The first path does not exist on the server, so the image must come from the second.
        oMsg.addFTPPath("img/missing.png")
        oMsg.addFTPPath("img/logo.png")
        Assert.True(oMsg.confirmeIMG(oFTP))
        Assert.Equal(File.ReadAllBytes(Path.Combine(FtpServer.Root(), "img", "logo.png")), File.ReadAllBytes(dir & "logo.png"))

        ' No FTP path has it: a message box says so.
        oMsg.setImg("other.png")
        ' Removing index 1 drops "img/logo.png", leaving only the missing path, so no FTP path can
        ' supply other.png.
        oMsg.delFTPPath(1)
        Dim found = True
        Ui.Run(Sub()
                   Ui.Answer("OK")
                   found = oMsg.confirmeIMG(oFTP)
               End Sub)
        Assert.False(found)
        ' Without an FTP connection there is no fetch, and the result is False.
        Assert.False(oMsg.confirmeIMG(Nothing))
    End Sub

    <Fact>
    Sub TheMessageListShowsAMessageWithItsImageFetchedByFtp()
        Dim dir = NewDir()
        Dim oMsg As New Quatevik_Msg()
        oMsg.setTitle("en", "Hello")
        oMsg.setImg("logo.png")
        oMsg.addFTPPath("img/logo.png")
        ' No local path is set on the message; the list window is given dir, and the image must
        ' land there.
        oMsg.save(Path.Combine(dir, "hello.msg"))
        Dim listed As String() = Nothing
        Ui.Run(Sub()
                   Using w As New WIN_QUATEVIK_MSG_LIST_Message_View(New QUATEVIK_FTP("127.0.0.1:2126", "anonymous", "guest"), dir, "en", 0)
                       listed = DirectCast(w.Controls.Find("LIST_Msg", True)(0), ListBox).Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()
                   End Using
               End Sub)
        ' The list shows each message by its title in the language given to the window.
        Assert.Equal({"Hello"}, listed)
        Assert.True(File.Exists(Path.Combine(dir, "logo.png")))
    End Sub

    <Fact>
    Sub ATextIsFoundByItsExactLanguage()
        Dim texts As New List(Of Quatevik_Msg_Txt) From {New Quatevik_Msg_Txt("en", "Hello"), New Quatevik_Msg_Txt("fr", "Bonjour")}
        ' The language is trimmed before matching, so " fr " finds index 1.
        Assert.Equal(1, FindTextIndex(texts, " fr "))
        Assert.Equal("Bonjour", FindText(texts, "fr"))
        ' Matching is case-sensitive: "FR" is not found and gives -3, while a Nothing list gives
        ' -1 and a Nothing language gives -2.
        Assert.Equal(-3, FindTextIndex(texts, "FR"))
        Assert.Equal("", FindText(texts, "de"))
        Assert.Equal(-1, FindTextIndex(Nothing, "en"))
        Assert.Equal(-2, FindTextIndex(texts, Nothing))
        ' A second text for a language replaces the first.
        Dim oMsg As New Quatevik_Msg()
        oMsg.setText("en", "One")
        oMsg.setText("en", "Two")
        ' Replacing keeps a single entry at index 0 instead of adding a second one.
        Assert.Equal(0, oMsg.getTextIndex("en"))
        Assert.Equal("Two", oMsg.getText("en"))
    End Sub

    <Fact>
    Sub LoadRefusesAnotherRootOrAnIncompleteMessage()
        Dim dir = NewDir()
        ' a.msg has the wrong root element; b.msg has the right root but holds only an author and
        ' an image.
        File.WriteAllText(Path.Combine(dir, "a.msg"), "<Other><Author>x</Author></Other>")
        File.WriteAllText(Path.Combine(dir, "b.msg"), "<Quatevik_Msg><Author>x</Author><Img>a.png</Img></Quatevik_Msg>")
        Assert.False(New Quatevik_Msg().load(Path.Combine(dir, "a.msg")))
        Dim oMsg As New Quatevik_Msg()
        Assert.False(oMsg.load(Path.Combine(dir, "b.msg")))
        ' A refused load leaves the message as it was, without the author it read.
        Assert.Equal("", oMsg.getAuthor())
    End Sub
    <Fact>
    Sub LoadRefusesAFileThatStartsWithADeclaration()
        Dim msg = Path.Combine(NewDir(), "c.msg")
        ' The content is otherwise a valid message, so the refusal comes from the XML declaration
        ' alone.
        File.WriteAllText(msg, "<?xml version=""1.0""?><Quatevik_Msg><Author>x</Author></Quatevik_Msg>")
        Assert.False(New Quatevik_Msg().load(msg))
    End Sub
End Class
