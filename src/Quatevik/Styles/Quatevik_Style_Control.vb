' Holds a set of display settings for a control, each starting from the defaults in
' Quatevik.Styles.Consts. Settings are changed through setters that report success as a Boolean.
Namespace Quatevik.Styles
Public Class Quatevik_Style_Control

#Region "Attributes"
	'Default Style values 
	Protected nAnchor As Integer = QUATEVIK_STYLES_DEFAULT_ANCHOR
	''' <summary>
	''' Marks whether oBackColor is meant to apply. setoBackColor stores a colour without setting
	''' this flag, so callers set it through setbBackColor.
	''' </summary>
	Protected bBackColor As Boolean = False
	Protected oBackColor As Color = Nothing
	Protected sBackgroundImage As String = QUATEVIK_STYLES_DEFAULT_BACKGROUNDIMAGE
	Protected bEnable As Boolean = False
	Protected oFont As System.Drawing.Font = Nothing
	Protected nWidth As Integer = QUATEVIK_STYLES_NO_WIDTH
	Protected nHeight As Integer = QUATEVIK_STYLES_NO_HEIGHT
	Protected sText As String = QUATEVIK_STYLES_NO_TEXT
	Protected bVisible As Boolean = True
	Protected sCompanyName As String = QUATEVIK_STYLES_DEFAULT_COMPAGNYNAME
#End Region

#Region "Setters"

	''' <summary>
	''' Most setters store the value as given and return True. Only the colour, font, width and
	''' height setters can return False.
	''' </summary>
	Public Function setnAnchor(ByVal nValue As Integer) As Boolean
		nAnchor = nValue
		Return True
	End Function
	Public Function setbBackColor(ByVal bValue As Boolean) As Boolean
		bBackColor = bValue
		Return True
	End Function

	Public Function setoBackColor(ByVal oColor As Color) As Boolean
		If IsNothing(oColor) Then
			bBackColor = False
			Return False
		End If
		oBackColor = oColor
		Return True
	End Function

	Public Function setsBackgroundImage(ByVal sValue As String) As Boolean
		sBackgroundImage = sValue
		Return True
	End Function
	Public Function setbEnable(ByVal bValue As Boolean) As Boolean
		bEnable = bValue
		Return True
	End Function

	''' <summary>
	''' The value is stored before the check, so passing Nothing clears the current font and then
	''' returns False.
	''' </summary>
	Public Function setoFont(ByVal oValue As Font) As Boolean
		oFont = oValue
		If IsNothing(oFont) Then
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' A negative width is refused and the old width kept. 0 equals QUATEVIK_STYLES_NO_WIDTH.
	''' </summary>
	Public Function setnWidth(ByVal nValue As Integer) As Boolean
		If nValue < 0 Then
			Return False
		End If
		nWidth = nValue
		Return True
	End Function

	''' <summary>
	''' Same rule as setnWidth: a negative height is refused and the old one kept, while 0 is stored
	''' and equals QUATEVIK_STYLES_NO_HEIGHT.
	''' </summary>
	Public Function setnHeight(ByVal nValue As Integer) As Boolean
		If nValue < 0 Then
			Return False
		End If
		nHeight = nValue
		Return True
	End Function

	Public Function setsText(ByVal sValue As String) As Boolean
		sText = sValue
		Return True
	End Function

	Public Function setbVisible(ByVal bValue As Boolean) As Boolean
		bVisible = bValue
		Return True
	End Function


#End Region

End Class
End Namespace
