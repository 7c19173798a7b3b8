' Turns a database schema description into VB.NET source files, one file per table, and records
' each step in a Gegen.log file. generate walks the modules of the schema held in oSch and hands
' each module to generateModule, which calls generateTable for every table. generateTable writes
' the header, the imports, the namespace and the class declaration, then one field, getter and
' setter per row, then the data-access methods built by writeAmazing. A row's value-type code
' decides the emitted .NET type: b, n, l, x, dt, or s followed by a length. A table with a foreign
' path becomes a derived class, so its methods use Overrides and chain to MyBase; most failures
' close the open file, log an X_x line and make each caller up the chain return False.
Imports Quatevik
Imports Quatevik.DTB

Namespace Quatevik.DTB
	''' <summary>
	''' The generator keeps no fields of its own: everything a table needs is passed down as
	''' arguments, and oSch is read only by generate.
	''' </summary>
	Public Class Quatevik_DTB_CODE_MAKER_VB_NET_QUATEVIK
		Inherits Quatevik.DTB.Quatevik_DTB_CODE_MAKER

		''' <summary>
		''' Return the Description in UI
		''' </summary>
		''' <returns>String,The name of the object</returns>
		''' <remarks></remarks>
		Public Overrides Function getDescription() As String
			' The library version is appended to the description text; ToString returns the
			' shorter label that the log header uses.
			Return ("Object to generate VB .Net with Quatevik Lib Code : " + QUATEVIK_VERSION())
		End Function

		''' <summary>
		''' Method to write a Member of our Class in our Stream
		''' </summary>
		''' <param name="oRow">Quatevik.DTB.Quatevik_DTB_Row, our column</param>
		''' <param name="oStream">System.IO.StreamWriter, Our Stream</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Language ID to write comment</param>
		''' <param name="sInherit">[OPTIONAL]String, Our inherit table foreignpath</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public overridable Function writeMember( ByRef oRow as Quatevik_DTB_Row, ByRef oStream as System.IO.StreamWriter, Optional ByVal nLanguage as Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT , Optional ByVal sInherit as String = "" ) as Boolean
			' sMember holds the type and initialiser text that follows "AS". It stays empty for an
			' unknown value type, the check below turns that into False, and generateTable then
			' aborts the file.
			Dim sMember As String = ""
			If(IsNothing(oRow)) Then
				Return False
			End If
			If(IsNothing(oStream)) Then
				Return False
			End If
		    ' Maps the row's value-type code to a .NET type and a default value. For example,
		    ' "s50" matches no exact case but starts with "s", so it yields String = New
		    ' String("") 'Varchar(50): the text after the s becomes the length in the trailing
		    ' comment. "dt" gives a String with a date-format comment.
		    Select Case oRow.getValueType()
		        Case "b"
		            sMember = "Boolean = false"
		        Case "n"
		            sMember = "Integer = 0"
		        Case "l"
		            sMember = "Long = 0"
		        Case "x"
		            sMember = "Double = 0.0"
		        Case "dt"
		            sMember = "String = New String("""") 'YYYY-MM-DD"
		        Case Else
		            If(oRow.getValueType().startswith("s")) Then
		                sMember = "String = New String("""") 'Varchar(" + oRow.getValueType().Substring(1) + ")"
		            End If
		    End Select

			' Nothing is written for an unsupported type, so the stream never gets a comment line
			' without the declaration that should follow it.
			If(sMember = "") Then
				Return False
			End If
			
			oStream.WriteLine( vbTab+vbTab+createComment(oRow.getComment(), nLanguage) )
			' The field is a real Private declaration unless the row is "unique" and has a foreign
			' path. In that case the parent class holds the value, so the declaration is written
			' commented out and followed by the path it comes from. Example: sInherit
			' "Shop.Parent.Id" with an empty prefix gives '@Inherits from Shop.Parent.Id; with
			' prefix "App" it gives '@Inherits from App.Shop.Parent.Id.
			If(sInherit = ("") Or Not(oRow.getKeyProperty() = "unique")) Then
				oStream.WriteLine( vbTab+vbTab+"Private "+ oRow.getTrueName() + " AS "+ sMember )
			Else
				oStream.WriteLine( vbTab+vbTab+"'Private "+ oRow.getTrueName() + " AS "+ sMember )
	
				' The prefix is tested after Quatevik_Tools.NoSpace, as writeClassDeclaration and
				' generateTable also do, so all three place the prefix the same way.
				If(Quatevik_Tools.NoSpace(getPrefixe()) = "") Then
					oStream.WriteLine( vbTab+vbTab+ "'@Inherits from "+ sInherit )
				Else
					oStream.WriteLine( vbTab+vbTab+ "'@Inherits from "+ getPrefixe() + "." + sInherit )
				End If
			End If
			Return True
		End Function

		''' <summary>
		''' Function to create the getter of our member
		''' </summary>
		''' <param name="oRow">Quatevik.DTB.Quatevik_DTB_Row, Our column</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Our language ID to write the comment</param>
		''' <param name="sInherit">[OPTIONAL]String, Our inherit table foreignpath</param>
		''' <returns>String, The getter in a string buffer</returns>
		''' <remarks></remarks>
		Public overridable Function createGet( ByRef oRow as Quatevik_DTB_Row, Optional ByVal nLanguage as Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT , Optional ByVal sInherit as String = "" ) as String
			' The getter is returned as text rather than written to a stream, so generateTable can
			' gather every getter and emit them all after the fields. A null row or an unknown
			' type gives the empty string.
			Dim sType As String = ""
			Dim sMethod As String = ""
			If(IsNothing(oRow)) Then
				Return sMethod
			End If
		    ' Uses the same type mapping as writeMember but without the initialiser. For dt and s
		    ' types the emitted return type carries a trailing VB comment, and that comment closes
		    ' the signature line because the type is written last on it.
		    Select Case oRow.getValueType()
		        Case "b"
		            sType = "Boolean"
		        Case "n"
		            sType = "Integer"
		        Case "l"
		            sType = "Long"
		        Case "x"
		            sType = "Double"
		        Case "dt"
		            sType = "String 'YYYY-MM-DD"
		        Case Else
		            If(oRow.getValueType().startswith("s")) Then
		                sType = "String 'Varchar(" + oRow.getValueType().Substring(1) + ")"
		            End If
		    End Select

			If(sType = "") Then
				Return sMethod
			End If

			' A column reads its own field unless writeMember left it out: a "unique" column with a
			' foreign path forwards to the inherited getter named by the last segment of
			' sInherit. For example, "Shop.Parent.Id" gives "Return MyBase.getId()". writeMember
			' makes the same test, so the two tests have to be kept in step.
			If( sInherit = "" Or Not(oRow.getKeyProperty() = "unique")) Then
				' Each fragment starts with vbCr, a carriage return on its own, so the text forms
				' CR-separated lines. Example for row nId of type n: Public Function getnId() AS
				' Integer, then Return Me.nId.
				sMethod += vbCr +vbTab+vbTab + createComment( "Method to get the member : "+ oRow.getTrueName() , nLanguage)
				sMethod += vbCr +vbTab+vbTab + "Public Function get"+oRow.getTrueName()+"() AS "+sType

				sMethod += vbCr +vbTab+vbTab+vbTab + "Return Me."+oRow.getTrueName() + " "
				sMethod += vbCr +vbTab+vbTab + "End Function "
			
			Else 'Not Native Row but Foreign
				Dim lst_s() As String = sInherit.Split(".")
				If(lst_s.Length = 0 ) Then
					Return sMethod
				End If

				sMethod += vbCr +vbTab+vbTab + createComment( "Method to get the member : "+ oRow.getTrueName() , nLanguage)
				sMethod += vbCr +vbTab+vbTab + "Public Function get"+oRow.getTrueName()+"() AS "+sType

				sMethod += vbCr +vbTab+vbTab+vbTab + "Return MyBase.get"+lst_s(lst_s.Length - 1)+"() "
				sMethod += vbCr +vbTab+vbTab + "End Function "
			End If

			Return sMethod
		End Function

		''' <summary>
		''' Function to create the setter of our member
		''' </summary>
		''' <param name="oRow">Quatevik.DTB.Quatevik_DTB_Row, Our column</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Our language ID to write the comment</param>
		''' <param name="sInherit">[OPTIONAL]String, Our inherit table foreignpath</param>
		''' <returns>String, The setter in a string buffer</returns>
		''' <remarks></remarks>
		Public overridable Function createSet( ByRef oRow as Quatevik_DTB_Row, Optional ByVal nLanguage as Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT , Optional ByVal sInherit as String = "" ) as String
			' Builds the setter text the same way createGet builds the getter. The parameter is
			' named after the type: bValue, nValue, lValue, xValue, or sValue for both dt and s
			' types. Example: row xPrice of type x gives Public Function setxPrice( ByVal xValue
			' As Double) As Boolean.
			Dim sType As String = ""
			Dim sValue As String = ""
			Dim sMethod As String = ""
			If(IsNothing(oRow)) Then
				Return sMethod
			End If
		    Select Case oRow.getValueType()
		        Case "b"
		            sType = "Boolean"
				sValue = "bValue"
		        Case "n"
		            sType = "Integer"
				sValue = "nValue"
		        Case "l"
		            sType = "Long"
				sValue = "lValue"
		        Case "x"
		            sType = "Double"
				sValue = "xValue"
		        Case "dt"
		            sType = "String"
				sValue = "sValue"
		        Case Else
		            If(oRow.getValueType().startswith("s")) Then
		                sType = "String"
				    sValue = "sValue"
		            End If
		    End Select

			If(sType = "") Then
				Return sMethod
			End If

			If( sInherit = "" Or Not(oRow.getKeyProperty() = "unique")) Then
				sMethod += vbCr +vbTab+vbTab + createComment( "Method to set the member : "+ oRow.getTrueName() , nLanguage)
				sMethod += vbCr +vbTab+vbTab + "Public Function set"+oRow.getTrueName()+"( ByVal "+sValue+" As "+sType+") As Boolean"
			
				' In the emitted setter, IsNothing is True only for a String argument that is
				' Nothing, because Boolean, Integer, Long and Double are value types. The setters
				' for those types therefore always store the value and return True.
				sMethod += vbCr +vbTab+vbTab+vbTab + "If IsNothing( "+sValue+" ) Then "
				sMethod += vbCr +vbTab+vbTab+vbTab+vbTab+"Return False "
				sMethod += vbCr +vbTab+vbTab+vbTab+"End If"
				sMethod += vbCr +vbTab+vbTab+vbTab + "Me." + oRow.getTrueName()+" = "+sValue
				sMethod += vbCr +vbTab+vbTab+vbTab + "Return True "
				sMethod += vbCr +vbTab+vbTab + "End Function "
			Else 'Not Native Row but Foreign
				Dim lst_s() As String = sInherit.Split(".")
				If(lst_s.Length = 0 ) Then
					Return sMethod
				End If
				sMethod += vbCr +vbTab+vbTab + createComment( "Method to set the member : "+ oRow.getTrueName() , nLanguage)
				sMethod += vbCr +vbTab+vbTab + "Public Function set"+oRow.getTrueName()+"( ByVal "+sValue+" As "+sType+") As Boolean"
				' A "unique" column with a foreign path forwards to the inherited setter named by the
				' last segment of sInherit and returns that setter's result.
				sMethod += vbCr +vbTab+vbTab+vbTab + " Return MyBase.set"+lst_s(lst_s.Length - 1)+"( "+sValue+" ) "
				sMethod += vbCr +vbTab+vbTab + "End Function "
			End If

			Return sMethod
		End Function

		''' <summary>
		''' Method to write the Import CSV code
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="lst_s">List(Of String), Our raw member list </param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function write_Shared_ImportsCSV( ByRef oTable as Quatevik_DTB_Table , ByVal lst_s As List(Of String), Optional ByVal bOrigin As Boolean = True ) As String
			' Emits importCSV. The emitted method loads a CSV file into a Quatevik_Data and then,
			' for each line, builds a new object of the table class, attaches the table
			' definition, loads the line and saves the object. Returns the empty string when
			' oTable or lst_s is Nothing.
			Dim sQuery As String = ""

			If(IsNothing(oTable)) Then
				Return sQuery
			End If
			If(IsNothing(lst_s)) Then
				Return sQuery
			End If

			sQuery += vbTab+vbTab + createComment( "'' <summary>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' Method to import parameters from CSV" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' </summary>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <param name=""oConnection"">Quatevik.DTB.Quatevik_DTB_Connexion, Our connection to update the DTB</param>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <param name=""oSchem"">Quatevik.DTB.Quatevik_DTB_Schema, Our schem</param>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <param name=""sCSVFilename"">String, Name our csv file</param>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <param name=""PG_"">[OPTIONAL]ProgressBar, to show the progression</param>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <param name=""LAB_"">[OPTIONAL]Label, to write the progression in a Label into a UI</param>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <param name=""sCSVResult"">[OPTIONAL]String, to save the element ID into a CSV File</param>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <returns>Boolean, True if succeed</returns>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "'' <remarks></remarks>" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			' bOrigin chooses the modifier. It is True for a table with no foreign path, which
			' declares importCSV Overridable, and False for a derived table, whose importCSV
			' overrides the parent's. generateTable decides this once, and writeAmazing passes the
			' same value to every writer.
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function importCSV(ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion, ByRef oSchem As Quatevik.DTB.Quatevik_DTB_Schema, ByVal sCSVFilename As String, Optional ByRef PG_ As ProgressBar = Nothing, Optional ByRef LAB_ As Label = Nothing, Optional ByVal sCSVResult As String = """") As Boolean" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function importCSV(ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion, ByRef oSchem As Quatevik.DTB.Quatevik_DTB_Schema, ByVal sCSVFilename As String, Optional ByRef PG_ As ProgressBar = Nothing, Optional ByRef LAB_ As Label = Nothing, Optional ByVal sCSVResult As String = """") As Boolean" + vbCr
			End If
			
			sQuery += vbTab+vbTab+vbTab+ "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Our data to read" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim oData As Quatevik_Data = Nothing" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Our iterator" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim nLine As Integer = 0" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Our count" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim nCount As Integer = 0" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Our Object" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			' oRef is typed with the table's own class name, so each generated file imports lines
			' into its own class.
			sQuery += vbTab+vbTab+vbTab + "Dim oRef As " + oTable.getTrueName() + " = Nothing" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Security by nothing" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(oConnection) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(oSchem) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(sCSVFilename) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Security by value" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			' The emitted method returns False before touching the file when any argument is
			' Nothing or the file does not exist, so LoadCSVFromFile only ever receives an
			' existing path.
			sQuery += vbTab+vbTab+vbTab + "If Not System.IO.File.Exists(sCSVFilename) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "First Load---------------------------------" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "oData = New Quatevik_Data()" + vbCr
			sQuery += vbTab+vbTab+vbTab + "LABMsg(LAB_, ""Load CSV File ..."")" + vbCr
			' If loading fails, the emitted code clears the label and the progress bar before
			' returning False. It does the same cleanup after a successful import.
			sQuery += vbTab+vbTab+vbTab + "If Not oData.LoadCSVFromFile(sCSVFilename, PG_) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "LABMsg(LAB_)" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "PGZero(PG_)" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr

			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Second Imports-----------------------------" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			' The line count of the loaded data bounds the loop and sizes the progress bar. With
			' zero lines the loop body never runs and the method still returns True.
			sQuery += vbTab+vbTab+vbTab + "nCount = oData.getNumberOfLines()" + vbCr
			sQuery += vbTab+vbTab+vbTab + "PGZero(PG_, nCount)" + vbCr
			sQuery += vbTab+vbTab+vbTab + "LABMsg(LAB_, ""Number of element : "" + nCount.ToString())" + vbCr
			sQuery += vbTab+vbTab+vbTab + "nLine = 0" + vbCr
			sQuery += vbTab+vbTab+vbTab + "While nLine < nCount" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + createComment( "import" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			' Each line gets a fresh object. seto<Table>(oSchem) runs before Load and Save so that
			' the object holds its table definition, because the emitted InsertSql and UpdateSql
			' return an empty query without it.
			sQuery += vbTab+vbTab+vbTab+vbTab + "oRef = New " + oTable.getTrueName() + "()" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "oRef.seto"+ oTable.getTrueName() + "(oSchem)" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "oRef.Load(oData, nLine)" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "oRef.Save(oConnection)" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + createComment( "Write your special condition" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + createComment( "Next" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "PGPlus(PG_)" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "nLine += 1" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "LABMsg(LAB_, ""Element "" + nLine.ToString() + ""/"" + nCount.ToString())" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End While" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Third save !!!-----------------------------" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			' The result file is written only when sCSVResult is not Nothing and NoSpace of it is
			' not empty. The default "" therefore skips this step.
			sQuery += vbTab+vbTab+vbTab + "If Not IsNothing(sCSVResult) And NoSpace(sCSVResult) <> """" Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "LABMsg(LAB_, ""Save Changes in CSV"")" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "oData.SaveToCSV(sCSVResult, PG_)" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "LABMsg(LAB_)" + vbCr
			sQuery += vbTab+vbTab+vbTab + "PGZero(PG_)" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return True" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr
			Return sQuery
		End Function
	
		''' <summary>
		''' Method to write the insert sql query
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="lst_s">List(Of String), Our raw member list </param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeInsertSql( ByRef oTable as Quatevik_DTB_Table , ByVal lst_s As List(Of String), Optional ByVal bOrigin As Boolean = True ) As String
			' Emits InsertSql, which builds the INSERT statement at run time from the table
			' definition held in Me.o<Table>. The table name comes from getName() and each column
			' name from getRow(member).getName(), so the emitted SQL uses the names recorded in
			' the schema.
			Dim sQuery As String = ""

			If(IsNothing(oTable)) Then
				Return sQuery
			End If
			If(IsNothing(lst_s)) Then
				Return sQuery
			End If

			sQuery += vbTab+vbTab + createComment( "Method to write the sql Insert query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function InsertSql( Optional ByVal nTypeSGBD As Integer = Quatevik.DTB.Consts.DTB_TYPE_DEFAULT) As String" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function InsertSql( Optional ByVal nTypeSGBD As Integer = Quatevik.DTB.Consts.DTB_TYPE_DEFAULT) As String" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Our query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim sQuery As String = """" " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Security First !" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			' Without a table definition the emitted method returns the empty string, so
			' seto<Table> has to be called before InsertSql produces a statement.
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(Me.o" + oTable.getTrueName() + ") Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return sQuery" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			' The column list and the value list are both produced from lst_s by
			' LstStrToStrWithFormat. Both walk the same list in the same order, so the nth column
			' lines up with the nth value.
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""INSERT INTO "" + Me.o" + oTable.getTrueName() + ".getName() + """ + LstStrToStrWithFormat(lst_s, "(" + CHR(34) + " + ", " + " + CHR(34) + ")", "Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + "", CHR(34) + ").getName()", " + "", "" + ") + """ + vbCr " + vbCr
			' Each value is turned into text with toString() and passed to Quatevik.DTB.Quote together
			' with nTypeSGBD, so the database type chosen at call time decides the quoting.
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""VALUES " + LstStrToStrWithFormat(lst_s, "(" + CHR(34) + " + ", " + " + CHR(34) + ")", "Quatevik.DTB.Quote(Me.get", "().toString(), nTypeSGBD)", " + "", "" + ") + """ + vbCr"
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return sQuery" + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function 

		''' <summary>
		''' Method to write the insert execution code
		''' </summary>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeInsert( Optional ByVal bOrigin As Boolean = True ) as String
			' Emits Insert. It requires a non-null, open connection, passes
			' oConnection.getDTBType() to InsertSql as nTypeSGBD, and returns True once
			' oConnection.insert has been called.
			Dim sQuery As String = ""

			sQuery += vbTab+vbTab + createComment( "Method to execute the sql Insert query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function Insert( ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function Insert( ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Security First !" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(oConnection) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "If oConnection.isOpen() = False Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			' MyClass binds the call to the InsertSql emitted in this same class, even when a
			' further-derived class overrides it. The emitted Update, by contrast, calls
			' Me.UpdateSql and so gets the most-derived version.
			sQuery += vbTab+vbTab+vbTab + "oConnection.insert(MyClass.InsertSql(oConnection.getDTBType()))" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return True" + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function

		''' <summary>
		''' Method to write the update sql query
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="lst_s">List(Of String), Our raw member list </param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeUpdateSql( ByRef oTable as Quatevik_DTB_Table , ByVal lst_s As List(Of String), Optional ByVal bOrigin As Boolean = True ) As String
			' Emits UpdateSql, which builds UPDATE ... SET ... with one assignment for each member
			' in lst_s and leaves the WHERE clause for the user to write.
			Dim sQuery As String = ""

			If(IsNothing(oTable)) Then
				Return sQuery
			End If
			If(IsNothing(lst_s)) Then
				Return sQuery
			End If
			sQuery += vbTab+vbTab + createComment( "Method to write the sql Update query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function UpdateSql( Optional ByVal nTypeSGBD As Integer = Quatevik.DTB.Consts.DTB_TYPE_DEFAULT) As String" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function UpdateSql( Optional ByVal nTypeSGBD As Integer = Quatevik.DTB.Consts.DTB_TYPE_DEFAULT) As String" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Our query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim sQuery As String = """" " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Security First !" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(Me.o" + oTable.getTrueName() + ") Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return sQuery" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr

			sQuery += vbTab+vbTab+vbTab + createComment( "Write the query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""UPDATE "" + Me.o" + oTable.getTrueName() + ".getName() + vbCr" + vbCr
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""SET "" " + vbCr
			' The first member is written without a leading comma and each later one with "," +
			' vbCr in front, so separators appear only between items. An empty lst_s leaves SET
			' with no assignments.
			Dim n As Integer = lst_s.Count
			Dim i As Integer = 0
			If(i<n) Then
				' Boolean members are recognised by a true name that starts with "b", not by their
				' value type, and they are written as 1 or 0 at run time instead of being quoted.
				' Example: lst_s {"nId","bActive"} emits the nId assignment through
				' Quatevik.DTB.Quote(Me.getnId().toString(), nTypeSGBD), followed by an If on
				' Me.getbActive() that appends either "= 1" or "= 0" after a comma.
				If Not(lst_s(i).startswith("b")) Then
					sQuery += vbTab+vbTab+vbTab + "sQuery += Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").getName() + "" = "" + Quatevik.DTB.Quote(Me.get" + lst_s(i) + "().toString(), nTypeSGBD) " + vbCr
				Else
					sQuery += vbTab+vbTab+vbTab + "If Me.get" + lst_s(i) + "() Then" + vbCr
					sQuery += vbTab+vbTab+vbTab + vbTab+ "sQuery += Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").getName() + "" = 1 "" " + vbCr
					sQuery += vbTab+vbTab+vbTab + "Else" + vbCr
					sQuery += vbTab+vbTab+vbTab + vbTab+ "sQuery += Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").getName() + "" = 0 "" " + vbCr
					sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
				End If
				i += 1
			End If
			Do While(i<n)
				If Not(lst_s(i).startswith("b")) Then
					sQuery += vbTab+vbTab+vbTab + "sQuery += "","" + vbCr + Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").getName() + "" = "" + Quatevik.DTB.Quote(Me.get" + lst_s(i) + "().toString(), nTypeSGBD) " + vbCr
				Else
					sQuery += vbTab+vbTab+vbTab + "If Me.get" + lst_s(i) + "() Then" + vbCr
					sQuery += vbTab+vbTab+vbTab + vbTab+ "sQuery += "","" + vbCr + Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").getName() + "" = 1 "" " + vbCr
					sQuery += vbTab+vbTab+vbTab + "Else" + vbCr
					sQuery += vbTab+vbTab+vbTab + vbTab+ "sQuery += "","" + vbCr + Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").getName() + "" = 0 "" " + vbCr
					sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
				End If
				i += 1
			Loop

			' The emitted line ends in a VB comment started by CHR(39), so the WHERE keyword is
			' appended with no condition until the user edits the method.
			sQuery += vbTab+vbTab+vbTab + "sQuery += vbCr + ""WHERE "" " + CHR(39) + "Dont Forget to rewrite your condition !!! " + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab+vbTab + "Return sQuery " + vbCr
			Else
				' A derived table's UpdateSql returns its parent's statement first, then ";" and a
				' CR, then its own statement. One call therefore yields one UPDATE per level of
				' the inheritance chain, with the parent's statement first and the child's last.
				sQuery += vbTab+vbTab+vbTab + "Return MyBase.UpdateSql(nTypeSGBD) + "";"" + vbCr + sQuery " + vbCr
			End If
			
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function
	
		''' <summary>
		''' Method to write the Update execution code
		''' </summary>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeUpdate( Optional ByVal bOrigin As Boolean = True ) As String
			' Emits Update with the same connection checks as Insert. It calls Me.UpdateSql, so on
			' a derived object the chained multi-statement SQL goes out in a single
			' oConnection.update call.
			Dim sQuery As String = ""
			
			sQuery += vbTab+vbTab + createComment( "Method to execute the sql Update query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function Update( ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function Update( ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Security First !" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(oConnection) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "If oConnection.isOpen() = False Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "oConnection.update(Me.UpdateSql(oConnection.getDTBType()))" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return True" + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function 

		''' <summary>
		''' Method to write the select sql query for the SELECT part
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="lst_s">List(Of String), Our raw member list </param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeSelectSQL_Part_SELECT( ByRef oTable as Quatevik_DTB_Table , ByVal lst_s As List(Of String), Optional ByVal bOrigin As Boolean = True ) As String
			' Emits SelectSql_createSELECT, which lists each member's column qualified by the
			' table name and aliased to the member's true name. Example: lst_s {"nId","sName"}
			' gives, at run time, <table>.<column> AS nId, <table>.<column> AS sName, where both
			' names come from the table definition's getName() calls.
			Dim sQuery As String = ""

			If(IsNothing(oTable)) Then
				Return sQuery
			End If
			If(IsNothing(lst_s)) Then
				Return sQuery
			End If

			sQuery += vbTab+vbTab + createComment( "Method to write the Part SELECT in the Select query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function SelectSql_createSELECT() As String" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function SelectSql_createSELECT() As String" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Our query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim sQuery As String = """" " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr

			Dim i As Integer = 0
			Dim n As Integer = lst_s.Count
			If(i< n) Then
				' The alias is the true name because the emitted Load reads each cell by that same
				' name. The rows returned for SelectSql therefore line up with Load in the emitted
				' SelectData.
				sQuery += vbTab+vbTab+vbTab + " sQuery += Me.o" + oTable.getTrueName() + ".getName() + ""."" + Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").GetName() + "" AS " + lst_s(i) + CHR(34)+ vbCr
				i += 1
			End If
			Do While(i< n)
				sQuery += vbTab+vbTab+vbTab + " sQuery += "", "" + Me.o" + oTable.getTrueName() + ".getName() + ""."" + Me.o" + oTable.getTrueName() + ".getRow(" + CHR(34) + lst_s(i) + CHR(34) + ").GetName() + "" AS " + lst_s(i) + CHR(34)+ vbCr
				i += 1
			Loop
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab+vbTab + "Return sQuery " + vbCr
			Else
				' A derived table puts its parent's column list first, followed by ", " and a CR,
				' so one SELECT covers the columns of every level.
				sQuery += vbTab+vbTab+vbTab + "Return MyBase.SelectSql_createSELECT() + " + CHR(34) + ", " + CHR(34) + " + vbCr + sQuery " + vbCr
			End If
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function

		''' <summary>
		''' Method to write the select sql query for the from part
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeSelectSQL_Part_FROM( ByRef oTable as Quatevik_DTB_Table , Optional ByVal bOrigin As Boolean = True ) As String
			' Emits SelectSql_createFROM. A derived table appends its own table name after its
			' parent's FROM list, separated by ", ", and no join condition is emitted.
			Dim sQuery As String = ""

			If(IsNothing(oTable)) Then
				Return sQuery
			End If

			sQuery += vbTab+vbTab + createComment( "Method to write the Part FROM in the Select query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function SelectSql_createFROM() As String" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function SelectSql_createFROM() As String" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Our query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim sQuery As String = """" " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + " sQuery += Me.o" + oTable.getTrueName() + ".getName() " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab+vbTab + "Return sQuery " + vbCr
			Else
				sQuery += vbTab+vbTab+vbTab + "Return MyBase.SelectSql_createFROM() + " + CHR(34) + ", " + CHR(34) + " + sQuery " + vbCr
			End If
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function

		''' <summary>
		''' Method to write the select sql query
		''' </summary>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeSelectSQL( Optional ByVal bOrigin As Boolean = True ) As String
			' Emits SelectSql, which is the same for origin and derived classes apart from the
			' modifier. Because it calls Me.SelectSql_createSELECT and Me.SelectSql_createFROM,
			' the most-derived overrides supply the chained column and table lists.
			Dim sQuery As String = ""

			sQuery += vbTab+vbTab + createComment( "Method to write the sql Select query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function SelectSql() As String" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function SelectSql() As String" + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Our query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim sQuery As String = """" " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""SELECT "" + Me.SelectSql_createSELECT() + vbCr " + vbCr
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""FROM "" + Me.SelectSql_createFROM() + vbCr " + vbCr
			' As in UpdateSql, WHERE is left empty behind a comment for the user to complete.
			sQuery += vbTab+vbTab+vbTab + "sQuery += ""WHERE "" " + CHR(39) + "Dont Forget to rewrite your condition !!! " + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return sQuery " + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr

			Return sQuery
		End Function

		''' <summary>
		''' Method to write the Load code
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="lst_s">List(Of String), Our raw member list </param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeLoad( ByRef oTable as Quatevik_DTB_Table , ByVal lst_s As List(Of String), Optional ByVal bOrigin As Boolean = True ) As String
			' Emits Load, which fills members from one line of a Quatevik_Data. The getCellValue
			' call is chosen from each true name's prefix: b gives Boolean, n Integer, l Long, x
			' Double, and dt or s String.
			Dim sCode As String = ""

			If(IsNothing(oTable)) Then
				Return sCode
			End If

			If(IsNothing(lst_s)) Then
				Return sCode
			End If

			sCode += vbTab+vbTab + createComment( "Method to write the function to Load from a Quatevik Data" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sCode += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr

			If(bOrigin) Then
				sCode += vbTab+vbTab + "Public Overridable Function Load(ByRef oData As Quatevik_Data, ByVal nLine As Integer) As Boolean" + vbCr
			Else
				sCode += vbTab+vbTab + "Public Overrides Function Load(ByRef oData As Quatevik_Data, ByVal nLine As Integer) As Boolean" + vbCr
			End If
			sCode += vbTab+vbTab+vbTab + createComment( "Data security" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sCode += vbTab+vbTab+vbTab + "If IsNothing(oData) Then" + vbCr
			sCode += vbTab+vbTab+vbTab+vbTab + "Return false" + vbCr
			sCode += vbTab+vbTab+vbTab + "End If" + vbCr
			sCode += vbTab+vbTab+vbTab + createComment( "Number of Line Security" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sCode += vbTab+vbTab+vbTab + "If IsNothing(nLine) Then" + vbCr
			sCode += vbTab+vbTab+vbTab+vbTab + "Return false" + vbCr
			sCode += vbTab+vbTab+vbTab + "End If" + vbCr
			sCode += vbTab+vbTab+vbTab + "If nLine < 0 Then" + vbCr
			sCode += vbTab+vbTab+vbTab+vbTab + "Return false" + vbCr
			sCode += vbTab+vbTab+vbTab + "End If" + vbCr
			sCode += vbTab+vbTab+vbTab + "If nLine >= oData.getNumberOfLines() Then" + vbCr
			sCode += vbTab+vbTab+vbTab+vbTab + "Return false" + vbCr
			sCode += vbTab+vbTab+vbTab + "End If" + vbCr
				
			sCode += vbTab+vbTab+vbTab + "" + vbCr

			Dim i As Integer = 0
			Dim n As Integer = lst_s.Count
			Do While(i<n)
				' The prefixes are tested with separate Ifs rather than ElseIf. A name that
				' matches none of them, such as one starting with "d" but not "dt", produces no
				' line, and that member keeps its current value.
				If(lst_s(i).startswith("b")) Then
					sCode += vbTab+vbTab+vbTab + "Me.set" + lst_s(i)+ "(oData.getCellValueBoolean("+CHR(34) + lst_s(i) + CHR(34) + ", nLine))" + vbCr
				End If

				If(lst_s(i).startswith("dt")) Then
					sCode += vbTab+vbTab+vbTab + "Me.set" + lst_s(i)+ "(oData.getCellValueString("+CHR(34) + lst_s(i) + CHR(34) + ", nLine))" + vbCr
				End If

				If(lst_s(i).startswith("n")) Then
					sCode += vbTab+vbTab+vbTab + "Me.set" + lst_s(i)+ "(oData.getCellValueInteger("+CHR(34) + lst_s(i) + CHR(34) + ", nLine))" + vbCr
				End If

				If(lst_s(i).startswith("l")) Then
					sCode += vbTab+vbTab+vbTab + "Me.set" + lst_s(i)+ "(oData.getCellValueLong("+CHR(34) + lst_s(i) + CHR(34) + ", nLine))" + vbCr
				End If

				If(lst_s(i).startswith("x")) Then
					sCode += vbTab+vbTab+vbTab + "Me.set" + lst_s(i)+ "(oData.getCellValueDouble("+CHR(34) + lst_s(i) + CHR(34) + ", nLine))" + vbCr
				End If

				If(lst_s(i).startswith("s")) Then
					sCode += vbTab+vbTab+vbTab + "Me.set" + lst_s(i)+ "(oData.getCellValueString("+CHR(34) + lst_s(i) + CHR(34) + ", nLine))" + vbCr
				End If

				i += 1
			Loop
			' A derived class loads its own members first and then calls MyBase.Load, whose result
			' becomes the return value; the And True leaves that result unchanged.
			If(bOrigin) Then
				sCode += vbTab+vbTab+vbTab + "Return True " + vbCr
			Else
				sCode += vbTab+vbTab+vbTab + "Return MyBase.Load(oData, nLine) AND True " + vbCr
			End If
			
			sCode += vbTab+vbTab + "End Function" + vbCr
	
			Return sCode
		End Function

		''' <summary>
		''' Method to write the select execution code
		''' </summary>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeSelect( Optional ByVal bOrigin As Boolean = True ) As String
			' Emits SelectData, which runs SelectSql on an open connection and loads only the
			' first line of the result into this object.
			Dim sQuery As String = ""
		
			sQuery += vbTab+vbTab + createComment( "Method to write the Part SELECT in the Select query" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr

			If(bOrigin ) Then
				sQuery += vbTab+vbTab + "Public Overridable Function SelectData(ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function SelectData(ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
				sQuery += vbTab+vbTab + createComment( "!!! Already define in parent class" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			End If

			sQuery += vbTab+vbTab+vbTab + createComment( "Data to load" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "Dim oData As Quatevik_Data"  + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr

			sQuery += vbTab+vbTab+vbTab + createComment( "Security First !" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(oConnection) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "If oConnection.isOpen() = False Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "oData = oConnection.DataFromQuery(Me.SelectSql())" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return Me.Load(oData, 0)" + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr

			' For a derived table the whole block is passed through createComment in the VB
			' language. The parent's SelectData calls Me.SelectSql and Me.Load, which dispatch to
			' the derived overrides anyway.
			If(Not(bOrigin)) Then
				sQuery = createComment(sQuery, QUATEVIK_DTB_LANGUAGE_VB) + vbCr
			End If
			Return sQuery
		End Function 

		''' <summary>
		''' Emits a Save skeleton that checks the connection and returns True. importCSV calls Save
		''' for each line, so imported lines reach the database only through the code the user adds
		''' to this method.
		''' </summary>
		Public Function writeSave(Optional ByVal bOrigin as Boolean = TRUE) As String

			Dim sQuery As String = ""

			sQuery += vbTab+vbTab + createComment( "Method to save" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab + createComment( "!!! Think to modify the method to your wish" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			If(bOrigin) Then
				sQuery += vbTab+vbTab + "Public Overridable Function Save( ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			Else
				sQuery += vbTab+vbTab + "Public Overrides Function Save( ByRef oConnection As Quatevik.DTB.Quatevik_DTB_Connexion) As Boolean" + vbCr
			End If
			sQuery += vbTab+vbTab+vbTab + createComment( "Security First !" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "If IsNothing(oConnection) Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "If oConnection.isOpen() = False Then" + vbCr
			sQuery += vbTab+vbTab+vbTab+vbTab + "Return False" + vbCr
			sQuery += vbTab+vbTab+vbTab + "End If" + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + createComment( "Write Your code !!!" , QUATEVIK_DTB_LANGUAGE_VB ) + vbCr
			sQuery += vbTab+vbTab+vbTab + "" + vbCr
			sQuery += vbTab+vbTab+vbTab + "Return True" + vbCr
			sQuery += vbTab+vbTab + "End Function" + vbCr
	
			Return sQuery
		End Function 

		''' <summary>
		''' Method to write the Amazing part of our class with sql query and exec code
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="lst_s">List(Of String), Our raw member list </param>
		''' <param name="bOrigin">[OPTIONAL]Boolean, If this code is the highest</param>
		''' <returns>String, The sql group as a string Buffer</returns>
		''' <remarks></remarks>
		Public overridable Function writeAmazing( ByRef oTable as Quatevik_DTB_Table, ByVal lst_s As List(Of String), Optional ByVal bOrigin As Boolean = True ) As String
			' Concatenates the emitted data-access methods in a fixed order, each followed by
			' vbCr, and passes bOrigin to all of them. The order affects only layout, since VB
			' class members may appear in any order.
			Dim sResult As String = ""

			sResult += write_Shared_ImportsCSV(oTable, lst_s, bOrigin)
			sResult += vbCr
			sResult += writeInsertSql(oTable, lst_s, bOrigin)
			sResult += vbCr
			sResult += writeInsert(bOrigin)
			sResult += vbCr
			sResult += writeUpdateSql(oTable, lst_s, bOrigin)
			sResult += vbCr
			sResult += writeUpdate(bOrigin)
			sResult += vbCr
			sResult += writeSelectSQL_Part_SELECT(oTable, lst_s, bOrigin)
			sResult += vbCr
			sResult += writeSelectSQL_Part_FROM(oTable, bOrigin)
			sResult += vbCr
			sResult += writeSelectSQL(bOrigin)
			sResult += vbCr
			sResult += writeLoad(oTable, lst_s, bOrigin)
			sResult += vbCr
			sResult += writeSelect(bOrigin)
			sResult += vbCr
			sResult += writeSave(bOrigin)
			sResult += vbCr

			Return sResult
		End Function

		''' <summary>
		''' Method to write the Class declaration in our Stream
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="oStream">ByRef System.IO.StreamWriter, Our Stream</param>
		''' <param name="sInherit">[OPTIONAL]String, The foreignpath</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Our Language ID for comment</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public Overridable Function writeClassDeclaration(ByRef oTable As Quatevik_DTB_Table,ByRef oStream As System.IO.StreamWriter, Optional ByVal nLanguage as Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT, Optional Byval sInherit as String = "") as Boolean
			' Writes the class header, and a non-empty sInherit adds an Inherits line.
			' generateTable passes the table's foreign path here, and the Inherits line names
			' oTable.getForeignPath() itself. Example: path "Shop.Parent" with prefix "App" gives
			' Inherits App.Shop.Parent.
			If(IsNothing(oTable)) Then
				Return (False)
			End If

			If(IsNothing(oStream)) Then
				Return (False)
			End If
			oStream.WriteLine( VbTab + createComment( "Our Class !", nLanguage) )
			oStream.WriteLine( Vbtab + "Public Class " + oTable.getTrueName() )
			If Not ( (sInherit = "") ) Then
				If(Quatevik_Tools.NoSpace(getPrefixe()) = "") Then
					oStream.WriteLine( vbTab+vbTab+ "Inherits "+ oTable.getForeignPath() )
				Else
					oStream.WriteLine( vbTab+vbTab+ "Inherits "+ getPrefixe() + "." + oTable.getForeignPath() )
				End If
			End If
			oStream.WriteLine( )
			oStream.Flush()
			Return True
		End Function 'writeClassDeclaration

		''' <summary>
		''' Method to write the Includes in our Stream
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="oStream">ByRef System.IO.StreamWriter, Our Stream</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Our Language ID for comment</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public Overridable Function writeIncludes(ByRef oTable As Quatevik_DTB_Table,ByRef oStream As System.IO.StreamWriter, Optional ByVal nLanguage as Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT) as Boolean
			' Writes the three imports every emitted file starts with, each preceded by a comment.
			' It returns False only for a null table or stream, and oTable is not otherwise read.
			If(IsNothing(oTable)) Then
				Return(False)
			End If
			If(IsNothing(oStream)) Then
				Return(False)
			End If
			oStream.WriteLine( createComment("Quatevik amazing import !", nLanguage) )
			oStream.WriteLine( "imports Quatevik" )

			oStream.WriteLine( createComment("Quatevik DTB we need !", nLanguage) )
			oStream.WriteLine( "imports Quatevik.DTB" )

			oStream.WriteLine( createComment("We have DTB so we have Data !", nLanguage) )
			oStream.WriteLine( "imports Quatevik_Data" )

			oStream.Flush()
			Return True
		End Function 'writeIncludes

		''' <summary>
		''' Method to write the code introduction in our Stream
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, Our table concern by this code</param>
		''' <param name="oStream">ByRef System.IO.StreamWriter, Our Stream</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Our Language ID for comment</param>
		''' <param name="sFilename">[OPTIONAL]String, The name of the generate file</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public Overridable Function writeCodeIntroduction(ByRef oTable As Quatevik_DTB_Table, ByRef oStream As System.IO.StreamWriter, Optional ByVal nLanguage As Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT, Optional ByVal sFilename As String = " ") as Boolean
			' Writes the header comment block: module, author with the current year, a timestamp,
			' the file name and the table comment. The description follows a CR and a tab inside
			' the same createComment call.
			If(IsNothing(oTable)) Then
				Return(False)
			End If
			If(IsNothing(oStream)) Then
				Return(False)
			End If
			oStream.WriteLine( createComment("Module : " + oTable.getModuleName() , nLanguage ) )
			oStream.WriteLine( createComment("Created by : " + oTable.getModuleAuthor() + " " + DateTime.Now.Year.ToString() , nLanguage ) )
			oStream.WriteLine( createComment("Generated on : " + DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss") , nLanguage ) )
			oStream.WriteLine( createComment("Filename : " + sFilename , nLanguage ) )
			oStream.WriteLine( createComment("Description : " + vbCr + vbTab + oTable.getComment() , nLanguage ) )
			oStream.Flush()
			Return True
		End Function'writeCodeIntroduction

		''' <summary>
		''' Method to write the Log header in our Stream
		''' </summary>
		''' <param name="oStream">ByRef System.IO.StreamWriter, Our Stream</param>
		''' <param name="nLanguage">[OPTIONAL]Integer, Our Language ID for comment</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public Overridable Function writeLogHeader(ByRef oStream As System.IO.StreamWriter, Optional ByVal nLanguage As Integer = QUATEVIK_DTB_LANGUAGE_DEFAULT) as Boolean
			' Builds the banner as one CR-separated string and passes it to createComment in a
			' single call with the caller's language. generate calls it with
			' QUATEVIK_DTB_LANGUAGE_DEFAULT, not the VB language used for source files.
			Dim sIntro As String = ""
			If(IsNothing(oStream)) Then
				Return(False)
			End If
			sIntro += "+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++" + vbCr
			' ToString() here gives "VB .NET | Quatevik".
			sIntro += "Log File of code generation with " + ToString() + vbCr
			sIntro += "Created with Quatevik Lib " + QUATEVIK_VERSION() + vbCr
			sIntro += "Generation date " + DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss") + vbCr + vbCr
			sIntro += "This file contains every steps of our generation" + vbCr
			sIntro += "+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++" + vbCr + vbCr
			oStream.WriteLine(  createComment(sIntro, nLanguage)  )
			oStream.Flush()
			Return True
		End Function 'writeLogHeader

		''' <summary>
		''' Method to generate a table class
		''' </summary>
		''' <param name="oTable">ByRef Quatevik.DTB.Quatevik_DTB_Table, our Table</param>
		''' <param name="sPath">String, Path where we stock the generation</param> 
		''' <param name="oLog">[OPTIONAL]System.IO.StreamWriter, Our Stream</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Overridable Public Function generateTable(ByVal sPath As String, ByRef oTable as Quatevik_DTB_Table, Optional ByRef oLog As System.IO.StreamWriter = Nothing) as Boolean
		    ' Writes one table's class file in this order: header, imports, Namespace, class
		    ' declaration, fields, getters, setters, data-access methods, End Class and End
		    ' Namespace. Getters and setters are gathered in sGet and sSet during the row loop so
		    ' that every field comes before any method. lst_s keeps the true names in row order
		    ' for the query and Load writers.
		    Dim nRow As Integer = 0
		    Dim oFile As System.IO.StreamWriter = Nothing
			Dim oRow As Quatevik_DTB_Row = Nothing
			Dim sAmazing As String = ""
			Dim sGet As String = ""
			Dim sSet As String = ""
			Dim lst_s As List(Of String) = New List(Of String)
			Dim sInherit As String = ""
			Dim sPathFile As String = ""

			' sInherit is the second segment of the table's foreign path, and it names the
			' parent's seto method. Example: "Shop.Parent" gives "Parent" and an emitted call to
			' MyBase.setoParent; "Shop.Parent.Grand" also gives "Parent"; a one-segment path
			' leaves sInherit empty.
			If( Not(oTable.getForeignPath() = "" ) ) Then
				Dim lst_sForeign() As String = oTable.getForeignPath().Split(".")
				If(lst_sForeign.Length > 1) Then
					sInherit = lst_sForeign(1)
				End If
			End If

			logWriteLine(oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " Generation start " )

			If( IsNothing(sPath) ) Then
				logWriteLine( oLog, "X_x : Path Is NULL !!!")
				Return False
			End If

			If( Not ( System.IO.Directory.Exists(sPath) ) ) Then
				logWriteLine( oLog, "X_x : Path Is InCorrect !!!")
				Return False
			End If

			' The file is named after the upper-cased module name and the table's true name.
			' Example: module shop with table Item gives SHOP_Item.vb inside the directory
			' returned by CompleteDirectory.
			sPathFile = CompleteDirectory(sPath) + oTable.getModuleName().ToUpper() + "_" + oTable.getTrueName() + ".vb" 
			logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " create file " + sPathFile )
			' False opens the file for overwrite, so an existing file of that name is replaced.
			' From here on, each failure branch flushes and closes oFile before returning, and the
			' partly written file stays on disk.
			oFile = New System.IO.StreamWriter(sPathFile, False)
			logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " created file " + sPathFile )
		
			' A failed introduction is only logged, whereas a failed imports or class declaration
			' ends this table's generation.
			If( writeCodeIntroduction(oTable, oFile, QUATEVIK_DTB_LANGUAGE_VB, sPathFile) = True) Then
				logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " CodeIntroduction done ..."   )
				oFile.WriteLine( vbCr )
			Else
				logWriteLine( oLog, "O_o : CodeIntroduction failed !!!"  )
			End If

			If( writeIncludes(oTable, oFile, QUATEVIK_DTB_LANGUAGE_VB) = True) Then
				logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " Includes done ..." )
				oFile.WriteLine( vbCr )
			Else
				logWriteLine( oLog, "X_x : Includes failed !!!"  )
				oFile.Flush()
				oFile.Close()
				Return (False)
			End If

			' The namespace is the module name, placed behind the prefix when one is set, so all
			' classes generated for one module share a namespace.
			If(Quatevik_Tools.NoSpace(getPrefixe()) = "") Then
				oFile.WriteLine( "Namespace " + oTable.getModuleName() + vbCr )
			Else
				oFile.WriteLine( "Namespace " + getPrefixe() + "." + oTable.getModuleName() + vbCr )
			End If
		
			' The foreign path is passed as sInherit, so only tables that have a foreign path get
			' an Inherits line.
			If( writeClassDeclaration(oTable, oFile, QUATEVIK_DTB_LANGUAGE_VB, oTable.getForeignPath()) = True) Then
				logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " Class Declaration done ..." )
				oFile.WriteLine( vbCr )
			Else
				logWriteLine( oLog, "X_x : Class Declaration failed !!!" )
				oFile.Flush()
				oFile.Close()
				Return (False)
			End If

			'------------------------------------------------------------------------------------------------------------------
			'Getting Members (Rows) of the table ###########################################################################
			'------------------------------------------------------------------------------------------------------------------
			Dim lst As List(Of Quatevik_DTB_Row) = oTable.getRows()
			' A null row list aborts the file. An empty list is only logged and gives a class with
			' no members that still has the table-definition field and the data-access methods.
			If(IsNothing(lst)) Then
				logWriteLine( oLog, "X_x : Row list is NULL !!!"  )
				oFile.Flush()
				oFile.Close()
				Return (False)
			End If
			If(lst.Count = 0) Then
				logWriteLine( oLog, "O_o : No Row ?" )
			End If
			oFile.WriteLine( vbTab+vbTab+ createComment("Members#####################################################", QUATEVIK_DTB_LANGUAGE_VB) )

			For nRow = 0 To lst.Count - 1
				oRow = lst(nRow)

				' Each row's own foreign path, not the table's, goes to writeMember, createGet and
				' createSet, which decide per row whether to declare a field or forward to MyBase.
				' A row with an unsupported value type stops the whole file here.
				If( writeMember(oRow, oFile, QUATEVIK_DTB_LANGUAGE_VB, oRow.getForeignPath()) = True) Then
					logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + "@" + oRow.getTrueName() + " Rows added to members ..." )
				Else
					logWriteLine( oLog, "X_x : The generation of " + oRow.getPath() + " Failed !!!"  )
					oFile.Flush()
					oFile.Close()
					Return (False)
				End If

				' Getters and setters are built now and written later. createGet and createSet
				' return the empty string only for a null row or an unknown type, and such a row
				' has already aborted at writeMember.
				sGet += vbCr + createGet(oRow, QUATEVIK_DTB_LANGUAGE_VB, oRow.getForeignPath())
				sSet += vbCr + createSet(oRow, QUATEVIK_DTB_LANGUAGE_VB, oRow.getForeignPath())
				' Each row's true name is kept, including rows forwarded to the parent. The
				' emitted queries and Load therefore cover those members too, reaching them
				' through their getters and setters.
				lst_s.Add(oRow.getTrueName())

			Next nRow

			logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " members done ..." )
			oFile.WriteLine( "" )
			oFile.WriteLine( vbTab+vbTab+ createComment("Member to have the Table definition", QUATEVIK_DTB_LANGUAGE_VB))
			' o<Table> holds the table definition at run time. The emitted SQL methods read names
			' through it and return an empty query while it is Nothing.
			oFile.WriteLine( vbTab+vbTab+ "Private o" + oTable.getTrueName() + " As Quatevik.DTB.Quatevik_DTB_Table =  Nothing" )

			oFile.WriteLine( "" )
			logWriteLine( oLog, "[" + oTable.getModuleName() + "]." + oTable.getTrueName() + " Special member done ..." )

			'------------------------------------------------------------------------------------------------------------------
			'Getting Methods (Getters Setter Other functions) #############################################################
			'------------------------------------------------------------------------------------------------------------------
			oFile.WriteLine( "" )
			oFile.WriteLine( vbTab+vbTab+ createComment("Getters#####################################################", QUATEVIK_DTB_LANGUAGE_VB) )
			oFile.WriteLine( sGet )
			oFile.WriteLine( "" )
			oFile.WriteLine( vbTab+vbTab+ createComment("Method to obtain the member to have the Table definition", QUATEVIK_DTB_LANGUAGE_VB) )
			oFile.WriteLine( vbTab+vbTab+ "Public Function geto" + oTable.getTrueName() + "() As Quatevik.DTB.Quatevik_DTB_Table" )
			oFile.WriteLine( vbTab+vbTab+ vbtab + "Return Me.o" + oTable.getTrueName() )
			oFile.WriteLine( vbTab+vbTab+ "End Function" )

			oFile.WriteLine( "" )
			oFile.WriteLine( vbTab+vbTab+ createComment("Setters#####################################################", QUATEVIK_DTB_LANGUAGE_VB) )
			oFile.WriteLine( sSet )
			oFile.WriteLine( "" )
			oFile.WriteLine( vbTab+vbTab+ createComment("Method to set the member to have the Table definition", QUATEVIK_DTB_LANGUAGE_VB) )
			' seto<Table> looks up the definition by the table's path, which is fixed into the
			' emitted code at generation time. For a derived table it also calls the parent's seto
			' so that every level gets its own definition, and the parent is called only after
			' this level's lookup has succeeded.
			oFile.WriteLine( vbTab+vbTab+ "Public Function seto" + oTable.getTrueName() + "( ByRef oSchema as Quatevik.DTB.Quatevik_DTB_Schema ) As Boolean" )
			oFile.WriteLine( vbTab+vbTab+ vbTab + "If IsNothing(oSchema) Then" )
			oFile.WriteLine( vbTab+vbTab+ vbTab + vbTab + "Return False" )
			oFile.WriteLine( vbTab+vbTab+ vbTab + "End If" )
			oFile.WriteLine( vbTab + vbTab+vbTab + "Me.o" + oTable.getTrueName() + " = oSchema.getTable(" + CHR(34) + oTable.getPath() + CHR(34) + ")" )
			oFile.WriteLine( vbTab+vbTab+ vbTab + "If IsNothing(Me.o" + oTable.getTrueName() + ") Then" )
			oFile.WriteLine( vbTab+vbTab+ vbTab + vbTab + "Return False" )
			oFile.WriteLine( vbTab+vbTab+ vbTab + "End If" )
			If(sInherit = "") Then
				oFile.WriteLine( vbTab+vbTab+ vbTab + "Return True" )
			Else
				oFile.WriteLine( vbTab+vbTab+ vbTab + "Return True AND MyBase.seto" + sInherit + "(oSchema)" )
			End If
			oFile.WriteLine( vbTab+vbTab+ "End Function" )

			oFile.WriteLine( vbTab+vbTab+ "")

			oFile.WriteLine( vbTab+vbTab+ createComment("Amazings#####################################################", QUATEVIK_DTB_LANGUAGE_VB) )
			oFile.WriteLine( vbTab+vbTab+ "")

			' A table with a foreign path gets the derived versions of every data-access method:
			' Overrides modifiers, chaining to MyBase, and a commented-out SelectData.
			If(Quatevik_Tools.NoSpace(oTable.getForeignPath()) = "") Then
				sAmazing = writeAmazing(oTable, lst_s, TRUE )
			Else
				sAmazing = writeAmazing(oTable, lst_s, False ) 
			End If
			oFile.WriteLine( sAmazing )

			oFile.WriteLine( vbTab+vbTab+ createComment("Builders#####################################################", QUATEVIK_DTB_LANGUAGE_VB) )
			oFile.WriteLine( vbTab+ "End Class" + vbCr )
			oFile.WriteLine( "End Namespace" + vbCr )

			oFile.Flush()
			oFile.Close()
			Return True
		End Function 'end generateTable

		''' <summary>
		''' Method to generate a Module in our Stream
		''' </summary>
		''' <param name="oModule">ByRef Quatevik.DTB.Quatevik_DTB_Module, Our Module</param>
		''' <param name="sPath">String, Path where to stock the generation</param>
		''' <param name="oLog">[OPTIONAL]ByRef System.IO.StreamWriter, Our log stream</param>
		''' <param name="LAB_Modules">[OPTIONAL]ByRef System.Windows.Forms.Label, Our Modules Progression Label</param>
		''' <param name="PG_Table">[OPTIONAL]ByRef System.Windows.Forms.ProgressBar, Our Tables Progression Bar</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public Overridable Function generateModule(ByVal sPath As String, ByRef oModule As Quatevik_DTB_Module, Optional ByRef oLog As System.IO.StreamWriter  = Nothing, Optional ByRef LAB_Modules As System.Windows.Forms.Label  = Nothing, Optional Byref PG_Table As System.Windows.Forms.ProgressBar = Nothing) As Boolean
			' Generates each table of one module into the same directory and stops at the first
			' table that fails; tables already written keep their files.
			Dim nTb As Integer = 0
			Dim nNbTbs As Integer = 0

			logWriteLine(oLog, "[" + oModule.getName()+ "] Generation start " )

			If( IsNothing(sPath) ) Then
				logWriteLine( oLog, "X_x : Path Is NULL !!!")
				Return False
			End If

			If( Not ( System.IO.Directory.Exists(sPath) ) ) Then
				logWriteLine( oLog, "X_x : Path Is In Correct !!!")
				Return False
			End If

			If(IsNothing(oModule)) Then
				logWriteLine( oLog, "X_x : Module is NULL !!!")
				Return False
			End If

			Dim lst_oTb As List(Of Quatevik_DTB_Table) = oModule.getTables()
			If(IsNothing(lst_oTb)) Then
				logWriteLine( oLog, "X_x : List of Table is NULL !!!")
				Return False
			End If

			' An empty module counts as success, so generate moves on to the next module.
			If(lst_oTb.Count = 0) Then
				logWriteLine( oLog, "O_o : List of Table is empty !!!")
				Return True
			End If

			nNbTbs = lst_oTb.Count
			nTb = 0
			' The table progress bar is sized to the table count and stepped once per generated
			' table.
			PGZero(PG_Table, nNbTbs)
			While(nTb < nNbTbs)
				' generateTable writes to the same log stream, and each table's success or failure
				' is logged here under the module name.
				If( generateTable(sPath, lst_oTb(nTb), oLog) = True ) Then
					logWriteLine( oLog, "[" + oModule.getName() + "]." + lst_oTb(nTb).getTrueName() + " generation done " )
				Else
					logWriteLine( oLog, "[" + oModule.getName() + "]." + lst_oTb(nTb).getTrueName() + " generation failed !!! " )
					PGZero(PG_Table, 100)
					LABMsg(LAB_Modules, "...")
					Return (False)
				End If
				' The label shows nTb before it is incremented, which is the zero-based index of
				' the table just generated. After the first of 3 tables it reads Table 0/3.
				LABMsg( LAB_Modules, oModule.getName() + " : Table " + nTb.ToString() + "/" + nNbTbs.ToString() ) 
				PGPlus( PG_Table, 1 ) 
				nTb += 1
			End While
			' The bar and the label are reset the same way on success and on failure.
			PGZero(PG_Table, 100)
			LABMsg(LAB_Modules, "...")
			Return (True)
		End Function 'end generateModule

		''' <summary>
		''' Method to generate the DTB into code
		''' </summary>
		''' <param name="sPath">String, Path where to stock the generation</param>
		''' <param name="LAB_Modules">[OPTIONAL]ByRef System.Windows.Forms.Label, Our Modules Progression Label</param>
		''' <param name="PG_Modules">[OPTIONAL]ByRef System.Windows.Forms.ProgressBar, Our Modules Progression Bar</param>
		''' <returns>Boolean, True if succeed</returns>
		''' <remarks></remarks>
		Public Overrides Function generate(ByVal sPath As String, Optional Byref PG_Modules As System.Windows.Forms.ProgressBar = Nothing, Optional Byref LAB_Modules As System.Windows.Forms.Label = Nothing, Optional Byref PG_Table As System.Windows.Forms.ProgressBar = Nothing) as Boolean
			' Checks the path and the schema oSch, opens Gegen.log in that directory, then
			' generates each module in schema order, stopping at the first module that fails.
			Dim nMod As Integer = 0
			Dim nNbMods As Integer = 0

			Dim sLFile As String = ""
			Dim oLog As System.IO.StreamWriter = Nothing
			Dim sDirectory As String = ""

			If( IsNothing(sPath) ) Then
				Return (False)
			End If

			If( Not ( System.IO.Directory.Exists(sPath) ) ) Then
				Return (False)
			End If

			sDirectory = CompleteDirectory(sPath)

			' A missing schema returns False before the log is created, so no Gegen.log is written
			' in that case.
			If( IsNothing(oSch) ) Then
				Return (False)
			End If

			' The log is overwritten on each run and is the oLog passed to every module and table.
			' Each return after this point closes it.
			sLFile = sDirectory + "Gegen.log"
			oLog = New System.IO.StreamWriter(sLFile, False)

			' A failed header is noted and generation continues.
			If( writeLogHeader(oLog, QUATEVIK_DTB_LANGUAGE_DEFAULT) =  False ) Then
				oLog.WriteLine( "O_o : Header Generation failed !!!"  )
			End If

			Dim lst_oMod As List(Of Quatevik_DTB_Module) = oSch.getModules()
			If(IsNothing(lst_oMod)) Then
				oLog.WriteLine( "X_x : List Of Module Is NULL !!!"  )
				oLog.Flush()
				oLog.Close()
				Return (False)
			End If

			' With no modules the loop does not run, and the method still logs the end of
			' generation and returns True.
			If(lst_oMod.Count = 0) Then
				oLog.WriteLine( "O_o : No Module in this schema !!!"  )
			End If

			nMod = 0
			nNbMods = lst_oMod.Count
			PGZero(PG_Modules, nNbMods)
			While(nMod < nNbMods)
				' Each module receives the table progress bar and the label, while the module bar
				' is stepped here once per finished module.
				If( generateModule(sDirectory, lst_oMod(nMod), oLog, LAB_Modules, PG_Table) = True ) Then
					oLog.WriteLine( "^_^ : Generation of module " + lst_oMod(nMod).getName() + " done" + vbCr )
				Else
					oLog.WriteLine( "X_x : Generation of module " + lst_oMod(nMod).getName() + " failed !!!"  )
					oLog.Flush()
					oLog.Close()
					PGZero(PG_Modules, 100)
					LABMsg(LAB_Modules, "...")
					PGZero(PG_Table, 100)
					Return(False)
				End If

				PGPlus( PG_Modules, 1 ) 
				nMod += 1
			End While
			PGZero(PG_Modules, 100)
			LABMsg(LAB_Modules, "...")
			PGZero(PG_Table, 100)

			oLog.WriteLine( "^_^ : End of generation ..." )
			oLog.Flush()
			oLog.Close()
			Return True
		End Function

		''' <summary>
		''' Method to retro engine the sources files to quatevik code
		''' </summary>
		''' <param name="lst_sFile">List(Of String), Name of the source files</param>
		''' <param name="PG_Modules">[OPTIONAL]ByRef System.Windows.Forms.ProgressBar, Our Modules Progression Bar</param>
		''' <param name="LAB_Modules">[OPTIONAL]ByRef System.Windows.Forms.Label, Our Modules Progression Label</param>
		''' <returns>Quatevik.DTB.Quatevik_DTB_Schema, The Schema describing the DTB</returns>
		''' <remarks></remarks>
		Public Overrides Function retro( ByVal lst_sFile As List(Of String), Optional ByRef PG_Modules As System.Windows.Forms.ProgressBar = Nothing, Optional ByRef LAB_Modules As System.Windows.Forms.Label = Nothing) As Quatevik_DTB_Schema
			NotDevYet()
			Return (Nothing)
		End Function

		''' <summary>
		''' Method to describe this object
		''' </summary>
		''' <returns>String, the name of the object</returns>
		''' <remarks></remarks>
		Public Overrides Function ToString() As String
			Return ("VB .NET | Quatevik")
		End Function'toString
	End Class
End Namespace
