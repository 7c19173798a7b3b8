Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Namespace Quatevik.DTB

Public Module Functions
    Public Function ExtractColumns(ByVal sQuery As String) As List(Of String)
        Dim lst_Columns As New List(Of String)

        Dim sColumnsInstrucitons As String
        Dim sSubQuery As String
        Dim sTab() As String
        Dim nTmp As Integer

        Dim sSubString As String

        sColumnsInstrucitons = ""
        sSubQuery = ""
        nTmp = 0

        sTab = Split(Replace(sQuery, vbCr, " "), "SELECT ", 2, CompareMethod.Text)
        If sTab.Length < 2 Then
            Return lst_Columns
        End If

        sColumnsInstrucitons = sTab(1)

        sColumnsInstrucitons = Replace(sColumnsInstrucitons, "DISTINCT", "")

        sTab = Split(sColumnsInstrucitons, "FROM ", 2, CompareMethod.Text)
        If sTab.Length < 2 Then
            Return lst_Columns
        End If

        sColumnsInstrucitons = sTab(0)


        sSubString = ObtainStrBetweenTagAAndB(sColumnsInstrucitons, "(", ")")

        Do While sSubString <> "" 'On a trouvé une sSubString entre tags A et B

            sColumnsInstrucitons = Replace(sColumnsInstrucitons, sSubString, "ObtainStrBetweenTagAAndB")

            sSubString = ObtainStrBetweenTagAAndB(sColumnsInstrucitons, "(", ")")

        Loop

        Dim sColumnsTable() As String = Split(sColumnsInstrucitons, ",")

        Do While nTmp < sColumnsTable.Length
            sTab = Split(sColumnsTable(nTmp), " AS ", 512, CompareMethod.Text)
            If sTab.Length > 1 Then
                lst_Columns.Add(NoSpace(sTab(1)))
            Else
                sTab = Split(sColumnsTable(nTmp), ".", 512, CompareMethod.Text)
                If sTab.Length > 1 Then
                    lst_Columns.Add(NoSpace(sTab(1)))
                Else
                    lst_Columns.Add(NoSpace(sColumnsTable(nTmp)))
                End If
            End If

            nTmp += 1
        Loop

        Return lst_Columns
    End Function

    Public Function ExecuteQuery(ByRef cConnection As SqlConnection, ByVal sQuery As String, ByRef cTab As DataGridView, Optional ByRef PG_Progress_Bar As ProgressBar = Nothing) As Boolean

        Dim nLen As Integer = 0

        Dim cCommand As New SqlCommand(sQuery, cConnection)
        Dim cReader As SqlDataReader
        Dim sValues() As String
        Dim nValueCounter As Integer
        Dim nColumncount As Integer

        nColumncount = cTab.ColumnCount
        nValueCounter = 0

        cTab.Rows.Clear()

        PGZero(PG_Progress_Bar, 100)


        If Not PG_Progress_Bar Is Nothing Then
            Dim lenComand As New SqlCommand("SELECT COUNT( * ) as NumberOfLine FROM (" + Split(sQuery, "ORDER BY", 2, CompareMethod.Text)(0) + ") AS QuatevikCount", cConnection)
            nLen = CType(lenComand.ExecuteScalar(), Integer)
        End If

        cReader = cCommand.ExecuteReader()
        Try

        If cReader.HasRows And nColumncount > 0 Then

            PGZero(PG_Progress_Bar, nLen)
            Do While cReader.Read()
                ReDim sValues(0 To nColumncount - 1)
                nValueCounter = 0
                Do While nValueCounter < (nColumncount)
                    sValues(nValueCounter) = NoSpace(cReader.GetValue(nValueCounter).ToString)
                    nValueCounter += 1
                Loop

                cTab.Rows.Add(sValues)
                PGPlus(PG_Progress_Bar, 1)
            Loop

            cReader.Close()
            PGZero(PG_Progress_Bar, 100)
            Return True
        Else

            cReader.Close()
            Return False

        End If
        Finally
            cReader.Close()
        End Try

    End Function

    Public Function ExecuteQuery(ByRef cConnection As SqlCeConnection, ByVal sQuery As String, ByRef cTab As DataGridView, Optional ByRef PG_Progress_Bar As ProgressBar = Nothing) As Boolean

        Dim nLen As Integer = 0

        Dim cCommand As New SqlCeCommand(sQuery, cConnection)
        Dim cReader As SqlCeDataReader
        Dim sValues() As String
        Dim nValueCounter As Integer
        Dim nColumncount As Integer

        nColumncount = cTab.ColumnCount
        nValueCounter = 0

        cTab.Rows.Clear()

        PGZero(PG_Progress_Bar, 100)


        If Not PG_Progress_Bar Is Nothing Then
            Dim cCommandLen As New SqlCeCommand("SELECT COUNT( * ) as NumberOfLine FROM (" + Split(sQuery, "ORDER BY", 2, CompareMethod.Text)(0) + ") AS QuatevikCount", cConnection)
            nLen = CType(cCommandLen.ExecuteScalar, Integer)
        End If

        cReader = cCommand.ExecuteReader()

        If IsNothing(cReader) Then
            MsgBox("Just No !", MsgBoxStyle.Information, "Nooooooooooo !!!")
            Return False
        End If
        Try

        If nColumncount > 0 Then

            PGZero(PG_Progress_Bar, nLen)

            Do While cReader.Read()
                ReDim sValues(0 To nColumncount - 1)
                nValueCounter = 0
                Do While nValueCounter < (nColumncount)
                    sValues(nValueCounter) = NoSpace(cReader.GetValue(nValueCounter).ToString)
                    nValueCounter += 1
                Loop

                cTab.Rows.Add(sValues)
                PGPlus(PG_Progress_Bar, 1)
            Loop

            cReader.Close()
            PGZero(PG_Progress_Bar, 100)
            Return True
        Else

            cReader.Close()
            Return False

        End If
        Finally
            cReader.Close()
        End Try

    End Function

    Public Function ExecuteQuery(ByRef cConnection As OleDbConnection, ByVal sQuery As String, ByRef cTab As DataGridView, Optional ByRef PG_Progress_Bar As ProgressBar = Nothing) As Boolean

        Dim nLen As Integer = 0

        Dim cCommand As New OleDbCommand(sQuery, cConnection)
        Dim cReader As OleDbDataReader
        Dim sValues() As String
        Dim nValueCounter As Integer
        Dim nColumncount As Integer

        nColumncount = cTab.ColumnCount
        nValueCounter = 0

        cTab.Rows.Clear()

        PGZero(PG_Progress_Bar, 100)


        If Not PG_Progress_Bar Is Nothing Then
            Dim cCommandLen As New OleDbCommand("SELECT COUNT( * ) as NumberOfLine FROM (" + Split(sQuery, "ORDER BY", 2, CompareMethod.Text)(0) + ") AS QuatevikCount", cConnection)
            nLen = CType(cCommandLen.ExecuteScalar(), Integer)
        End If

        cReader = cCommand.ExecuteReader()
        Try

        If cReader.HasRows And nColumncount > 0 Then

            PGZero(PG_Progress_Bar, nLen)
            Do While cReader.Read()
                ReDim sValues(0 To nColumncount - 1)
                nValueCounter = 0
                Do While nValueCounter < (nColumncount)
                    sValues(nValueCounter) = NoSpace(cReader.GetValue(nValueCounter).ToString)
                    nValueCounter += 1
                Loop

                cTab.Rows.Add(sValues)
                PGPlus(PG_Progress_Bar, 1)
            Loop

            cReader.Close()
            PGZero(PG_Progress_Bar, 100)
            Return True
        Else

            cReader.Close()
            Return False

        End If
        Finally
            cReader.Close()
        End Try

    End Function

    Public Function ExecuteModifyQuery(ByRef oConnection As SqlConnection, ByVal sQuery As String) As Integer

        Dim oCommand As New SqlCommand(sQuery, oConnection)
        Dim nResult As Integer = 0

        Try
            nResult = oCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Exception " + ex.Message, MsgBoxStyle.Critical, "")
        End Try

        Return nResult

    End Function

    Public Function ExecuteModifyQuery(ByRef oConnection As SqlCeConnection, ByVal sQuery As String) As Integer

        Dim oCommand As SqlCeCommand = Nothing
        Dim nResult As Integer = 0


        Dim lst_Queries As New List(Of String)
        Dim nLen As Integer = 0
        Dim i As Integer = 0


        'Gestion des requetes "CREATE" multiples
        '____________________________________________________________________________________________________________
        If NoSpace(sQuery) = "" Then Return nResult
        lst_Queries = arrayToList(Split(Replace(sQuery, vbCr, vbCrLf), ";"))

        nLen = lst_Queries.Count
        If nLen = 0 Then Return nResult

        Try
            Do While i < nLen
                If NoSpace(lst_Queries(i)) <> "" Then
                    oCommand = New SqlCeCommand(lst_Queries(i), oConnection)
                    nResult = oCommand.ExecuteNonQuery()
                End If
                i += 1
            Loop
        Catch ex As Exception
            MsgBox("Exception " + ex.Message, MsgBoxStyle.Critical, "")
            nResult = 0
        End Try

        Return nResult

    End Function

    Public Function ExecuteModifyQuery(ByRef oConnection As OleDbConnection, ByVal sQuery As String) As Integer

        Dim oCommand As New OleDbCommand(sQuery, oConnection)
        Dim nResult As Integer = 0

        Try
            nResult = oCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Exception " + ex.Message, MsgBoxStyle.Critical, "")
        End Try

        Return nResult

    End Function

    Public Function CreateColumns(ByVal lst_Column As List(Of String), ByRef cTab As DataGridView) As Boolean
        Dim i As Integer = 0

        cTab.Columns.Clear()

        Do While i < lst_Column.Count
            cTab.Columns.Add(lst_Column(i), Replace(lst_Column(i), "_", " "))
            i += 1
        Loop

        Return (lst_Column.Count > 0)
    End Function

    Public Function Quote(ByVal sStr As String, Optional ByVal nTypeSGBD As Integer = DTB_TYPE_DEFAULT) As String

        Quote = ""

        Select Case nTypeSGBD
            Case DTB_TYPE_SQL_SERVER
                Quote = Replace(sStr, "\", "\\") '  \  --->  \\
                Quote = Replace(Quote, "'", "''") ' '  --->  ''
                Quote = Replace(Quote, Chr(13), "' + NCHAR(13) + '") 'SQL Server ne comprends pas la concatenation des \r\n par "\r\n"
            Case DTB_TYPE_SQL_SERVER_CE
                Quote = Replace(sStr, "\", "\\") '  \  --->  \\
                Quote = Replace(Quote, "'", "''") ' '  --->  ''
                Quote = Replace(Quote, Chr(13), "' + NCHAR(13) + '") 'SQL Server ne comprends pas la concatenation des \r\n par "\r\n"
            Case DTB_TYPE_POSTGRESQL
                Quote = Replace(sStr, "\", "\\") '  \  --->  \\
                Quote = Replace(Quote, "'", "''") ' '  --->  ''
                Quote = Replace(Quote, Chr(13), "' + NCHAR(13) + '")
            Case DTB_TYPE_MYSQL
                Quote = Replace(sStr, "\", "\\") '  \  --->  \\
                Quote = Replace(Quote, "'", "\'") ' '  --->  \'
                Quote = Replace(Quote, Chr(13), "\r\n")
            Case Else
                Quote = sStr
        End Select


        Quote = "'" + Quote + "'"

    End Function

    Public Function ConvertDTBTypeToStr(ByVal nType As Integer) As String
        Select Case nType
            Case DTB_TYPE_NONE
                Return DTB_TYPE_STR_NONE
            Case DTB_TYPE_SQL_SERVER
                Return DTB_TYPE_STR_SQL_SERVER
            Case DTB_TYPE_SQL_SERVER_CE
                Return DTB_TYPE_STR_SQL_SERVER_CE
            Case DTB_TYPE_MYSQL
                Return DTB_TYPE_STR_MYSQL
            Case DTB_TYPE_OLEDB
                Return DTB_TYPE_STR_OLEDB
            Case DTB_TYPE_OTHER
                Return DTB_TYPE_STR_OTHER
            Case Else
                Return DTB_TYPE_STR_UNDEFINED
        End Select
    End Function

    Public Function ConvertStrToDTBType(ByVal sType As String) As Integer
        Select Case sType
            Case DTB_TYPE_STR_NONE
                Return DTB_TYPE_NONE
            Case DTB_TYPE_STR_SQL_SERVER
                Return DTB_TYPE_SQL_SERVER
            Case DTB_TYPE_STR_SQL_SERVER_CE
                Return DTB_TYPE_SQL_SERVER_CE
            Case DTB_TYPE_STR_MYSQL
                Return DTB_TYPE_MYSQL
            Case DTB_TYPE_STR_OLEDB
                Return DTB_TYPE_OLEDB
            Case DTB_TYPE_STR_OTHER
                Return DTB_TYPE_OTHER
            Case Else
                Return DTB_TYPE_NONE
        End Select
    End Function

    Public Function iniConnectionsToCOMBO(ByVal sIni As String, ByRef COMBO_List As ComboBox, Optional ByVal sConnectionSuffixe As String = INI_CONNECTION_DEFAULT_SUFFIXE) As Boolean
        Dim oIni As Quatevik.INI.Quatevik_Ini = Nothing
        Dim lst_KeyValue As List(Of KeyValue)
        Dim nCpt As Integer = 0
        Dim oKeyValue As KeyValue
        Dim sValue As String = ""
        Dim sKey As String = ""

        oIni = New INI.Quatevik_Ini()

        If oIni.Load(sIni) = False Then
            MsgBox("Loading Ini file failed : File " + sIni + " not found", MsgBoxStyle.Critical, "Public Function iniConnectionsToCOMBO")
            Return False
        End If

        lst_KeyValue = New List(Of KeyValue)
        sKey = sConnectionSuffixe + nCpt.ToString
        sValue = oIni.getValue(sKey, "name")

        Do While (sValue <> "")
            oKeyValue = New KeyValue(sValue, nCpt)
            lst_KeyValue.Add(oKeyValue)

            nCpt += 1
            sKey = sConnectionSuffixe + nCpt.ToString
            sValue = oIni.getValue(sKey, "name")
        Loop

        COMBO_List.DataSource = lst_KeyValue
        Return True
    End Function

    Public Function iniConnectionsGetN(ByVal sIniFileName As String, Optional ByVal nChoice As Integer = -1, Optional ByVal sSuffixe As String = INI_CONNECTION_DEFAULT_SUFFIXE) As Quatevik_DTB_Connexion
        Dim oReturn As Quatevik_DTB_Connexion = Nothing

        Dim sName As String = ""
        Dim sSrv As String = ""
        Dim sUsr As String = ""
        Dim sPwd As String = ""
        Dim sDtb As String = ""
        Dim sTyp_db As String = ""


        If nChoice < 0 Then
            Return oReturn
        End If

        sName = INI.Fcts.IniRead(sIniFileName, sSuffixe + nChoice.ToString, "name", "")
        If sName = "" Then
            Return oReturn
        End If

        sSrv = INI.Fcts.IniRead(sIniFileName, sSuffixe + nChoice.ToString, "srv", "127.0.0.1")
        sUsr = INI.Fcts.IniRead(sIniFileName, sSuffixe + nChoice.ToString, "usr", "Jane Shepard")
        sPwd = INI.Fcts.IniRead(sIniFileName, sSuffixe + nChoice.ToString, "pwd", "42")
        sDtb = INI.Fcts.IniRead(sIniFileName, sSuffixe + nChoice.ToString, "dtb", "Matrix")
        sTyp_db = INI.Fcts.IniRead(sIniFileName, sSuffixe + nChoice.ToString, "typ", "Unkowned")

        oReturn = New Quatevik_DTB_Connexion(sSrv, sUsr, sPwd, sDtb, sTyp_db)
        Return oReturn
    End Function

    Public Function StrToQueryLIKEInstructions(ByVal sField As String, ByVal sPrefixe As String, ByVal sTxt As String, ByVal sPost As String, Optional ByVal sSeparator As String = ",") As String
        Dim sTmp As String = ""
        Dim nCpt As Integer = 0

        Dim sStrings() As String = Split(sTxt, sSeparator, , CompareMethod.Text)
        If sStrings.Length > 0 Then
            sTmp += sField + " LIKE " + Quote(sPrefixe + Trim(sStrings(nCpt)) + sPost)
            nCpt += 1
        End If

        Do While nCpt < sStrings.Length
            sTmp += " OR " + sField + " LIKE " + Quote(sPrefixe + Trim(sStrings(nCpt)) + sPost)
            nCpt += 1
        Loop

        If nCpt > 1 Then
            sTmp = "(" + sTmp + ")"
        End If


        Return sTmp
    End Function

    Public Function LstStrToStrWithFormat(ByVal lst_s As List(Of String), Optional ByVal sPreLst As String = "(", Optional ByVal sPostLst As String = ")", Optional ByVal sPreLstItem As String = "", Optional ByVal sPostLstItem As String = "", Optional ByVal sSeparator As String = ", ") As String
        Dim sTmp As String = ""
        Dim nCpt As Integer = 0
        Dim nAmount As Integer = 0

        If IsNothing(lst_s) Then Return ""

        nCpt = 0
        nAmount = lst_s.Count

        If nCpt < nAmount Then
            sTmp += sPreLstItem + lst_s.Item(nCpt) + sPostLstItem
            nCpt += 1
        End If

        Do While nCpt < nAmount
            sTmp += sSeparator + sPreLstItem + lst_s.Item(nCpt) + sPostLstItem
            nCpt += 1
        Loop


        Return sPreLst + sTmp + sPostLst
    End Function

    Public Function lstIntToQueryINInstructions(ByVal lst_nValues As List(Of Integer)) As String
        Dim sTmp As String = ""
        Dim nCpt As Integer = 0

        If IsNothing(lst_nValues) Then Return ""
        If lst_nValues.Count <= 0 Then Return ""

        sTmp = (lst_nValues(nCpt)).ToString
        nCpt += 1

        Do While nCpt < lst_nValues.Count
            sTmp += ", " + (lst_nValues(nCpt)).ToString
            nCpt += 1
        Loop

        sTmp = "(" + sTmp + ")"
        Return sTmp
    End Function


    Public Function SQL_CE_CreateCompact(ByVal sFilename As String, ByVal sSQLDirectory As String, ByRef oSch As Quatevik_DTB_Schema, ByVal sPassWord As String, Optional ByRef PG_Modules As ProgressBar = Nothing, Optional ByRef LAB_Modules As Label = Nothing, Optional ByRef PG_Table As ProgressBar = Nothing) As Boolean
        Dim sCnx As String = ""
        Dim sSQLCreationFile As String = ""

        Dim oCreationFile As SqlCeEngine = Nothing
        Dim oMaker As Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE = Nothing
        Dim oNewBaseCnx As Quatevik_DTB_Connexion = Nothing
        Dim oReader As System.IO.StreamReader = Nothing

        Dim sQueries As String = ""

        If NoSpace(sFilename) = "" Then Return False
        If NoSpace(sSQLDirectory) = "" Then Return False
        If IsNothing(oSch) Then Return False

        If Not System.IO.Directory.Exists(sSQLDirectory) Then
            System.IO.Directory.CreateDirectory(sSQLDirectory)
        End If

        sSQLCreationFile = CompleteDirectory(sSQLDirectory) + "creation.sql"

        oMaker = New Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE
        oMaker.setSchema(oSch)
        oMaker.setsFilename("creation.sql")
        oMaker.generate(sSQLDirectory, PG_Modules, LAB_Modules, PG_Table)

        sCnx = "Data Source='" + NoSpace(sFilename) + "'; LCID=1033; Password=""" + NoSpace(sPassWord) + """; Encrypt = TRUE;"
        oCreationFile = New SqlCeEngine(sCnx)
        oCreationFile.CreateDatabase()
        oCreationFile.Dispose()

        oNewBaseCnx = New Quatevik_DTB_Connexion("", "", sPassWord, sFilename, "sql_server_ce")

        oReader = New System.IO.StreamReader(sSQLCreationFile)
        sQueries = oReader.ReadToEnd()
        oReader.Close()
        oReader.Dispose()


        Return (oNewBaseCnx.update(sQueries) <> 0)
    End Function

End Module
End Namespace
