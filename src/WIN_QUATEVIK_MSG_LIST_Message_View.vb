Imports Quatevik.MSG

''' <summary>
''' Lists the messages (.msg files) found in a folder and shows the chosen one in one language.
''' A message names its image relative to that folder, as UP.Globals.install extracts it; a missing
''' image is fetched by FTP when a connection was handed in.
''' </summary>
Public Class WIN_QUATEVIK_MSG_LIST_Message_View
    Protected LAY_Msg As LAY_QUATEVIK_MSG
    Protected oFTP As Quatevik.FTP.QUATEVIK_FTP
    Protected sFolder As String
    Protected sLanguage As String
    Protected lst_oMsgs As New List(Of Quatevik_Msg)

    '#############################################################################################################################
    ''' <summary>
    ''' Loads every .msg file of the folder and its subfolders, in name order, and shows the one at
    ''' nSelected (the first for 0).
    ''' </summary>
    Public Function init(ByVal oQuatevik_FTP As Quatevik.FTP.QUATEVIK_FTP, ByVal sMsgFolder As String, ByVal sLang As String, ByVal nSelected As Integer) As Boolean
        Dim lst_sFiles As List(Of String)
        Dim oMsg As Quatevik_Msg
        Dim i As Integer = 0

        If NoSpace(sMsgFolder) = "" Then
            Return False
        End If
        If IsNothing(sLang) Then
            Return False
        End If

        Me.oFTP = oQuatevik_FTP
        Me.sFolder = sMsgFolder
        Me.sLanguage = sLang
        Me.lst_oMsgs.Clear()
        Me.LIST_Msg.Items.Clear()

        lst_sFiles = FILES_GetFilesFromDirectoryAndSub(sMsgFolder)
        lst_sFiles.Sort()
        While i < lst_sFiles.Count
            If lst_sFiles(i).EndsWith(".msg") Then
                oMsg = New Quatevik_Msg(lst_sFiles(i))
                oMsg.setPath(sMsgFolder & "/" & oMsg.getPath())
                Me.lst_oMsgs.Add(oMsg)
                ' A message without a title in this language is listed by its file name.
                If oMsg.getTitle(sLang) = "" Then
                    Me.LIST_Msg.Items.Add(IO.Path.GetFileName(lst_sFiles(i)))
                Else
                    Me.LIST_Msg.Items.Add(oMsg.getTitle(sLang))
                End If
            End If
            i += 1
        End While

        If nSelected < 0 Or nSelected >= Me.LIST_Msg.Items.Count Then
            Return False
        End If
        Me.LIST_Msg.SelectedIndex = nSelected
        Return True
    End Function

    Protected Function showMessage(ByVal nIndex As Integer) As Boolean
        Dim oMsg As Quatevik_Msg

        If nIndex < 0 Or nIndex >= Me.lst_oMsgs.Count Then
            Return False
        End If
        oMsg = Me.lst_oMsgs(nIndex)

        ' confirmeIMG keeps an image already there and otherwise downloads it from the message's
        ' FTP paths.
        If oMsg.getImg() <> "" And Not IsNothing(Me.oFTP) Then
            oMsg.confirmeIMG(Me.oFTP)
        End If
        Return Me.LAY_Msg.init(oMsg, Me.sLanguage)
    End Function

    '#############################################################################################################################
    Private Sub LIST_Msg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LIST_Msg.SelectedIndexChanged
        Me.showMessage(Me.LIST_Msg.SelectedIndex)
    End Sub
    Private Sub BTN_Quit_Click(sender As Object, e As EventArgs) Handles BTN_Quit.Click
        Me.Close()
    End Sub

    '#############################################################################################################################
    Public Sub New(ByVal oQuatevik_FTP As Quatevik.FTP.QUATEVIK_FTP, ByVal sMsgFolder As String, ByVal sLang As String, ByVal nSelected As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.LAY_Msg = New LAY_QUATEVIK_MSG("", "", "")
        Me.LAY_Msg.Dock = DockStyle.Fill
        Me.PNL_MSG.Controls.Add(Me.LAY_Msg)

        Me.init(oQuatevik_FTP, sMsgFolder, sLang, nSelected)
    End Sub
End Class
