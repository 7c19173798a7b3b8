' Event arguments carrying a string list that starts empty; setLst may replace it and getLst
' returns the held list.
Namespace Quatevik.EVENTS
Public Class QuatevikListEventArgs
    Inherits EventArgs

#Region " -> Protected Fields "
    Protected lst_s As List(Of String)
#End Region

#Region " -> Constructor "
    Sub New()
        lst_s = New List(Of String)


    End Sub
#End Region

    Public Function setLst(ByRef lst_sNewList As List(Of String)) As Boolean
        If Quatevik_Tools.IsSomething(lst_sNewList) Then
            ' Stores the caller's list reference, so later changes to it show through getLst.
            lst_s = lst_sNewList
            Return True
        End If
        Return False
    End Function

    Public Function getLst() As List(Of String)
        Return lst_s
    End Function
End Class
End Namespace
