''' <summary>
''' Holds one row as an ordered list of cells, exports their contents as strings, and can reset
''' every cell to a new empty cell.
''' </summary>
Public Class Quatevik_Data_Line
    Public ary_clCell As List(Of Quatevik_Data_Cell)


    Public Function lineClear() As Boolean
        Dim i As Integer


        For i = 0 To ary_clCell.Count - 1
            ' Each slot gets a new cell object rather than emptying the old one, so the count
            ' stays the same.
            ary_clCell(i) = New Quatevik_Data_Cell()
        Next

        lineClear = True
    End Function

    Public Function toLstOfStr() As List(Of String)
        Dim rslt As List(Of String)

        rslt = New List(Of String)

        For i As Integer = 0 To ary_clCell.Count - 1
            rslt.Add(ary_clCell(i).getString)
        Next

        toLstOfStr = rslt
    End Function

#Region "CONSTRUCTOR"
    Public Sub New()
        ary_clCell = New List(Of Quatevik_Data_Cell)
    End Sub

    Public Sub New(ByVal nSize As Integer)
        Dim i As Integer = 0

        ary_clCell = New List(Of Quatevik_Data_Cell)

        ' With zero or a negative size, the line keeps the empty list built just above.
        If nSize > 0 Then
            ary_clCell = New List(Of Quatevik_Data_Cell)(nSize)

            While i < nSize
                ary_clCell.Add(New Quatevik_Data_Cell())
                i = i + 1
            End While

            lineClear()
        End If
    End Sub

#End Region
End Class
