' Wraps one database connection that is either SQL Server through SqlClient, SQL Server Compact
' through SqlServerCe, or any other base reached through OLE DB, chosen by the type string given
' to configure. configure builds the connection string and keeps only the matching connection
' object, so isNative and isCompact decide which branch every later method takes, with OLE DB as
' the fallback. open and close move the public open flag, while bNativeOpen and bCEOpen follow the
' physical state, so the query methods can reopen a connection they closed themselves. Statements
' go through executeNoDataReturn, grids through ExecuteToDataGrid, and reads into a Quatevik_Data
' through DataFromQuery, which only works after open.
Imports System.Data
Imports System.Data.SqlClient	'Utilisable avec une base SQL native IIS Express ...
Imports System.Data.OleDb		'Utilisable avec tous les autres types de bases (ORACLE,ACCESS,SYBASE ...)
Imports System.Data.SqlServerCe	'Utilisable pour les bases compactes.
Imports System.Windows.Forms

Namespace Quatevik.DTB
Public Class Quatevik_DTB_Connexion

    'Le type de la base utilisée ...
	Protected nType As Integer = DTB_TYPE_NONE
    
	'Drapeau d'ouverture de connexion (générique ...)
	Protected oConnection_SQL_SERVER As SqlConnection = Nothing
	''' <summary>
	''' After configure, only one of the three connection objects is non-Nothing, because each
	''' configure* method clears all three before creating its own.
	''' </summary>
	Protected oConnection_SQL_SERVER_CE As SqlCeConnection = Nothing
	Protected oConnection_OLE_DB As OleDb.OleDbConnection = Nothing
	''' <summary>
	''' Public open state, changed by open and close. bNativeOpen and bCEOpen below follow whether
	''' the SqlClient or Compact connection is physically open, which the query methods use to
	''' reopen before running.
	''' </summary>
	Protected bOpen As Boolean = False
	Protected bNativeOpen As Boolean = False
	Protected bCEOpen As Boolean = False
	''' <summary>
	''' Set to the database argument by configure and also returned by ToString.
	''' </summary>
	Protected sName As String = "" 'Nomination unique dans l'application
	
	Public Function getName() As String
		Return sName
	End Function
	
	Public Function getDTBType() As Integer
		Return nType
	End Function
	
	Public Function getDTBTypeSTR() As String
		Return COnvertDTBTypeToStr(nType)
	End Function
	
	Public Function isNative() As Boolean
		' Only tests which object exists, not whether it is open. open, close and the query
		' methods check this first, so a native connection wins over the others.
		Return Not (IsNothing(oConnection_SQL_SERVER))
	End Function
	
	Public Function isCompact() As Boolean
		Return (IsSomething(oConnection_SQL_SERVER_CE))
	End Function
	
	Public Function isOpen() As Boolean
		Return bOpen
	End Function
	
	Public Function getNativeDTB() As SqlClient.SqlConnection
		Return oConnection_SQL_SERVER
	End Function	
	
	Public Function getOleDTB() As OleDb.OleDbConnection
		Return oConnection_OLE_DB
	End Function
	
	Protected Function createArgs(sSrvIpV4 As String,sUsr As String,sPwd As String,sDtb As String) As String
		Dim sResult As String = ""
		' Each value passes through NoSpace. With values it leaves unchanged, ("srv","u","p","db")
		' gives "Server=srv;Database=db;UID=u;PWD=p", with no trailing semicolon.
		sResult &= "Server="          & NoSpace(sSrvIpV4)        & ";"
		sResult &= "Database="        & NoSpace(sDtb)            & ";"
		sResult &= "UID="             & NoSpace(sUsr)            & ";"
		sResult &= "PWD="             & NoSpace(sPwd)            
		Return sResult
	End Function
	
	Protected Function createArgsCE(sSrvIpV4 As String,sUsr As String,sPwd As String,sDtb As String) As String
		' Only sDtb and sPwd are used here. The database argument is the Data Source, and the
		' server and user arguments are ignored for Compact.
		Return "Data Source='"    & NoSpace(sDtb)   & "'; " _
				 & "LCID=1033; "      & "Password="     & NoSpace(sPwd)             & "; " _
				 &  "Encrypt = TRUE;"
	End Function
	
	Protected Function createArgsOLEDB(sSrvIpV4 As String,sUsr As String,sPwd As String,sDtb As String) As String
		Dim sResult As String = ""
		' The provider is always SQLOLEDB, whatever type code configureOleDb later stores in
		' nType.
		sResult &= "Provider=SQLOLEDB;"
		sResult &= "Data Source="     & NoSpace(sSrvIpV4)        & ";"
		sResult &= "Database="        & NoSpace(sDtb)            & ";"
		sResult &= "USER ID="         & NoSpace(sUsr)            & ";"
		sResult &= "Password="        & NoSpace(sPwd)            & ";"
		Return sResult
	End Function
	
	Protected Function configureNative(sSrvIpV4 As String,sUsr As String,sPwd As String,sDtb As String) As Boolean
		oConnection_SQL_SERVER = Nothing
		oConnection_SQL_SERVER_CE = Nothing
		oConnection_OLE_DB = Nothing
		oConnection_SQL_SERVER = New SqlClient.SqlConnection(createArgs(sSrvIpV4,sUsr,sPwd,sDtb))
		nType = DTB_TYPE_SQL_SERVER
		Return True
	End Function
	
	Protected Function configureCE(sSrvIpV4 As String,sUsr As String,sPwd As String,sDtb As String) As Boolean
		oConnection_SQL_SERVER = Nothing
		oConnection_SQL_SERVER_CE = Nothing
		oConnection_OLE_DB = Nothing
		oConnection_SQL_SERVER_CE = New SqlServerCe.SqlCeConnection(createArgsCE(sSrvIpV4,sUsr,sPwd,sDtb))
		nType = DTB_TYPE_SQL_SERVER_CE
		Return True
	End Function
	
	Protected Function configureOleDb(sSrvIpV4 As String,sUsr As String,sPwd As String,sDtb As String,nTyp As Integer) As Boolean
		oConnection_SQL_SERVER = Nothing
		oConnection_SQL_SERVER_CE = Nothing
		oConnection_OLE_DB = Nothing
		oConnection_OLE_DB = New OleDb.OleDbConnection(createArgsOLEDB(sSrvIpV4,sUsr,sPwd,sDtb))
		' Keeps the caller's type code, so getDTBType reports the requested kind even though the
		' connection goes through OLE DB.
		nType = nTyp
		Return True
	End Function
	
	Public Overridable Function configure(ByVal sSrvIpV4 As String,ByVal sUsr As String, ByVal sPwd As String, ByVal sDtb As String , ByVal sTyp As String ) As Boolean
		Dim nTypeConnex As Integer = DTB_TYPE_NONE
		nTypeConnex = ConvertStrToDTBType(sTyp)
		' An unknown type string returns False before close, so the current connection and its
		' state stay as they were.
		If nTypeConnex = DTB_TYPE_NONE Then Return False
		
		' Must run before the configure* call, because those set the connection fields to Nothing,
		' and close could no longer reach the old connection to close it.
		close()
		If nTypeConnex = DTB_TYPE_SQL_SERVER Then
			If configureNative(sSrvIpV4,sUsr,sPwd,sDtb) Then sName = sDtb : Return True
		End If
		
		If nTypeConnex = DTB_TYPE_SQL_SERVER_CE Then
			If configureCE(sSrvIpV4,sUsr,sPwd,sDtb) Then sName = sDtb : Return True
		End If
		
		' Reached for every type except the two above, which have already returned.
		If configureOleDb(sSrvIpV4,sUsr,sPwd,sDtb,nTypeConnex) Then sName = sDtb : Return True
		Return False
	End Function
	
	Public Overridable Function open() As Boolean
		' Calling open twice returns False the second time and leaves the connection as it is.
		If isOpen() Then Return False
		If isNative() Then
            oConnection_SQL_SERVER.Open() : bNativeOpen = True
		Else If isCompact() Then 
			oConnection_SQL_SERVER_CE.Open() : bCEOpen = True
		Else
			oConnection_OLE_DB.Open()
		End If
		bOpen = True
		Return True
	End Function
	
	Public Overridable Function close() As Boolean
		' Returns False when open was never called, even if a query method has left the physical
		' connection open.
		If Not (isOpen()) Then Return False
        If isNative() Then
            oConnection_SQL_SERVER.Close() : bNativeOpen = False
		Else If isCompact() Then
			oConnection_SQL_SERVER_CE.Close() : bCEOpen = False
		Else
			oConnection_OLE_DB.Close()
		End If
		bOpen = False
		Return True
	End Function	
	
	Protected Overridable Function executeNoDataReturn (ByVal sQuery As String) As Integer
		Dim nResult As Integer = 0
		If IsNothing(sQuery) 								Then Return DTB_ERROR_STRING_IS_NOTHING 
		' The checks run in this order, so a Nothing query gives DTB_ERROR_STRING_IS_NOTHING
		' before a blank one gives DTB_ERROR_NO_QUERY.
		If NoSpace(sQuery) = ""                             Then Return DTB_ERROR_NO_QUERY 
		If IsNothing(oConnection_SQL_SERVER) And _
		   IsNothing(oConnection_OLE_DB) And _
		   IsNothing(oConnection_SQL_SERVER_CE)             Then Return DTB_ERROR_NO_CONNECTION 
		If isNative() Then 
			If Not bNativeOpen Then 
				oConnection_SQL_SERVER.Open() :  bNativeOpen = True
			End If
			nResult = ExecuteModifyQuery(oConnection_SQL_SERVER,sQuery)
			' The native connection is closed after each statement, and bNativeOpen is cleared so
			' the next call reopens it. bOpen is left as it is.
			oConnection_SQL_SERVER.Close() : bNativeOpen = False
			Return nResult
		End If
		If isCompact() Then
			If Not bCEOpen Then 
				oConnection_SQL_SERVER_CE.Open() : bCEOpen = True
			End If
			' The Compact connection stays open after the statement, and bCEOpen stays True.
			Return ExecuteModifyQuery(oConnection_SQL_SERVER_CE,sQuery)
		End If
		' No Open call on this path, so the OLE DB connection must already have been opened
		' through open.
		Return ExecuteModifyQuery(oConnection_OLE_DB,sQuery)
	End Function
	
	Public Function insert(ByVal sQuery As String ) As Integer
		' insert, update and delete all share this path, so each returns the same integer and
		' error codes as executeNoDataReturn.
		Return executeNoDataReturn(sQuery)
	End Function
	
	Public Function update(ByVal sQuery As String ) As Integer
		Return executeNoDataReturn(sQuery)
	End Function	
	
	Public Function delete(ByVal sQuery As String ) As Integer
		Return executeNoDataReturn(sQuery)
	End Function		
	
	''' <summary>
	''' Returns 1 when ExecuteQuery succeeds, 0 when it fails, or a negative DTB_ERROR_ code from
	''' the guards before any query runs.
	''' </summary>
	Public Overridable Function ExecuteToDataGrid(ByVal sQuery As String,ByRef cTab As DataGridView,Optional ByRef PG_Progress_Bar As  ProgressBar = Nothing) As Integer
		If IsNothing(sQuery) 								Then Return DTB_ERROR_STRING_IS_NOTHING 
		If NoSpace(sQuery) = ""                             Then Return DTB_ERROR_NO_QUERY 
		If IsNothing(oConnection_SQL_SERVER) And _
		   IsNothing(oConnection_SQL_SERVER_CE) And _
		   IsNothing(oConnection_OLE_DB) Then Return DTB_ERROR_NO_CONNECTION 
		If isNative() Then 
			If Not bNativeOpen Then
				oConnection_SQL_SERVER.Open() : bNativeOpen = True
			End If
			If ExecuteQuery(oConnection_SQL_SERVER,sQuery,cTab,PG_Progress_Bar) Then
				oConnection_SQL_SERVER.Close() : bNativeOpen = False
				Return 1
			Else
				' On failure bOpen is also cleared, so isOpen turns False and DataFromQuery
				' returns Nothing until open is called again.
				oConnection_SQL_SERVER.Close() : bNativeOpen = False : bOpen = False
				Return 0
			End If
		End If
		If isCompact() Then 
			If Not bCEOpen Then
				oConnection_SQL_SERVER_CE.Open() : bCEOpen = True
			End If
			If ExecuteQuery(oConnection_SQL_SERVER_CE,sQuery,cTab,PG_Progress_Bar) Then 
				Return 1
			Else
				Return 0
			End If
		End If
		If ExecuteQuery(oConnection_OLE_DB,sQuery,cTab,PG_Progress_Bar) Then 
			Return 1
		End If
		Return 0		
	End Function
	
	''' <summary>
	''' Fills a Quatevik_Data with every cell as text. Column names come from ExtractColumns on the
	''' query text, not from the reader, and cells are read by position. The query must therefore
	''' return at least as many columns as ExtractColumns finds.
	''' </summary>
	Private Function DataFromQueryNative(ByVal sQuery As String,Optional ByRef PG_Progress_Bar As  ProgressBar = Nothing) As Quatevik_Data
		Dim oResult As Quatevik_Data = Nothing
		Dim oReader As SqlDataReader
		Dim oLocalCmd As SqlCommand = Nothing
		Dim oGetNumberOfLine As SqlCommand
		
		Dim lstLabels As List(Of String)
		Dim nNbOfLine As Integer = 0
		Dim nNbOfColumn As Integer = 0
		Dim c As Integer = 0
		
		PGZero(PG_Progress_Bar,100)
		If Not bNativeOpen Then oConnection_SQL_SERVER.Open() : bNativeOpen = True
		If Not (PG_Progress_Bar Is Nothing) Then 
			' The count runs only when a progress bar is given. Text after the first "ORDER BY",
			' found without regard to case, is dropped before wrapping, so "SELECT a FROM t order
			' by a" becomes "SELECT COUNT( * ) as NumberOfLine FROM (SELECT a FROM t ) AS A".
			oGetNumberOfLine = New SqlCommand("SELECT COUNT( * ) as NumberOfLine FROM (" & Split(sQuery,"ORDER BY",2,vbTextCompare)(0) & ") AS A", oConnection_SQL_SERVER)
			nNbOfLine = CType(oGetNumberOfLine.ExecuteScalar(),Integer)
			oGetNumberOfLine.Dispose()
		End If
		oLocalCmd = New SqlCommand(sQuery, oConnection_SQL_SERVER)
		lstLabels = ExtractColumns(sQuery)
		
		nNbOfColumn = lstLabels.Count
		oResult = New Quatevik_Data(nNbOfColumn,0)
		
		While (c < nNbOfColumn)
			oResult.setColumnName(c,lstLabels(c))
			c += 1
		End While
		oReader = oLocalCmd.ExecuteReader()
		Try
		If oReader.HasRows And nNbOfColumn > 0 Then
		
			Dim nId As Integer = 0
			' The bar first gets a range of 100 and is then reset to the row count, moving one
			' step for each row read.
			PGZero(PG_Progress_Bar,nNbOfLine)
			While oReader.Read
				nId = oResult.addLine()
				c = 0
				While (c < nNbOfColumn)
					oResult.setCellValueString(c,nId,NoSpace(oReader.GetValue(c).ToString))
					c += 1
				End While
				PGPlus(PG_Progress_Bar,1)
			End While	
			oReader.Close()
			oLocalCmd.Dispose()
			PGZero(PG_Progress_Bar,100)
			' The connection is closed after reading, so the next native call reopens it through
			' bNativeOpen.
			oConnection_SQL_SERVER.Close() : bNativeOpen = False
			Return oResult
		Else
			oReader.Close()
			oLocalCmd.Dispose()
            oConnection_SQL_SERVER.Close() : bNativeOpen = False
            Return oResult
		End If	                
		Finally
			oReader.Close()
		End Try
	End Function
	
	Private Function DataFromQueryCompact(ByVal sQuery As String,Optional ByRef PG_Progress_Bar As  ProgressBar = Nothing) As Quatevik_Data
		Dim oResult As Quatevik_Data = Nothing
		Dim oReader As SqlCeDataReader
		Dim oLocalCmd As SqlCeCommand = Nothing
		Dim oGetNumberOfLine As SqlCeCommand
		
		Dim lstLabels As List(Of String)
		Dim nNbOfLine As Integer = 0
		Dim nNbOfColumn As Integer = 0
		Dim c As Integer = 0
		
		oLocalCmd = New SqlCeCommand(sQuery, oConnection_SQL_SERVER_CE)
		PGZero(PG_Progress_Bar,100)
		' The command is created before this Open, so Open must stay before ExecuteReader.
		If Not bCEOpen Then oConnection_SQL_SERVER_CE.Open() : bCEOpen = True
		If Not (PG_Progress_Bar Is Nothing) Then 
			oGetNumberOfLine = New SqlCeCommand("SELECT COUNT( * ) as NumberOfLine FROM (" & Split(sQuery,"ORDER BY",2,vbTextCompare)(0) & ") AS A", oConnection_SQL_SERVER_CE)
			nNbOfLine = CType(oGetNumberOfLine.ExecuteScalar(),Integer)
		End If
		lstLabels = ExtractColumns(sQuery)
		
		nNbOfColumn = lstLabels.Count
		
		oResult = New Quatevik_Data(nNbOfColumn,0)
		
		While (c < nNbOfColumn)
			oResult.setColumnName(c,lstLabels(c))
			c += 1
		End While
		oReader = oLocalCmd.ExecuteReader()
		Try
		' There is no HasRows test here. With no rows the Read loop does not run and the result
		' keeps only its column names.
		If nNbOfColumn > 0 Then
		
			Dim nId As Integer = 0
			PGZero(PG_Progress_Bar,nNbOfLine)
			While oReader.Read
				nId = oResult.addLine()
				c = 0
				While (c < nNbOfColumn)
					oResult.setCellValueString(c,nId,NoSpace(oReader.GetValue(c).ToString))
					c += 1
				End While
				PGPlus(PG_Progress_Bar,1)
			End While	
			oReader.Close()
			PGZero(PG_Progress_Bar,100)
			' The Compact connection is not closed here, and bCEOpen stays True for the next call.
			Return oResult
		Else
			oReader.Close()
			oLocalCmd.Dispose() 
			Return oResult
		End If	                
		Finally
			oReader.Close()
		End Try
	End Function
	
	Private Function DataFromQueryOleDb(ByVal sQuery As String,Optional ByRef PG_Progress_Bar As  ProgressBar = Nothing) As Quatevik_Data
		Dim oResult As Quatevik_Data = Nothing
		Dim oReader As OleDbDataReader
		Dim oLocalCmd As OleDbCommand = Nothing
		Dim oGetNumberOfLine As OleDbCommand
		
		Dim lstLabels As List(Of String)
		Dim nNbOfLine As Integer = 0
		Dim nNbOfColumn As Integer = 0
		Dim c As Integer = 0
		
		' The connection is never opened in this method, so it relies on open having been called,
		' which DataFromQuery checks.
		oLocalCmd = New OleDbCommand(sQuery, oConnection_OLE_DB)
		PGZero(PG_Progress_Bar,100)
		If Not (PG_Progress_Bar Is Nothing) Then 
			oGetNumberOfLine = New OleDbCommand("SELECT COUNT( * ) as NumberOfLine FROM (" & Split(sQuery,"ORDER BY",2,vbTextCompare)(0) & ") AS A", oConnection_OLE_DB)
			nNbOfLine = CType(oGetNumberOfLine.ExecuteScalar(),Integer)
		End If
		lstLabels = ExtractColumns(sQuery)
		
		nNbOfColumn = lstLabels.Count
		oResult = New Quatevik_Data(nNbOfColumn,0)
		
		While (c < nNbOfColumn)
			oResult.setColumnName(c,lstLabels(c))
			c += 1
		End While
		oReader = oLocalCmd.ExecuteReader()
		Try
		If oReader.HasRows And nNbOfColumn > 0 Then
		
			Dim nId As Integer = 0
			PGZero(PG_Progress_Bar,nNbOfLine)
			While oReader.Read
				nId = oResult.addLine()
				c = 0
				While (c < nNbOfColumn)
					oResult.setCellValueString(c,nId,NoSpace(oReader.GetValue(c).ToString))
					c += 1
				End While
				PGPlus(PG_Progress_Bar,1)
			End While	
			oReader.Close()
			PGZero(PG_Progress_Bar,100)
			Return oResult
		Else
			oReader.Close()
			Return oResult
		End If	                                
		Finally
			oReader.Close()
		End Try
	End Function
	
	Public Overridable Function DataFromQuery(ByVal sQuery As String,Optional ByRef PG_Progress_Bar As  ProgressBar = Nothing) As Quatevik_Data
        ' Returns Nothing, not an empty Quatevik_Data, when open has not been called.
        If Not isOpen() Then Return Nothing
		If isNative() Then Return DataFromQueryNative(sQuery,PG_Progress_Bar)
		If isCompact() Then Return DataFromQueryCompact(sQuery,PG_Progress_Bar)
		Return DataFromQueryOleDb(sQuery,PG_Progress_Bar)
	End Function
    
    Public Overrides Function ToString() As String
        Return sName
    End Function
    
    Public Sub New()
        
    End Sub
    
    Public Sub New(ByVal sSrvIpV4 As String,ByVal sUsr As String, ByVal sPwd As String, ByVal sDtb As String , ByVal sTyp As String )
		' The result of configure is dropped. If the type string is unknown, the object keeps
		' nType at DTB_TYPE_NONE and an empty name.
		configure(sSrvIpV4,sUsr,sPwd,sDtb,sTyp)
    End Sub	

End Class
End Namespace
