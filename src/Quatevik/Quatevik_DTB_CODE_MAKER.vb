Imports System.IO
Namespace Quatevik
    Namespace DTB
        ' Mother class of the code maker, it will give function to generate the table schema in different language, like SQL, VB.Net, VB6....
        Public MustInherit Class Quatevik_DTB_CODE_MAKER
            Private sPrefixe As String = "" ' Prefixe of the table quatevik in the SQL database
            Protected oSch As Quatevik_DTB_Schema ' The schema link to this class

            ' Constructor, for convention should not be used
            Protected Sub New()

            End Sub

            ' Get the prefix of the database, very usefull for MSSQL
            Function getPrefixe() As String
                Return sPrefixe
            End Function

            ' Function who precise the goal of the class
            ' @return The description of the class in a string
            Overridable Function getDescription() As String
                Return "Mother class of generation Quatevik_DTB_CODE_MAKER => " & QUATEVIK_VERSION()
            End Function


            ' Getting the database schema of this class
            ' @return The database schema of this class
            Function getSchema() As Quatevik_DTB_Schema
                Return oSch
            End Function
            ' Set the prefixe of the SQL table
            ' @param[in] sStr The prefixe to use for all database structure, by default in (SQL) it will be Quatevik_
            ' @return true if process well else false
            Function setPrefixe(ByVal sStr As String) As Boolean
                ' Nothing is refused, but an empty string is accepted and clears the prefix.
                If IsNothing(sStr) = True Then Return False
                sPrefixe = sStr
                Return True
            End Function
            ' Setting the database schema to work of this class
            ' @param[in] oSchema The database schema
            ' @return true if process well, else false
            Function setSchema(ByRef oSchema As Quatevik_DTB_Schema) As Boolean
                ' Nothing is accepted here; generate then returns False.
                oSch = oSchema
                Return True
            End Function

            ' Generation function
            ' @param[in] sPath The path where we want to create the files
            ' @param[in,out] PG_Modules The progress bar generic of the modules
            ' @param[in,out] LAB_Modules The label of current module
            ' @param[in,out] PG_Table The progress bar of generation for the table
            ' @return true if process well, else false
            Overridable Function generate(ByVal sPath As String, Optional ByRef PG_Modules As ProgressBar = Nothing, _
                                          Optional ByRef LAB_Modules As Label = Nothing, Optional ByRef PG_Table As ProgressBar = Nothing) As Boolean
                ' The base class generates nothing and reports failure, so a code maker must
                ' override this.
                Return False
            End Function
            ' Try to retrieve from files the model schema
            ' @param[in] lst_sFile List of files
            ' @param[in,out] PG_Modules The progress bar generic of the modules
            ' @param[in,out] LAB_Modules The label of current module
            ' @return The schema model
            Overridable Function retro(ByVal lst_sFile As List(Of String), Optional ByRef PG_Modules As ProgressBar = Nothing, _
                                          Optional ByRef LAB_Modules As Label = Nothing) As Quatevik_DTB_Schema
                ' Reading a schema back from files is not provided here; this always returns
                ' Nothing.
                NotDevYet()
                Return Nothing
            End Function
            Public Overrides Function ToString() As String
                Return "Default generation class"
            End Function
        End Class
        ' The class who generate the SQL code to create our database schema
        Public Class Quatevik_DTB_CODE_MAKER_SQL
            Inherits Quatevik_DTB_CODE_MAKER

            ''' <summary>
            ''' Default file name, written inside the directory passed to generate.
            ''' </summary>
            Private sFilename As String = "Quatevik_DTB_CODE_MAKER_SQL_Generatedfile.sql"

            ' Default constructor
            Sub New()
                MyBase.New()
                ' Nothing to do
            End Sub
            ' Function who precise the goal of the class
            ' @return The description of the class in a string
            Overrides Function getDescription() As String
                Return "Class to generate the SQL code of our schema, Version " & QUATEVIK_VERSION()
            End Function


            Function getsFilename() As String
                Return sFilename
            End Function
            ' Set the namefile to use to generate the SQL code
            ' @param[in] sName The name of the file to save the generation
            ' @return true if process well else false
            Function setsFilename(ByVal sName As String) As Boolean
                ' Nothing or a blank name is refused and the current file name is kept.
                If IsSomething(sName) = True Then
                    If NoSpace(sName) <> "" Then
                        sFilename = sName
                        Return True
                    End If
                End If
                Return False
            End Function

            ' The index of the last row that GenerateRow accepts, tried on StreamWriter.Null, or -1:
            ' that row is the one written without a trailing comma.
            Protected Function LastAcceptedRow(ByVal oRows As List(Of Quatevik_DTB_Row)) As Integer
                Dim nLast As Integer = oRows.Count - 1
                Do While nLast >= 0 AndAlso GenerateRow(oRows(nLast), StreamWriter.Null, False) = False
                    nLast = nLast - 1
                Loop
                Return nLast
            End Function

            ' Generate the sql code corresponding to a table row
            ' @param[in] oRow The row to translate
            ' @param[in,out] oStream The stream already opened to write the code
            ' @param[in] bNext Optionnal, default value is true, if we add the coma after the sql line
            ' @return true if process well, else false
            Overridable Function GenerateRow(ByRef oRow As Quatevik_DTB_Row, ByRef oStream As StreamWriter, Optional ByVal bNext As Boolean = True) As Boolean
                Dim sType, sValueType, sComment, sKey, sNull, sDefault As String
                sType = ""
                sValueType = ""
                sComment = ""
                sKey = ""
                sNull = ""
                sDefault = ""


                Dim nChain As Integer = 0
                Dim oOriginalRow As Quatevik_DTB_Row = Nothing
                If IsNothing(oRow) = True Then Return False
                If IsNothing(oStream) = True Then Return False

                ' Type codes map to SQL types: b to BIT, dt to DATETIME, n to INTEGER, l to BIGINT
                ' and x to DOUBLE PRECISION. An s followed by a number gives VARCHAR of that
                ' length, so s50 gives VARCHAR(50), and sX gives VARCHAR without a length. Any
                ' other code writes nothing and returns False.
                sType = NoSpace(oRow.getValueType())
                If sType = "" Then Return False

                If sType.Equals("b") = True Then
                    sValueType = "BIT"
                End If
                If sType.Equals("dt") = True Then
                    sValueType = "DATETIME"
                End If
                If sType.Equals("n") = True Then
                    sValueType = "INTEGER"
                End If
                If sType.Equals("l") = True Then
                    sValueType = "BIGINT"
                End If
                If sType.Equals("x") = True Then
                    sValueType = "DOUBLE PRECISION"
                End If
                If sType.StartsWith("s") = True Then
                    ' A bare "s", or an "s" followed by text that is not a number, leaves sValueType
                    ' empty, so the column is refused below.
                    If NoSpace(sType.Substring(1)) = "X" Then 'quatevik_x
                        sValueType = "VARCHAR "
                    Else
                        If NoSpace(sType.Substring(1)) <> "" Then
                            If Int32.TryParse(NoSpace(sType.Substring(1)), nChain) = True Then
                                sValueType = "VARCHAR(" & nChain.ToString & ")"
                            End If
                        End If
                    End If
                End If
                If sValueType = "" Then Return False

                ' Only primary, unique, foreign and other are translated; any other key text is
                ' written into the SQL as it stands. A foreign column references the column of its
                ' foreign path, or gets no key clause when that column is not found.
                sKey = oRow.getKeyProperty()
                If sKey = "primary" Then
                    sKey = "PRIMARY KEY"
                ElseIf sKey = "unique" Then
                    sKey = "UNIQUE"
                ElseIf sKey = "foreign" Then
                    sKey = ""
                    oOriginalRow = oRow.getOriginalRow()
                    If IsSomething(oOriginalRow) AndAlso IsSomething(oOriginalRow.getParentTable()) Then
                        sKey = "REFERENCES " & oOriginalRow.getParentTable().getName() & " (" & oOriginalRow.getName() & ")"
                    End If
                ElseIf sKey = "other" Then
                    sKey = ""
                ElseIf sKey = "" Then
                    sKey = ""
                End If

                If oRow.isNullable() = True Then
                    sNull = "NULL"
                Else
                    sNull = "NOT NULL"
                End If

                ' The default is written after DEFAULT without quoting, so a text default must
                ' carry its own quotes in the schema.
                If NoSpace(oRow.getDefaultValue()) <> "" Then sDefault = NoSpace(oRow.getDefaultValue())
                If oRow.getComment() <> "" Then
                    ' Each carriage return in the comment is followed by "-- ", so the text after
                    ' it starts another SQL comment line.
                    sComment = vbTab & "-- " & Replace(Replace(oRow.getComment(), vbCrLf, vbCr), vbCr, vbCrLf & "-- ") & vbCr
                End If

                If sDefault <> "" Then
                    ' For example, column id with type n, key primary and not nullable gives a tab
                    ' then "id INTEGER PRIMARY KEY NOT NULL". An empty key leaves two spaces
                    ' between the type and the null clause.
                    sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNull & " DEFAULT " & sDefault
                Else
                    sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNull
                End If
                ' The caller passes False for the last column so no comma is left before the
                ' closing parenthesis.
                If bNext = True Then
                    sComment = sComment & ","
                End If
                oStream.WriteLine(sComment)
                oStream.Flush()
                Return True
            End Function
            ' Generate the sql code corresponding to a table
            ' @param[in] oTable The table to translate
            ' @param[in,out] oStream The stream already opened to write the code
            ' @return true if process well, else false
            Overridable Function GenerateTable(ByRef oTable As Quatevik_DTB_Table, ByRef oStream As StreamWriter) As Boolean
                Dim i As Integer = 0
                Dim nMax As Integer = 0
                If IsNothing(oTable) = True Then Return False
                If IsNothing(oStream) = True Then Return False

                oStream.WriteLine("-- ++++++++++++++++++++++++++++++++++++")
                ' CREATE TABLE uses getName; getTrueName appears only in this header, and only
                ' with both names when they differ.
                If oTable.getName() <> oTable.getTrueName() Then
                    oStream.WriteLine("-- Table " & oTable.getTrueName() & " As " & oTable.getName())
                Else
                    oStream.WriteLine("-- Table " & oTable.getTrueName())
                End If
                oStream.WriteLine("-- Description :")
                ' The same carriage return handling as for column comments keeps a multi-line
                ' description inside comment lines.
                oStream.WriteLine("-- " & vbTab & Replace(Replace(oTable.getComment, vbCrLf, vbCr), vbCr, vbCrLf & "-- "))
                oStream.WriteLine("-- ++++++++++++++++++++++++++++++++++++")
                oStream.WriteLine("")
                oStream.Flush()
                oStream.WriteLine("CREATE TABLE " & oTable.getName() & " (")

                i = 0
                With oTable.getRows()
                    nMax = .Count
                    Dim nLast As Integer = LastAcceptedRow(oTable.getRows())
                    Do While i < nMax
                        ' Only the last accepted column is written without a trailing comma. The result of
                        ' GenerateRow is not checked, so a refused column is simply missing from
                        ' the table.
                        If i = nLast Then
                            GenerateRow(.Item(i), oStream, False)
                        Else
                            GenerateRow(.Item(i), oStream, True)
                        End If
                        i = i + 1
                    Loop
                End With
                oStream.WriteLine(");")
                oStream.WriteLine("")
                oStream.Flush()
                Return True

            End Function
            ' Generate the sql code corresponding to a module
            ' @param[in] oModule The module to translate
            ' @param[in,out] oStream The stream already opened to write the code
            ' @param[in,out] LAB_Modules The label to update to know the current module being translated
            ' @param[in,out] PG_Table The progress bar of the current module which precise the table actually in translation and the progress
            ' @return true if process well, else false
            Overridable Function GenerateModule(ByRef oModule As Quatevik_DTB_Module, ByRef oStream As StreamWriter, Optional ByRef LAB_Modules As Label = Nothing, _
                                                Optional ByRef PG_Table As ProgressBar = Nothing) As Boolean
                Dim i As Integer = 0
                Dim nMax As Integer = 0
                If IsNothing(oModule) = True Then Return False
                If IsNothing(oStream) = True Then Return False
                oStream.WriteLine("-- ************************************")
                oStream.WriteLine("-- Module " & oModule.getName)
                oStream.WriteLine("-- Created by " & oModule.getAuthor())
                ' The creation date line is written only when a date is set.
                If NoSpace(oModule.getDT()) <> "" Then
                    oStream.WriteLine("-- Created on " & oModule.getDT())
                End If
                oStream.WriteLine("-- Description :")
                oStream.WriteLine("-- " & Replace(Replace(oModule.getComment, vbCrLf, vbCr), vbCr, vbCrLf & "-- "))
                oStream.WriteLine("-- ************************************")
                oStream.WriteLine("")
                oStream.WriteLine("")
                oStream.Flush()
                i = 0
                With oModule.getTables()
                    nMax = .Count
                    PGZero(PG_Table, nMax)
                    Do While i < nMax
                        ' The counter is zero based, so for three tables the label shows 0/3, 1/3
                        ' and 2/3.
                        LABMsg(LAB_Modules, "Generation of table " & i.ToString & "/" & nMax.ToString & " : " & .Item(i).getName())
                        ' A table that fails is skipped and generation goes on with the next one.
                        GenerateTable(.Item(i), oStream)
                        PGPlus(PG_Table, 1)
                        i = i + 1
                    Loop
                    LABMsg(LAB_Modules, "...")
                    PGZero(PG_Table, 100)
                End With
                oStream.WriteLine("")
                oStream.WriteLine("")
                oStream.Flush()
                Return True
            End Function

            ' Generation function
            ' @param[in] sPath The path where we want to create the files
            ' @param[in,out] PG_Modules The progress bar generic of the modules
            ' @param[in,out] LAB_Modules The label of current module
            ' @param[in,out] PG_Table The progress bar of generation for the table
            ' @return true if process well, else false
            Overrides Function generate(ByVal sPath As String, Optional ByRef PG_Modules As ProgressBar = Nothing, _
                                        Optional ByRef LAB_Modules As Label = Nothing, Optional ByRef PG_Table As ProgressBar = Nothing) As Boolean
                Dim sFile As String = ""
                Dim i, nMax As Integer
                i = 0
                nMax = 0

                If IsNothing(sPath) = True Then Return False
                ' The directory must already exist, since it is not created here, and the schema
                ' must have been set through setSchema.
                If Directory.Exists(sPath) = False Then Return False
                If IsNothing(oSch) = True Then Return False

                ' A trailing slash or backslash is kept as the separator; otherwise a backslash is
                ' added. For example, "C:\out" gives "C:\out\" followed by the file name.
                If sPath.EndsWith("\") Or sPath.EndsWith("/") = True Then
                    sFile = sPath & getsFilename()
                Else
                    sFile = sPath & "\" & getsFilename()
                End If

                ' False means an existing file with that name is overwritten rather than appended
                ' to.
                Dim oStream As New StreamWriter(sFile, False)
                oStream.WriteLine("-- #####################################")
                oStream.WriteLine("-- Quatevik_DTB_CODE_MAKER_SQL Version " & QUATEVIK_VERSION())
                oStream.WriteLine("-- Created By Alex Sample")
                ' Date.Now.Date drops the time of day, so the header shows today with a midnight
                ' time, formatted for the current culture.
                oStream.WriteLine("-- Automatique generation made on " & Date.Now.Date.ToString())
                oStream.WriteLine("-- #####################################")
                oStream.WriteLine("")
                oStream.WriteLine("")
                oStream.WriteLine("")

                With oSch.getModules
                    nMax = .Count
                    i = 0
                    PGZero(PG_Modules, nMax)
                    Do While i < nMax
                        ' The result of GenerateModule is ignored, so generate returns True once
                        ' the file is closed, even if a module wrote nothing.
                        GenerateModule(.Item(i), oStream, LAB_Modules, PG_Table)
                        PGPlus(PG_Modules, 1)
                        i = i + 1
                    Loop
                    PGZero(PG_Modules, 100)
                End With
                oStream.Flush()
                oStream.Close()
                Return True
            End Function

            Public Overrides Function ToString() As String
                Return "SQL Code Maker"
            End Function
        End Class
    End Namespace
End Namespace
