Namespace Quatevik.DTB
''' <summary>
''' Const values here are fixed when referencing code is compiled, so a changed value takes effect
''' only after that code is rebuilt.
''' </summary>
Public Module Consts_Schems

#Region "Data_Types"
    ''' <summary>
    ''' Each data type is stored as a short string code of one to three letters, and Integer ("n")
    ''' and Long ("l") get different codes.
    ''' </summary>
    Public Const QUATEVIK_DTB_DATA_TYPE_Boolean As String = "b"
    Public Const QUATEVIK_DTB_DATA_TYPE_Integer As String = "n"
    ''' <summary>
    ''' Float and Double share "x", so a stored code cannot tell them apart.
    ''' </summary>
    Public Const QUATEVIK_DTB_DATA_TYPE_Float As String = "x"
    ''' <summary>
    ''' Because both constants equal "x", a Select Case on a stored code whose Float case comes
    ''' first matches every "x" there, so a later Double case is never reached.
    ''' </summary>
    Public Const QUATEVIK_DTB_DATA_TYPE_Double As String = "x"
    Public Const QUATEVIK_DTB_DATA_TYPE_DateTime As String = "dt"
    Public Const QUATEVIK_DTB_DATA_TYPE_Long As String = "l"
    Public Const QUATEVIK_DTB_DATA_TYPE_String As String = "s"
    Public Const QUATEVIK_DTB_DATA_TYPE_Pointer As String = "ptr"
#End Region

#Region "Key_Types"
    Public Const QUATEVIK_DTB_KEY_TYPE_None As String = ""
    ''' <summary>
    ''' Key kinds are stored as lowercase words, and None differs from the others by holding no
    ''' text.
    ''' </summary>
    Public Const QUATEVIK_DTB_KEY_TYPE_Primary As String = "primary"
    Public Const QUATEVIK_DTB_KEY_TYPE_Unique As String = "unique"
    Public Const QUATEVIK_DTB_KEY_TYPE_Other As String = "other"
    Public Const QUATEVIK_DTB_KEY_TYPE_Foreign As String = "foreign"
#End Region

#Region "Table_Publics_Managed"

#Region "Tags"
    ''' <summary>
    ''' These strings are the element and attribute names in the schema XML. Files written with one
    ''' value will not match after it changes.
    ''' </summary>
    Public Const QUATEVIK_DTB_XML_TAG_ROOT As String = "Quatevik_DTB"
    'For DTB
    Public Const QUATEVIK_DTB_XML_TAG_MODULES As String = "Modules"
    ''' <summary>
    ''' Plural and singular tags such as Modules/Module, Tables/Table and Rows/Row differ only by a
    ''' final "s", so a name test must compare the whole string.
    ''' </summary>
    Public Const QUATEVIK_DTB_XML_TAG_MODULE As String = "Module"
    Public Const QUATEVIK_DTB_XML_TAG_INFO As String = "Info"
    Public Const QUATEVIK_DTB_XML_TAG_NAME As String = "Name"
    Public Const QUATEVIK_DTB_XML_TAG_AUTHOR As String = "Author"
    Public Const QUATEVIK_DTB_XML_TAG_DT As String = "Dt"
    Public Const QUATEVIK_DTB_XML_TAG_COMMENT As String = "Comment"
    Public Const QUATEVIK_DTB_XML_TAG_IMPORTS As String = "Imports"
    Public Const QUATEVIK_DTB_XML_TAG_IMPORT As String = "Import"
    Public Const QUATEVIK_DTB_XML_TAG_TABLES As String = "Tables"
    Public Const QUATEVIK_DTB_XML_TAG_TABLE As String = "Table"
    Public Const QUATEVIK_DTB_XML_TAG_ROWS As String = "Rows"
    Public Const QUATEVIK_DTB_XML_TAG_ROW As String = "Row"
    Public Const QUATEVIK_DTB_XML_TAG_DEFAULTVALUE As String = "DefaultValue"

#End Region

#Region "Attributs"
    Public Const QUATEVIK_DTB_XML_ATT_ID As String = "id"
    Public Const QUATEVIK_DTB_XML_ATT_VERSION As String = "version"
    Public Const QUATEVIK_DTB_XML_ATT_NAME As String = "name"
    ''' <summary>
    ''' This attribute name is written with an underscore ("deploy_name"), unlike the other
    ''' attribute names.
    ''' </summary>
    Public Const QUATEVIK_DTB_XML_ATT_DEP_NAME As String = "deploy_name"
    Public Const QUATEVIK_DTB_XML_ATT_INHERIT As String = "inherit"
    Public Const QUATEVIK_DTB_XML_ATT_ISVIEW As String = "isview"
    Public Const QUATEVIK_DTB_XML_ATT_KEY As String = "key"
    ''' <summary>
    ''' This attribute name has the same text as QUATEVIK_DTB_KEY_TYPE_Foreign, so a search for
    ''' "foreign" finds both.
    ''' </summary>
    Public Const QUATEVIK_DTB_XML_ATT_FOREIGN As String = "foreign"
    Public Const QUATEVIK_DTB_XML_ATT_TYPE As String = "type"
    ''' <summary>
    ''' The XML attribute is spelled "isnullable" though the constant is named NULLABLE.
    ''' </summary>
    Public Const QUATEVIK_DTB_XML_ATT_NULLABLE As String = "isnullable"
#End Region

#End Region


    ''' <summary>
    ''' Language ids run 0 to 8, and the default is C (0).
    ''' </summary>
    Public Const QUATEVIK_DTB_LANGUAGE_C As Integer = 0
    Public Const QUATEVIK_DTB_LANGUAGE_CPP As Integer = 1
    Public Const QUATEVIK_DTB_LANGUAGE_ASM As Integer = 2
    Public Const QUATEVIK_DTB_LANGUAGE_VB As Integer = 3
    Public Const QUATEVIK_DTB_LANGUAGE_C_SHARP As Integer = 4
    Public Const QUATEVIK_DTB_LANGUAGE_JS As Integer = 5
    Public Const QUATEVIK_DTB_LANGUAGE_SQL As Integer = 6
    Public Const QUATEVIK_DTB_LANGUAGE_PERL As Integer = 7
    Public Const QUATEVIK_DTB_LANGUAGE_PHP As Integer = 8

    ''' <summary>
    ''' The default is defined through the C constant, so it follows any change to that value and
    ''' stays 0 while C is 0.
    ''' </summary>
    Public Const QUATEVIK_DTB_LANGUAGE_DEFAULT As Integer = QUATEVIK_DTB_LANGUAGE_C

#Region "Tree KEYS"

    ''' <summary>
    ''' Node key strings that tell module nodes from table nodes in the tree.
    ''' </summary>
    Public Const QUATEVIK_DTB_TREENODE_STR_MODULE As String = "MOD"
    Public Const QUATEVIK_DTB_TREENODE_STR_TABLE As String = "TAB"

#End Region

    ''' <summary>
    ''' This is a bare file name with no folder part.
    ''' </summary>
    Public Const DTB_DEFAULT_CREATION_FILENAME As String = "Quatevik_DTB_CODE_MAKER_SQL_Generatedfile.sql"

End Module
End Namespace
