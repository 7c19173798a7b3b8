''' <summary>
''' Opens one of the tools library's windows with the library's own constructor. The first argument
''' names the window, the next ones the files it works on.
''' </summary>
Module Example
    <STAThread>
    Sub Main(args As String())
        Dim file = If(args.Length > 1, args(1), "")
        Select Case If(args.Length > 0, args(0), "")
            Case "dgv" : Application.Run(New WIN_QUATEVIK_DGV_Editor())
            Case "xml" : Application.Run(New WIN_QUATEVIK_XML_Analyzer(file))
            Case Else : Console.WriteLine("Example <window> [file...]; windows: dgv, xml <file.xml>")
        End Select
    End Sub
End Module
