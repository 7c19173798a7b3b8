' Prints one rectangular text area onto a page from a PrintPage handler and can carry unprinted
' lines over to later pages. Print dispatches on nClass to PrintBody, which checks the area
' against the page margins, clips it, fills and borders it, then draws the text line by line.
' Lines left at the page bottom are kept in sContinu and resumed on the next call, so Zero has to
' run before a new print run. Problems are gathered as messages and appended to the caller's
' sDebug.
Option Compare Text

Public Class Quatevik_Div
    Public sId As String

    ''' <summary>
    ''' Selects the rendering in Print; only DIV_CLASS_Body is drawn, and any other value makes
    ''' Print return False without drawing.
    ''' </summary>
    Public nClass As Integer

    Public oRect As RectangleF
    Public sText As String
    Public oFont As Font
    Public bPageNext As Boolean
    Public bAutoExtensible As Boolean
    Public bShowBorder As Boolean
    Public bShowBKGD As Boolean
    Public oBorderPen As Pen
    Public oBKGDColor As Color
    Public oTextColor As Color

    ''' <summary>
    ''' Lines not yet printed, each followed by vbCr; when non-empty it replaces sText on the next
    ''' PrintBody call.
    ''' </summary>
    Public sContinu As String

    ''' <summary>
    ''' Y position reached after the last line handled; Zero resets it to 0.
    ''' </summary>
    Public xLastYpos As Single

    Public Function Zero() As Boolean
        sContinu = ""
        xLastYpos = 0
        Return True

    End Function
#Region "PRINT_METHODS"

    Public Function Print(ByRef e As System.Drawing.Printing.PrintPageEventArgs, Optional ByRef sDebug As String = Nothing) As Boolean
        Select Case nClass
            Case DIV_CLASS_Body
                Return PrintBody(e, sDebug)
        End Select
        Return False
    End Function
    Private Function PrintBody(ByRef e As System.Drawing.Printing.PrintPageEventArgs, Optional ByRef sDebug As String = Nothing) As Boolean
        Dim sText2 As String = sText
        If Not sContinu = "" Then
            sText2 = sContinu

        End If
        Dim Lines As String()
        Dim nCounter As Integer
        Dim bOk As Boolean = True
        Dim sMessages As String = ""
        Dim rec As RectangleF = oRect
        Dim oBackBrush As Brush = New SolidBrush(oBKGDColor)
        Dim oTextBrush As Brush = New SolidBrush(oTextColor)

        Dim xYpos As Single
        Dim xDH As Single
        Dim nHeight As Single = e.MarginBounds.Height
        Dim nWidth As Single = e.MarginBounds.Width
        Dim nX As Single = e.MarginBounds.Left
        Dim nY As Single = e.MarginBounds.Top

        ' A continuation such as "B" & vbCr & "C" & vbCr splits into "B", "C" and a trailing "",
        ' which adds one blank line height at the end.
        Lines = Split(sText2, vbCr)
        nCounter = 0
        Dim strFormat As New StringFormat

        'Under The Left !!!!
        If oRect.Left < nX Then
            bOk = False
            sMessages = sMessages & "Left Position too Left !!!" & vbCrLf
        End If

        'Over the Left
        If oRect.Left > nX + nWidth Then
            bOk = False
            sMessages = sMessages & "Left Position too Right !!!" & vbCrLf
        End If
        'Under the top
        If oRect.Top < nY Then
            bOk = False
            sMessages = sMessages & "Top Position too Height !!!" & vbCrLf
        End If
        ' Over the top
        If oRect.Top > nY + nHeight Then
            bOk = False
            sMessages = sMessages & "Top Position too Down !!!" & vbCrLf
        End If
        ' Right and bottom overflow only clip rec to the margin, and they fail only when neither
        ' bPageNext nor bAutoExtensible is set. Example: margin left 100 and width 600 with
        ' oRect.Left 500 and width 300 gives Right 800 > 700, so rec.Width becomes 200.
        If oRect.Right > nX + nWidth Then
            If Not bPageNext And Not bAutoExtensible Then bOk = False
            rec.Width = nX + nWidth - oRect.Left
            sMessages = sMessages & "Area Is Too width !!!" & vbCrLf
        End If
        If oRect.Bottom > nY + nHeight Then
            If Not bPageNext And Not bAutoExtensible Then bOk = False
            rec.Height = nY + nHeight - oRect.Top
            sMessages = sMessages & "Area Is Too Height !!!" & vbCrLf
        End If
        ' Failing here returns before any background, border or text is drawn.
        If Not bOk Then
            If Not sDebug Is Nothing Then sDebug = sDebug & sMessages
            Return False
        End If
        xYpos = rec.Top
        xDH = oFont.GetHeight(e.Graphics)
        If bShowBKGD Then
            e.Graphics.FillRectangle(oBackBrush, Rectangle.Ceiling(rec))
        End If
        If bShowBorder Then
            e.Graphics.DrawRectangle(oBorderPen, Rectangle.Ceiling(rec))

        End If
        While nCounter < Lines.Length
            ' Measuring at the clipped area width lets long lines wrap, so oLineSize.Height can
            ' span several font lines.
            Dim oLineSize As SizeF = e.Graphics.MeasureString(Lines(nCounter), oFont, CInt(rec.Width), strFormat)
            If Lines(nCounter) = "" Then
                xYpos += xDH
                xLastYpos = xYpos
            Else
                ' This limit is the page margin, not the area. With bPageNext, the current line
                ' and everything after it move to the next page undrawn, and bOk stays True. A line
                ' that does not fit even at the area top would never fit, so it is reported instead.
                If oLineSize.Height + xYpos > nHeight + nY Then
                    If bPageNext And xYpos > rec.Top Then
                        e.HasMorePages = True
                        sContinu = ""
                        While nCounter < Lines.Length
                            sContinu = sContinu & Lines(nCounter) & vbCr
                            nCounter += 1
                        End While
                    Else
                        sMessages = sMessages & "Text Is Too big !!!" & vbCrLf
                        bOk = False
                    End If
                    xLastYpos = xYpos
                    Exit While
                Else
                    ' Overrunning the area but not the page adds a message only when
                    ' bAutoExtensible is off; the line is still drawn below the area and bOk is
                    ' unchanged.
                    If oLineSize.Height + xYpos > rec.Top + rec.Height Then
                        If Not bAutoExtensible Then
                            sMessages = sMessages & "Text Is Too big !!!" & vbCrLf

                        End If
                    End If
                    e.Graphics.DrawString(Lines(nCounter), oFont, oTextBrush, New RectangleF(rec.Left, xYpos, rec.Width, oLineSize.Height))
                    xYpos += oLineSize.Height

                    xLastYpos = xYpos

                    ' Reset after each drawn line, so only the branch that saves sContinu leaves a
                    ' page break requested.
                    e.HasMorePages = False
                End If
            End If
            nCounter += 1
        End While

        ' Messages reach the caller only when a non-Nothing sDebug was passed; with the default
        ' they are dropped.
        If Not sDebug Is Nothing Then sDebug = sDebug & sMessages

        Return bOk


    End Function
#End Region


End Class
