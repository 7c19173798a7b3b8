' Picks the text for one language from a list of Quatevik_Msg_Txt. FindTextIndex returns -1 for a
' null list, -2 for a null language and -3 when nothing matches. FindText turns any index out of
' range into "".
Option Strict On
Imports VB = Microsoft.VisualBasic

Imports System
Imports System.Collections.Generic
Namespace Quatevik.MSG
Public Module Globals

    Public Function FindTextIndex(ByVal lst_o As List(Of Quatevik_Msg_Txt), ByVal sLang As String) As Integer

        Dim nI As Integer = 0

        If IsNothing(lst_o) = True Then Return -1
        If IsNothing(sLang) = True Then Return -2

        Do While (nI < lst_o.Count)
            ' Only the requested language is trimmed. The stored language must match it exactly,
            ' case included.
            If lst_o(nI).getLanguage.Equals(Trim(sLang)) = True Then Return nI
            nI += 1
        Loop

        Return -3
    End Function

    Public Function FindText(ByVal lst_o As List(Of Quatevik_Msg_Txt), ByVal nIndex As Integer) As String

        If IsNothing(lst_o) = True Then Return ""
        If nIndex < 0 Then Return ""
        If nIndex >= lst_o.Count Then Return ""

        Return lst_o(nIndex).getText

    End Function

    Public Function FindText(ByVal lst_o As List(Of Quatevik_Msg_Txt), ByVal sLang As String) As String

        ' A failed search gives a negative index, so a missing language returns "".
        Return FindText(lst_o, FindTextIndex(lst_o, sLang))

    End Function

End Module
End Namespace
