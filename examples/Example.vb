''' <summary>
''' Opens one of the tools library's windows with the library's own constructor. The first argument
''' names the window, the next ones the files it works on.
''' </summary>
Module Example
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread; without STAThread,
    ''' features such as the clipboard and common dialogs do not work.
    ''' </summary>
    <STAThread>
    Sub Main(args As String())
        ' With fewer than two arguments the file is the empty string, and each window below gets
        ' that empty string as its file.
        Dim file = If(args.Length > 1, args(1), "")
        ' An empty or unknown first argument falls through to Case Else, which only prints the
        ' usage line.
        Select Case If(args.Length > 0, args(0), "")
            Case "dgv" : Application.Run(New WIN_QUATEVIK_DGV_Editor())
            Case "ftp" : Dim ftp As New WIN_QUATEVIK_FTP_Connexion(file) : ftp.ShowDialog()
                ' ShowDialog blocks until the FTP window closes. Only then is the chosen
                ' connection asked to import, and only when a remote and a local folder were both
                ' given, which is four arguments in all.
                If ftp.getTheSelectedFTP() IsNot Nothing AndAlso args.Length > 3 Then ftp.getTheSelectedFTP().ImportFiles(args(2), args(3))
            ' The ini path defaults to up.ini and is made absolute against the current directory
            ' before install receives it.
            Case "install" : Console.WriteLine(Quatevik.UP.Globals.install(New Quatevik.UP.Quatevik_Up(file, ""), IO.Path.GetFullPath(If(args.Length > 2, args(2), "up.ini"))))
            ' The last argument is True unless a fourth argument equals "undo". For example,
            ' "progress pkg dir undo" passes False, and "progress pkg dir" passes True.
            Case "progress" : Application.Run(New WIN_QUATEVIK_UP_Progression(New Quatevik.UP.Quatevik_Up(file, args(2)), args.Length < 4 OrElse args(3) <> "undo"))
            Case "connexion"
                Dim w As New WIN_QUATEVIK_DTB_Connexion(file) : Application.Run(w)
                ' Application.Run returns only after the window closes, so the connection read
                ' here is the one still selected when it closed.
                If w.getTheSelectedConnection() IsNot Nothing Then Console.WriteLine("Connected to " & w.getTheSelectedConnection().getName() & ": " & w.getTheSelectedConnection().open())
            Case "manager" : Application.Run(New WIN_QUATEVIK_DTB_Management())
            Case "query" : Application.Run(New WIN_QUATEVIK_DTB_Query(New Quatevik.DTB.Quatevik_DTB_Connexion("", "", If(args.Length > 2, args(2), ""), file, "sql_server_ce")))
            Case "designer" : Application.Run(New WIN_QUATEVIK_DTB_Conception(New Quatevik.DTB.Quatevik_DTB_Schema(file), file))
            Case "codemaker" : Application.Run(New WIN_QUATEVIK_DTB_Code_Maker(New List(Of Quatevik.DTB.Quatevik_DTB_CODE_MAKER) From {New Quatevik.DTB.Quatevik_DTB_CODE_MAKER_SQL(), New Quatevik.DTB.Quatevik_DTB_CODE_MAKER_SQL_MySql(), New Quatevik.DTB.Quatevik_DTB_CODE_MAKER_SQL_POSTGRE(), New Quatevik.DTB.Quatevik_DTB_CODE_MAKER_SQL_SqlServer(), New Quatevik.DTB.Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE(), New Quatevik.DTB.Quatevik_DTB_CODE_MAKER_VB_NET_QUATEVIK()}))
            Case "xml" : Application.Run(New WIN_QUATEVIK_XML_Analyzer(file))
            Case Else : Console.WriteLine("Example <window> [file...]; windows: dgv, xml <file.xml>, ftp <ini> [folder local-folder], install <package> [ini], progress <package> <folder> [undo], connexion <ini>, manager, query <sdf> [password], designer <schema.xml>, codemaker")
        End Select
    End Sub
End Module
