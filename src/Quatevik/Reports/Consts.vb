' Holds the shared constants of the report code: integer codes for font styles, text alignment and
' section settings, negative error codes, and the WordprocessingML strings needed to build and
' search docx documents. Element uses ERROR_NOTHING and ERROR_DEFAULT as AddTag results.
Namespace Quatevik.Reports
Public Module Consts
	'###########################################################################################################################################
	'##################################################### Styles disponibles et par défaut ####################################################
	'###########################################################################################################################################
	Public Const STYLE_COURIER           As Integer = 0
	''' <summary>
	''' Style codes run from 0 to 3 in steps of one.
	''' </summary>
	Public Const STYLE_TIME_NEW_ROMAN    As Integer = 1
	Public Const STYLE_ARIAL_BLACK       As Integer = 2
	Public Const STYLE_COMIC_SANS_MS     As Integer = 3
	''' <summary>
	''' STYLE_DEFAULT has the same value as STYLE_COURIER, so the two cannot be told apart once
	''' stored.
	''' </summary>
	Public Const STYLE_DEFAULT           As Integer = 0
	''' <summary>
	''' Equals the number of style codes above, so the valid codes are 0 through this value minus
	''' one.
	''' </summary>
	Public Const STYLE_DEFAULT_NUMBER_OF_ENTITIES As Integer = 4
	
	'---------------------------- > Codes des erreurs ...
	Public Const ERROR_DEFAULT           As Integer = -1
	''' <summary>
	''' Error codes are negative so they cannot clash with tag numbers or indexes, which start at 0.
	''' </summary>
	Public Const ERROR_NOTHING           As Integer = -2
	Public Const ERROR_NO_COLUMN         As Integer = -3
	
	'###########################################################################################################################################
	'################################ Namespaces utilisables avec des requetes XPATH dans les documents XML ####################################
	'###########################################################################################################################################
	Public Const URI_WORDPROCESSINGML As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main" ' Namespace.
	''' <summary>
	''' The part name of the main document inside a docx package, searched with the namespace above
	''' in XPath queries.
	''' </summary>
	Public Const URI_DOCUMENTXML      As String = "/word/document.xml"                                        ' Path.
	
	'###########################################################################################################################################
	'################################ Constantes de création de documents XML ( nécessaire pour les documents docx ) ##########################
	'###########################################################################################################################################
	Public Const CONTENT_TYPE_XMLDOCUMENT       As String = "application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml"
	''' <summary>
	''' The content type of the main document part, and the relationship type that links the package
	''' to that part. Both are fixed Open XML values and are needed when writing a new docx.
	''' </summary>
	Public Const RELATIONSHIP_OFFICE_DOCUMENT   As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"
	
	'###########################################################################################################################################
	'################################ Constantes de formatage de textes ########################################################################
	'###########################################################################################################################################
	
	'---------------------------------- > Alignements
	Public Const TXT_ALIGN_LEFT                 As Integer = 0
	Public Const TXT_ALIGN_MIDDLE               As Integer = 1
	Public Const TXT_ALIGN_RIGHT                As Integer = 2
	Public Const TXT_ALIGN_BOTH                 As Integer = 3
	''' <summary>
	''' The default alignment shares 0 with left.
	''' </summary>
	Public Const TXT_ALIGN_DEFAULT              As Integer = 0
	
	'---------------------------------- > Couleurs
	Public Const COLOR_RED                      As String = "FF0000"
	''' <summary>
	''' Font colors are six-digit RRGGBB hex strings, while the highlight colors below are color
	''' names, as WordprocessingML expects for each.
	''' </summary>
	Public Const COLOR_GREEN                    As String = "00FF00"
	Public Const COLOR_BLUE                     As String = "0000FF"
	Public Const HIGHLIGHT_COLOR_RED            As String = "red"
	Public Const HIGHLIGHT_COLOR_GREEN          As String = "green"
	Public Const HIGHLIGHT_COLOR_BLUE           As String = "blue"
	Public Const HIGHLIGHT_COLOR_YELLOW         As String = "yellow"
	Public Const HIGHLIGHT_COLOR_BLACK          As String = "black"
	Public Const HIGHLIGHT_COLOR_CYAN           As String = "cyan"
	
	'###########################################################################################################################################
	'################################ Constantes de marquage des entetes de lignes et de colonnes ##############################################
	'###########################################################################################################################################
	Public Const DOCX_PAR_MARK                  As String = "p"
	''' <summary>
	''' Local names of the WordprocessingML paragraph and run elements, used with
	''' URI_WORDPROCESSINGML.
	''' </summary>
	Public Const DOCX_RUN_MARK                  As String = "r"  
	
	
	'###########################################################################################################################################
	'################################ Constantes de configuration des paramètres de structuration à la section ################################
	'###########################################################################################################################################
	
	Public Const SECTION_S_END_TYPE_DEFAULT     As Integer = 0
	Public Const SECTION_S_END_TYPE_COL2        As Integer = 1
	
	Public Const SECTION_S_FOOTER_DEFAULT       As Integer = 0
	''' <summary>
	''' Has the same value 0 as SECTION_S_FOOTER_DEFAULT, so a stored 0 can mean either setting.
	''' </summary>
	Public Const SECTION_S_FOOTER_PGNUM_RIGHT   As Integer = 0
	
End Module
End Namespace
