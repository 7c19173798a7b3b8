Namespace Quatevik.Styles
Public Module Consts

	'CONST VALUE DOES NOT EXIST
	Public Const QUATEVIK_STYLES_NO_ANCHOR = -1
	''' <summary>
	''' Same value as QUATEVIK_STYLES_NO_ANCHOR, so the default anchor reads as none.
	''' </summary>
	Public Const QUATEVIK_STYLES_DEFAULT_ANCHOR = -1 '? to 31 for D ? T VS V
	Public Const QUATEVIK_STYLES_DEFAULT_BACK_COLOR = 0 'RGB or Windows Color
	Public Const QUATEVIK_STYLES_DEFAULT_BACKGROUNDIMAGE = "./Background.bmp"
	Public Const QUATEVIK_STYLES_NO_WIDTH = 0
	Public Const QUATEVIK_STYLES_NO_HEIGHT = 0
	''' <summary>
	''' A marker text rather than "", so unset text can be told apart from empty text.
	''' </summary>
	Public Const QUATEVIK_STYLES_NO_TEXT = "QUATEVIK.STYLES.noText"
		
		
	'Noms de les companies
	Public Const QUATEVIK_STYLES_DEFAULT_COMPAGNYNAME = "Quatevik Library 2016"

End Module
End Namespace
