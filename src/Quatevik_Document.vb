''' <summary>
''' Prints a list of areas across pages, resuming at nCurrentDiv on each PrintPage call. When an
''' area sets HasMorePages the loop stops without advancing, so that area continues next page.
''' Failures append the area's sId to the debug text; Zero resets everything.
''' </summary>
Public Class Quatevik_Document
    Public lst_oDivs As New List(Of Quatevik_Div)

    Public nCurrentDiv As Integer = 0
    Public Function Print(ByRef e As Printing.PrintPageEventArgs, Optional ByRef sDebug As String = Nothing) As Boolean
        Dim sSSDebug As String = ""

        While nCurrentDiv < lst_oDivs.Count
            If Not lst_oDivs(nCurrentDiv).Print(e, sSSDebug) Then
                sSSDebug = sSSDebug & "For Id : " & Me.lst_oDivs(nCurrentDiv).sId & vbCr & vbCr
            End If
            If e.HasMorePages Then Exit While

            nCurrentDiv += 1

        End While
        If Not sDebug Is Nothing Then sDebug = sDebug & sSSDebug
        Return True
    End Function
    Public Function Zero() As Boolean
        For nI As Integer = 0 To lst_oDivs.Count - 1
            lst_oDivs(nI).Zero()
        Next
        nCurrentDiv = 0
        Return True
    End Function
End Class
