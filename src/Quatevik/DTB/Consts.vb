Namespace Quatevik.DTB
Public Module Consts
    Public Const INI_CONNECTION_DEFAULT_SUFFIXE As String = "connection"

    Public Const DTB_TYPE_NONE As Integer = -1
    Public Const DTB_TYPE_SQL_SERVER As Integer = 0
    Public Const DTB_TYPE_SQL_SERVER_CE As Integer = 1
    Public Const DTB_TYPE_MYSQL As Integer = 2
    Public Const DTB_TYPE_OLEDB As Integer = 3
    Public Const DTB_TYPE_OTHER As Integer = 4
    Public Const DTB_TYPE_POSTGRESQL As Integer = 5
    Public Const DTB_TYPE_DEFAULT As Integer = DTB_TYPE_SQL_SERVER

    Public Const DTB_TYPE_STR_UNDEFINED As String = "Undefined"
    Public Const DTB_TYPE_STR_NONE As String = ""
    Public Const DTB_TYPE_STR_SQL_SERVER As String = "sql_server"
    Public Const DTB_TYPE_STR_SQL_SERVER_CE As String = "sql_server_ce"
    Public Const DTB_TYPE_STR_MYSQL As String = "My_Sql"
    Public Const DTB_TYPE_STR_OLEDB As String = "OleDb"
    Public Const DTB_TYPE_STR_OTHER As String = "Other"
    Public Const DTB_TYPE_STR_POSTGRESQL As String = "PostgreSQL"
    Public Const DTB_TYPE_STR_DEFAULT As String = DTB_TYPE_STR_SQL_SERVER

    Public Const DTB_ERROR_STRING_IS_NOTHING As Integer = -1
    Public Const DTB_ERROR_NO_QUERY As Integer = -2
    Public Const DTB_ERROR_NO_CONNECTION As Integer = -3
    Public Const DTB_ERROR_CONNECTION_CLOSED As Integer = -4
End Module
End Namespace
