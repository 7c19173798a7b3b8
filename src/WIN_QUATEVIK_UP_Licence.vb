' Shows a licence or message step in a wizard and records which of the Previous, Next or Cancel
' buttons closed it. The message itself is shown by a LAY_QUATEVIK_MSG control that the
' constructors place in PNL_MSG; init then passes it the message object and language. Each button
' handler sets the bCancel and bNext flags and then closes the form. The caller reads those flags
' through getCancelStatus and getNextStatus after the form has closed. Next closes the form only
' when CHK_Agree is ticked.
Imports Quatevik.MSG

Public Class WIN_QUATEVIK_UP_Licence
    ''' <summary>
    ''' Created in both constructors before init runs, because init calls its init directly and
    ''' needs it to exist.
    ''' </summary>
    Protected LAY_Msg As LAY_QUATEVIK_MSG
    Protected oMsg As Quatevik_Msg
    Protected sLanguage As String
    ''' <summary>
    ''' Together with bNext this encodes three outcomes: Cancel (True, False), Next (False, True)
    ''' and Previous (False, False).
    ''' </summary>
    Protected bCancel As Boolean
    Protected bNext As Boolean

    '#############################################################################################################################
    Public Function setEnable(ByVal bValue As Boolean) As Boolean
        If IsNothing(bValue) Then
            Return False
        End If
        Me.BTN_Previous.Enabled = bValue
        Return True
    End Function
    ''' <summary>
    ''' Each text setter returns False on Nothing and leaves the button text unchanged.
    ''' </summary>
    Public Function setPreviousText(ByVal sStr As String) As Boolean
        If IsNothing(sStr) Then
            Return False
        End If
        Me.BTN_Previous.Text = sStr
        Return True
    End Function
    Public Function setNextText(ByVal sStr As String) As Boolean
        If IsNothing(sStr) Then
            Return False
        End If
        Me.BTN_Next.Text = sStr
        Return True
    End Function
    Public Function setCancelText(ByVal sStr As String) As Boolean
        If IsNothing(sStr) Then
            Return False
        End If
        Me.BTN_Cancel.Text = sStr
        Return True
    End Function

    '#############################################################################################################################
    Public Function getEnable() As Boolean
        Return Me.BTN_Previous.Enabled
    End Function
    Public Function getBTNPreviousText() As String
        Return Me.BTN_Previous.Text
    End Function
    Public Function getBTNNextText() As String
        Return Me.BTN_Next.Text
    End Function
    Public Function getBTNCancelText() As String
        Return Me.BTN_Cancel.Text
    End Function
    Public Function getCancelStatus() As Boolean
        Return Me.bCancel
    End Function
    Public Function getNextStatus() As Boolean
        Return Me.bNext
    End Function

    '#############################################################################################################################
    Public Function init(ByRef oQuatevik_Msg As Quatevik_Msg, ByVal sLang As String) As Boolean
        If IsNothing(oQuatevik_Msg) Then
            Return False
        End If
        If IsNothing(sLang) Then
            Return False
        End If

        Me.sLanguage = sLang
        Me.oMsg = oQuatevik_Msg

        Return Me.LAY_Msg.init(oMsg, sLanguage)
    End Function

    '#############################################################################################################################
    Protected Function goPrevious() As Boolean
        ' Clearing both flags is what tells Previous apart from Cancel for the caller.
        Me.bCancel = False
        Me.bNext = False
        Me.Close()
        Return True
    End Function
    Protected Function goNext() As Boolean
        ' When the box is unticked the flags are not touched and the form stays open, so the user
        ' can tick it and press Next again.
        If Not CHK_Agree.Checked Then
            MsgBox("You must agree the terms to continu !", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "We don't think so ...")
            Return False
        End If
        Me.bCancel = False
        Me.bNext = True
        Me.Close()
        Return True
    End Function
    Protected Function goCancel() As Boolean
        Me.bCancel = True
        Me.bNext = False
        Me.Close()
        Return True
    End Function

    '#############################################################################################################################
    Private Sub BTN_Previous_Click(sender As Object, e As EventArgs) Handles BTN_Previous.Click
        Me.goPrevious()
    End Sub
    Private Sub BTN_Next_Click(sender As Object, e As EventArgs) Handles BTN_Next.Click
        Me.goNext()
    End Sub
    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        Me.goCancel()
    End Sub

    '#############################################################################################################################
    Private Sub New()
        InitializeComponent()

        Me.sLanguage = ""
        ' Cancel is the default outcome, so closing the window any other way reads as a cancel.
        Me.bCancel = True
        Me.bNext = False
        ' Placeholder title and text, shown until init supplies the real message.
        Me.LAY_Msg = New LAY_QUATEVIK_MSG("Titre", "Msg", "")
        ' Anchoring all four sides makes the control stretch with PNL_MSG when the form is
        ' resized.
        Me.LAY_Msg.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        Me.PNL_MSG.Controls.Add(Me.LAY_Msg)
    End Sub
    Public Sub New(ByRef oQuatevik_Msg As Quatevik_Msg, ByVal sLang As String)
        InitializeComponent()

        Me.sLanguage = ""
        Me.bCancel = True
        Me.bNext = False
        Me.LAY_Msg = New LAY_QUATEVIK_MSG("Titre", "Msg", "")
        Me.LAY_Msg.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        Me.PNL_MSG.Controls.Add(Me.LAY_Msg)

        ' The result of init is ignored, so invalid arguments still give a working form showing
        ' the placeholder message.
        Me.init(oQuatevik_Msg, sLang)
    End Sub
End Class
