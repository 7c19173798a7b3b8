''' <summary>
''' Opens an XML file and hosts LAY_XML_Analyzer_Struct on its document. Save writes the edited
''' document back to the file; Quit raises eQuit for the window that holds this control.
''' </summary>
Public Class LAY_XML_Analyzer
    Protected sFilename As String = ""
    Protected xmlDocument As Xml.XmlDocument = Nothing
    Protected oLAY_Struct As LAY_XML_Analyzer_Struct = Nothing
    Public Event eQuit As Quatevik.EVENTS.events.QUATEVIK_EVENT_EXIT

    ''' <summary>
    ''' A blank or missing file gives an empty structure view and False.
    ''' </summary>
    Public Function loadFile(ByVal sName As String) As Boolean
        xmlDocument = Nothing
        If NoSpace(sName) <> "" AndAlso IO.File.Exists(sName) Then
            sFilename = sName
            xmlDocument = New Xml.XmlDocument()
            xmlDocument.Load(sFilename)
        End If
        LAB_Filename.Text = sFilename

        oLAY_Struct = New LAY_XML_Analyzer_Struct(xmlDocument)
        oLAY_Struct.Dock = DockStyle.Fill
        PNL_Struct.Controls.Clear()
        PNL_Struct.Controls.Add(oLAY_Struct)
        Return IsSomething(xmlDocument)
    End Function

    Public Function saveFile() As Boolean
        If IsNothing(xmlDocument) Then Return False
        xmlDocument.Save(sFilename)
        Return True
    End Function

    Private Sub BTN_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Save.Click
        saveFile()
    End Sub

    Private Sub BTN_Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Quit.Click
        RaiseEvent eQuit(Me, New EventArgs())
    End Sub

    Public Sub New(ByVal sFilename As String)
        ' This call is required by the designer.
        InitializeComponent()
        loadFile(sFilename)
    End Sub
End Class
