Imports Quatevik.MSG

''' <summary>
''' Shows one message: its title and text in one language and its image.
''' </summary>
Public Class LAY_QUATEVIK_MSG

    '#############################################################################################################################
    Public Function init(ByRef oQuatevik_Msg As Quatevik_Msg, ByVal sLang As String) As Boolean
        If IsNothing(oQuatevik_Msg) Then
            Return False
        End If
        If IsNothing(sLang) Then
            Return False
        End If

        ' The image file is the message's path and image name joined as they are, as confirmeIMG
        ' reads them.
        Return Me.plots(oQuatevik_Msg.getTitle(sLang), oQuatevik_Msg.getText(sLang), oQuatevik_Msg.getPath() & oQuatevik_Msg.getImg())
    End Function

    Protected Function plots(ByVal sTitle As String, ByVal sText As String, ByVal sImage As String) As Boolean
        Me.LAB_Title.Text = sTitle
        Me.TXT_Msg.Text = sText

        ' Without an image file the picture stays empty.
        Me.IMG_Msg.Image = Nothing
        If IO.File.Exists(sImage) Then
            Me.IMG_Msg.ImageLocation = sImage
            Me.IMG_Msg.Load()
        End If
        Return True
    End Function

    '#############################################################################################################################
    Public Sub New(ByVal sTitle As String, ByVal sText As String, ByVal sImage As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.plots(sTitle, sText, sImage)
    End Sub
End Class
