Imports System.ComponentModel

''' <summary>
''' A DataGridView cell for display of Date values
''' </summary>
Public Class DataGridViewDateCell
    Inherits DataGridViewImageCell

    ''' <summary>
    ''' When False, SetValue stores the raw text and Paint reformats it; when True, SetValue
    ''' reformats on store and Paint draws the stored text as is.
    ''' </summary>
    Protected bChangeFormat As Boolean = False
    Public Property changeFormat() As Boolean
        Get
            Return bChangeFormat
        End Get
        Set(ByVal value As Boolean)
            If IsSomething(value) Then
                bChangeFormat = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' With changeFormat on, a value of 8 or more characters without "/" is read as yyyyMMdd and
    ''' stored as dd/MM/yyyy. For example, "12345678" becomes "78/56/1234". Shorter values are
    ''' stored as an empty string.
    ''' </summary>
    Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
        Dim sValue As String
        sValue = ""
        If bChangeFormat = False Then
            Return MyBase.SetValue(rowIndex, value)
        End If
        sValue = "" & value
        If sValue.Length >= 8 Then
            ' A value that already contains "/" counts as formatted and is kept unchanged.
            If sValue.Contains("/") = False Then
                ' Right takes the last two characters, while Mid and Left count from the start. So
                ' only an 8-character value maps cleanly to day, month and year.
                sValue = Microsoft.VisualBasic.Strings.Right(sValue, 2) & "/" & _
                Microsoft.VisualBasic.Strings.Mid(sValue, 5, 2) & "/" & _
                Microsoft.VisualBasic.Strings.Left(sValue, 4)
            End If
        Else
            sValue = ""
        End If

        Return MyBase.SetValue(rowIndex, sValue)
    End Function
    ''' <summary>
    ''' This function is called to get a value which depends
    ''' on the cell value and the current row and cell style.
    ''' In our case, we just return a small rectangle as
    ''' placeholder because we'll use this cell's PAINT
    ''' method to paint the cell's graphics.
    ''' </summary>
    Protected Overrides Function GetFormattedValue( _
     ByVal value As Object, _
    ByVal rowIndex As Integer, _
    ByRef cellStyle As DataGridViewCellStyle, _
    ByVal valueTypeConverter As TypeConverter, _
    ByVal formattedValueTypeConverter As TypeConverter, _
    ByVal context As DataGridViewDataErrorContexts) _
           As Object

        'We'll use a small 1x1-pixel bitmap as place holder for the cell
        Static placeholder As New Bitmap(1, 1, Imaging.PixelFormat.Format32bppArgb)
        ' Static keeps one placeholder bitmap per cell instead of allocating one on every
        ' formatting call.
        Return placeholder
    End Function


    ''' <summary>
    ''' Paint the date text in the cell.
    ''' </summary>
    Protected Overrides Sub Paint( _
    ByVal g As System.Drawing.Graphics, _
    ByVal clipBounds As System.Drawing.Rectangle, _
    ByVal cellBounds As System.Drawing.Rectangle, _
    ByVal rowIndex As Integer, _
    ByVal cellState As DataGridViewElementStates, _
    ByVal value As Object, _
    ByVal formattedValue As Object, _
    ByVal errorText As String, _
    ByVal cellStyle As DataGridViewCellStyle, _
    ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, _
    ByVal paintParts As DataGridViewPaintParts)

        Dim szValue As String = "" & value

        'Retrieve the brushes to be used to fill the cells
        Dim backBrush As Brush = New SolidBrush(cellStyle.BackColor)
        Dim foreBrush As Brush = New SolidBrush(cellStyle.ForeColor)

        ' The base paints background, borders and the placeholder image first. The text below is
        ' drawn over them.
        MyBase.Paint(g, clipBounds, cellBounds, rowIndex, _
            cellState, value, formattedValue, errorText, _
            cellStyle, advancedBorderStyle, paintParts)

        If szValue.Length >= 8 Then
            ' Filling the inner area, inset 2 pixels, hides the placeholder image before the text
            ' is drawn.
            g.FillRectangle(backBrush, cellBounds.X + 2, cellBounds.Y + 2, _
                            cellBounds.Width - 4, cellBounds.Height - 4)
            ' The two branches mirror SetValue: a value reformatted on store is drawn directly,
            ' and a raw yyyyMMdd value is reformatted here.
            If bChangeFormat Then
                g.DrawString(szValue, cellStyle.Font, foreBrush, _
                            cellBounds.X + 6, cellBounds.Y + 2)
            Else
                g.DrawString(Microsoft.VisualBasic.Strings.Right(szValue, 2) & "/" & _
                Microsoft.VisualBasic.Strings.Mid(szValue, 5, 2) & "/" & _
                Microsoft.VisualBasic.Strings.Left(szValue, 4), cellStyle.Font, foreBrush, _
                            cellBounds.X + 6, cellBounds.Y + 2)
            End If
        Else
            ' Values under 8 characters leave the cell blank.
            g.FillRectangle(backBrush, cellBounds.X + 2, cellBounds.Y + 2, _
                            cellBounds.Width - 4, cellBounds.Height - 4)
        End If
    End Sub

    ''' <summary>
    ''' Creates a new cell of this type.
    ''' </summary>
    Sub New()
        ValueType = GetType(String)
    End Sub
End Class


''' <summary>
''' A DataGridView column to show date values
''' </summary>
Public Class DataGridViewDateColumn
    Inherits DataGridViewImageColumn

    Sub New()
        ' New cells added to this column are created from this template.
        CellTemplate = New DataGridViewDateCell()
    End Sub
