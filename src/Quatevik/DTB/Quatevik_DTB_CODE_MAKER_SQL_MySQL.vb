' Turns schema rows and tables into MySQL DDL written to a StreamWriter. GenerateTable writes a
' commented header and opens CREATE TABLE IF NOT EXISTS. It then calls GenerateRow once per row
' and closes with a table COMMENT clause. GenerateRow maps a row's type code to a MySQL type, adds
' key, nullability, default and comment text, and writes one line. A row it rejects returns False
' and writes nothing, and GenerateTable does not look at that result.
Namespace Quatevik.DTB
Public Class Quatevik_DTB_CODE_MAKER_SQL_MySql
    Inherits Quatevik_DTB_CODE_MAKER_SQL
    Public Overrides Function getDescription() As String
        Return "Class to generate the SQL code of our schema, for MySQL Only, Version " & QUATEVIK_VERSION()
    End Function

    ''' <summary>
    ''' Builds sComment as the optional "--" comment line followed by the definition. Returns False,
    ''' with nothing written, when oRow or oStream is Nothing or the type code maps to no type.
    ''' </summary>
    Public Overrides Function GenerateRow(ByRef oRow As Quatevik_DTB_Row, ByRef oStream As IO.StreamWriter, Optional ByVal bNext As Boolean = True) As Boolean

        Dim sTypeValue As String = ""
        Dim sValueType As String = ""
        Dim sNullable As String = ""
        Dim sKey As String = ""
        Dim sKeyProperty As String = ""
        Dim sDefaultValue As String = ""
        Dim sComment As String = ""
        Dim iLength As Integer = 0

        Dim bIsNumeric As Boolean = False
        Dim bIsPrimaryKey As Boolean = False
        Dim bIsAutoIncrement As Boolean = False


        If IsNothing(oRow) Then Return False
        If IsNothing(oStream) Then Return False

        ' Type codes are b, dt, n, l, x, or s followed by a length. For example "s50" gives
        ' VARCHAR(50) and "sX" gives TEXT, MySQL's string with no length (its VARCHAR needs one).
        sTypeValue = NoSpace(oRow.getValueType())

        If sTypeValue = "" Then Return False

        ' The codes are distinct, so at most one of these Ifs sets sValueType. An unknown code
        ' such as "i" leaves it empty, and the row is rejected further down.
        If sTypeValue.Equals("b") Then
            sValueType = "BIT"
        End If


        If sTypeValue.Equals("dt") Then
            sValueType = "DATETIME"
        End If

        If sTypeValue.Equals("n") Then
            sValueType = "INTEGER"
            bIsNumeric = True
        End If

        If sTypeValue.Equals("l") Then
            sValueType = "BIGINT"
            bIsNumeric = True
        End If

        If sTypeValue.Equals("x") Then
            sValueType = "DOUBLE PRECISION"
        End If


        ' A bare "s" leaves an empty suffix. A suffix that is neither "X" nor an integer, such as
        ' "sx", fails TryParse. Both leave sValueType empty.
        If sTypeValue.StartsWith("s") Then
            If NoSpace(sTypeValue.Substring(1)) = "X" Then
                sValueType = "TEXT "
            ElseIf NoSpace(sTypeValue.Substring(1)) <> "" Then
                If Integer.TryParse(NoSpace(sTypeValue.Substring(1)), iLength) Then
                    sValueType = "VARCHAR(" & iLength.ToString() & ")"
                End If
            End If
        End If

        If sValueType = "" Then Return False


        ' Any other key property, for example "foreign", leaves sKey empty, so no key clause is
        ' written.
        sKeyProperty = oRow.getKeyProperty()
        If sKeyProperty = "primary" Then
            sKey = "PRIMARY KEY"
            bIsPrimaryKey = True
        ElseIf sKeyProperty = "unique" Then
            sKey = "UNIQUE"
        ElseIf sKeyProperty = "other" Then
            sKey = ""
        ElseIf sKeyProperty = "" Then
            sKey = ""
        End If

        ' Only the n and l codes set bIsNumeric, so an "s50" primary key stays a plain PRIMARY
        ' KEY.
        If bIsNumeric And bIsPrimaryKey Then bIsAutoIncrement = True

        If oRow.isNullable Then
            sNullable = "NULL"
        Else
            sNullable = "NOT NULL"
        End If

        If NoSpace(oRow.getDefaultValue()) <> "" Then
            sDefaultValue = NoSpace(oRow.getDefaultValue())
        End If

        If oRow.getComment() <> "" Then
            ' Each carriage return starts a new "-- " line, and the trailing vbCrLf puts the column
            ' definition on its own line (MySQL ends a "--" comment only at a line feed). For example
            ' "a" & vbCr & "b" gives the lines "-- a" and "-- b".
            sComment = vbTab & createComment(oRow.getComment(), QUATEVIK_DTB_LANGUAGE_SQL) & vbCrLf
        End If


        ' The auto-increment form always writes NOT NULL and drops any default, as in "id INTEGER
        ' PRIMARY KEY AUTO_INCREMENT NOT NULL". With an empty sKey the other forms hold two
        ' spaces, as in "qty INTEGER  NOT NULL DEFAULT 0".
        If bIsAutoIncrement Then
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " AUTO_INCREMENT NOT NULL"
        ElseIf sDefaultValue <> "" Then
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNullable & " DEFAULT " & sDefaultValue
        Else
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNullable
        End If


        ' The comment is also stored in the column itself. Each carriage return becomes the two
        ' characters \r, so the clause stays on this one line.
        If NoSpace(oRow.getComment) <> "" Then
            sComment = sComment & " COMMENT " & Quote(NoSpace(Replace(oRow.getComment(), vbCr, "\r")), DTB_TYPE_MYSQL)
        End If


        If bNext Then sComment = sComment & ","

        oStream.WriteLine(sComment)
        oStream.Flush()

        Return True
    End Function

    Public Overrides Function GenerateTable(ByRef oTable As Quatevik_DTB_Table, ByRef oStream As IO.StreamWriter) As Boolean
        Dim iCpt As Integer = 0
        Dim iNb As Integer = 0

        If IsNothing(oTable) Then Return False
        If IsNothing(oStream) Then Return False

        oStream.WriteLine("-- ++++++++++++++++++++++++++++++++++++")
        If oTable.getName() <> oTable.getTrueName() Then
            oStream.WriteLine("-- Table " & oTable.getTrueName() & " As " & oTable.getName())
        Else
            oStream.WriteLine("-- Table " & oTable.getTrueName())
        End If
        oStream.WriteLine("-- Description :")
        ' CRLF is first folded to CR, so each break gets exactly one "-- " prefix. For example "a"
        ' & vbCrLf & "b" becomes "-- " & vbTab & "a", then CR, then "-- b".
        oStream.WriteLine("-- " & vbTab & Replace(Replace(oTable.getComment(), vbCrLf, vbCr), vbCr, vbCr & "-- "))
        oStream.WriteLine("-- ++++++++++++++++++++++++++++++++++++")
        oStream.WriteLine("")
        oStream.Flush()

        oStream.WriteLine("CREATE TABLE IF NOT EXISTS " & oTable.getName() & " (")

        iCpt = 0
        Dim oList = oTable.getRows()
        iNb = oList.Count
        Dim iLast As Integer = LastAcceptedRow(oList)
        While iCpt < iNb
            ' Only the last row that GenerateRow accepts is generated with bNext False.
            If iCpt = iLast Then
                GenerateRow(oList(iCpt), oStream, False)
            Else
                GenerateRow(oList(iCpt), oStream, True)
            End If
            iCpt += 1
        End While

        oStream.WriteLine(")")
        ' Carriage returns are turned into \r as in the column COMMENT clause, and the ";" goes on
        ' its own line after it.
        oStream.WriteLine("COMMENT = " & Quote(NoSpace(Replace(oTable.getComment, vbCr, "\r")), DTB_TYPE_MYSQL))
        oStream.WriteLine(";")
        oStream.WriteLine("")
        oStream.Flush()

        Return True
    End Function


    Public Overrides Function ToString() As String
        Return "MySQL Code Maker"
    End Function
End Class
End Namespace
