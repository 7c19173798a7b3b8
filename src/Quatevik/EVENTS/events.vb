Namespace Quatevik.EVENTS
Public Module events

#Region " -> Delegates "
    ''' <summary>
    ''' Raised with a list of strings (e.g. LAY_QUATEVIK_DTB_Query.eList).
    ''' </summary>
    Public Delegate Sub QUATEVIK_EVENT_LIST(ByVal sender As Object, ByVal e As QuatevikListEventArgs)

    ''' <summary>
    ''' Raised when a layout asks to be closed (eQuit).
    ''' </summary>
    Public Delegate Sub QUATEVIK_EVENT_EXIT(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Raised when an editor asks to be deleted (eDelete).
    ''' </summary>
    Public Delegate Sub QUATEVIK_EVENT_DELETE(ByVal sender As Object, ByVal e As EventArgs)
#End Region

End Module
End Namespace