End Class
''' <summary>
''' A DataGridView cell for display of Percentage values
''' </summary>
Public Class DataGridViewProgressCell
    Inherits DataGridViewImageCell

    ''' <summary>
    ''' When True, the label is still drawn when no bar is painted, at or below Minimum.
    ''' </summary>
    Protected bText As Boolean
    Protected nMin As Integer = 0
    Protected nMax As Integer = 100
    Protected nColorP As Color = Color.FromArgb(163, 189, 242)
    Protected nColorN As Color = Color.Red
    Public Property PositiveColor() As Color
        Get
            Return nColorP
        End Get
        Set(ByVal oValue As Color)
            If Not IsNothing(oValue) Then
                nColorP = oValue
            End If
        End Set
    End Property
    Public Property NegativeColor() As Color
        Get
            Return nColorN
        End Get
        Set(ByVal oValue As Color)
            If Not IsNothing(oValue) Then
                nColorN = oValue
            End If
        End Set
    End Property
    Public Property Minimum() As Integer
        Get
            Return nMin
        End Get
        Set(ByVal oValue As Integer)
            If Not IsNothing(oValue) Then
                ' Minimum is accepted only below the current Maximum, and Maximum only above
                ' Minimum. This keeps the divisor in Paint nonzero. To move the range from 0..100
                ' to 200..300, set Maximum first, or Minimum = 200 is rejected.
                If oValue < nMax Then
                    nMin = oValue
                End If
            End If
        End Set
    End Property
    Public Property Maximum() As Integer
        Get
            Return nMax
        End Get
        Set(ByVal oValue As Integer)
            If Not IsNothing(oValue) Then
                If oValue > nMin Then
                    nMax = oValue
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' This function is called to get a value which depends
    ''' on the cell value and the current row and cell style.
    ''' In our case, we just return a small rectangle as
    ''' placeholder because we'll use this cell's PAINT
    ''' method to paint the cell's graphics.
    ''' </summary>
    Protected Overrides Function GetFormattedValue( _
     ByVal value As Object, _
    ByVal rowIndex As Integer, _
    ByRef cellStyle As DataGridViewCellStyle, _
    ByVal valueTypeConverter As TypeConverter, _
    ByVal formattedValueTypeConverter As TypeConverter, _
    ByVal context As DataGridViewDataErrorContexts) _
           As Object

        'We'll use a small 1x1-pixel bitmap as place holder for the cell
        Static placeholder As New Bitmap(1, 1, Imaging.PixelFormat.Format32bppArgb)
        Return placeholder
    End Function


    ''' <summary>
    ''' Paint the percentage graphics in the cell.
    ''' </summary>
    Protected Overrides Sub Paint( _
    ByVal g As System.Drawing.Graphics, _
    ByVal clipBounds As System.Drawing.Rectangle, _
    ByVal cellBounds As System.Drawing.Rectangle, _
    ByVal rowIndex As Integer, _
    ByVal cellState As DataGridViewElementStates, _
    ByVal value As Object, _
    ByVal formattedValue As Object, _
    ByVal errorText As String, _
    ByVal cellStyle As DataGridViewCellStyle, _
    ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, _
    ByVal paintParts As DataGridViewPaintParts)

        Dim percentage As Integer = value
        ' For example, with range 0..200 and value 50, percent is 0.25 and the label reads 25%.
        Dim percent As Single = (percentage - nMin) / (nMax - nMin)
        ' The label is a Single, so fractions show: 1/3 of the range prints as "33.33333%".
        Dim percentageLabel As Single = percent * 100.0!

        'Retrieve the brushes to be used to fill the cells
        Dim backBrush As Brush = New SolidBrush(cellStyle.BackColor)
        Dim foreBrush As Brush = New SolidBrush(cellStyle.ForeColor)

        MyBase.Paint(g, clipBounds, cellBounds, rowIndex, _
            cellState, value, formattedValue, errorText, _
            cellStyle, advancedBorderStyle, paintParts)
        Dim oCol As Color
        ' The negative colour applies only when the range allows negatives and the value lies
        ' below its midpoint. With range -100..100, a value of -20 gives 40% and is drawn red.
        If nMin < 0 And percentageLabel < 50.0! Then
            oCol = nColorN
        Else
            oCol = nColorP
        End If
        ' Only a value above Minimum paints a bar.
        If percent > 0 Then
            'Declare the brushes that will be used to fill the graph
            Dim myBrush As Brush = New SolidBrush(oCol)

            'Scale the width of the progress graph
            g.FillRectangle(myBrush, _
                            cellBounds.X + 2, _
                            cellBounds.Y + 2, _
                            Convert.ToInt32((percent * cellBounds.Width - 4)), _
                            cellBounds.Height - 4)


            'Write the percentage after painting the background and the rectangle


            g.DrawString(percentageLabel.ToString & "%", _
                        cellStyle.Font, foreBrush, _
                        cellBounds.X + 6, _
                        cellBounds.Top + 2)
        ElseIf bText Then
            Dim bRow As Boolean
            ' CurrentCell can be Nothing, so it is checked before reading its row. The current row
            ' draws the label in the selection fore colour.
            bRow = (Not (DataGridView.CurrentCell Is Nothing)) AndAlso _
                    DataGridView.CurrentCell.RowIndex = rowIndex
            If bRow Then
                g.DrawString(percentageLabel.ToString & "%", cellStyle.Font, _
                                             New SolidBrush(cellStyle.SelectionForeColor), _
                                             cellBounds.X + 6, _
                                             cellBounds.Top + 2)
            Else
                g.DrawString(percentageLabel.ToString & "%", _
                            cellStyle.Font, foreBrush, _
                            cellBounds.X + 6, _
                            cellBounds.Top + 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a new cell of this type.
    ''' </summary>
    Sub New()
        ValueType = GetType(Integer)
        bText = True
    End Sub
End Class


''' <summary>
''' A DataGridView column to show percentage values
''' </summary>
Public Class DataGridViewProgressColumn
    Inherits DataGridViewImageColumn

    Sub New()
        CellTemplate = New DataGridViewProgressCell()
    End Sub
End Class
