''' <summary>
''' Hosts a LAY_XML_Analyzer control, built for a given file name, inside the PNL_XML_Analyser
''' panel. The form closes when that control raises its eQuit event.
''' </summary>
Public Class WIN_QUATEVIK_XML_Analyzer
    Protected oLAY_XML_Analyser As LAY_XML_Analyzer = Nothing

    Public Function init(ByVal sFilename As String) As Boolean
        oLAY_XML_Analyser = New LAY_XML_Analyzer(sFilename)
        oLAY_XML_Analyser.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        ' Starting at the panel's size with all four sides anchored keeps the control filling the
        ' panel as the form resizes.
        oLAY_XML_Analyser.Size = PNL_XML_Analyser.Size
        ' The quit handler is attached to each new control so that its eQuit closes this form.
        AddHandler oLAY_XML_Analyser.eQuit, AddressOf HANDLER_Quit
        PNL_XML_Analyser.Controls.Clear()
        PNL_XML_Analyser.Controls.Add(oLAY_XML_Analyser)
        Return True
    End Function

    '#############################################################################################################################
    Public Sub HANDLER_Quit(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    '#############################################################################################################################
    Private Sub New()
        InitializeComponent()
        Me.init("")
    End Sub
    ''' <summary>
    ''' With no argument, an empty file name is passed to the analyzer.
    ''' </summary>
    Public Sub New(Optional ByVal sFilename As String = "")
        InitializeComponent()
        Me.init(sFilename)
    End Sub
End Class
