' Generates PostgreSQL column definitions and COMMENT ON statements for schema rows and tables.
' GenerateRow maps a row's type code and builds its key clause, then writes one column line to the
' stream. A key clause can include a REFERENCES clause that follows the row's original row to that
' row's parent table. GenerateCommentOnColumn and GenerateCommentOnTable write nothing themselves:
' they return a statement string for the caller to write, or an empty one when an argument is
' Nothing. Table names in references and comments are qualified with getPrefixe().
Namespace Quatevik.DTB
Partial Public Class Quatevik_DTB_CODE_MAKER_SQL_POSTGRE
    Inherits Quatevik_DTB_CODE_MAKER_SQL

    Public Overrides Function getDescription() As String
        Return "Class to generate the Postgre SQL code of our schema, Version " & QUATEVIK_VERSION()
    End Function

    ''' <summary>
    ''' Returns False, writing nothing, when oRow or oStream is Nothing or the type code maps to no
    ''' type. The code rules match the other generators, except that "sX" gives varchar with no
    ''' length limit.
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

        Dim oOriginalRow As Quatevik_DTB_Row = Nothing
        Dim oParentTable As Quatevik_DTB_Table = Nothing

        Dim bIsNumeric As Boolean = False
        Dim bIsPrimaryKey As Boolean = False
        Dim bIsAutoIncrement As Boolean = False

        If IsNothing(oRow) Then Return False
        If IsNothing(oStream) Then Return False


        sTypeValue = NoSpace(oRow.getValueType())

        If sTypeValue = "" Then Return False

        If sTypeValue.Equals("b") Then
            sValueType = "bit"
        End If

        If sTypeValue.Equals("dt") Then
            sValueType = "timestamp"
        End If

        If sTypeValue.Equals("n") Then
            sValueType = "integer"
            bIsNumeric = True
        End If

        ' Unlike "n", "l" does not set bIsNumeric, so a bigint primary key is never turned into
        ' serial.
        If sTypeValue.Equals("l") Then
            sValueType = "bigint"
        End If

        If sTypeValue.Equals("x") Then
            sValueType = "float"
        End If


        If sTypeValue.StartsWith("s") Then
            If NoSpace(sTypeValue.Substring(1)) = "X" Then
                sValueType = "varchar "
            ElseIf NoSpace(sTypeValue.Substring(1)) <> "" Then
                If Integer.TryParse(NoSpace(sTypeValue.Substring(1)), iLength) Then
                    sValueType = "varchar(" & iLength.ToString() & ")"
                End If
            End If
        End If

        If sValueType = "" Then Return False


        sKeyProperty = oRow.getKeyProperty()
        If sKeyProperty = "primary" Then
            sKey = "PRIMARY KEY"
            bIsPrimaryKey = True
        ElseIf sKeyProperty = "unique" Then
            sKey = "UNIQUE"
            ' A unique row whose original row has a parent table also references that row. For
            ' example, a row copied from users.id gives "UNIQUE REFERENCES <prefix>.users (id) ON
            ' DELETE CASCADE".
            oOriginalRow = oRow.getOriginalRow()
            If IsSomething(oOriginalRow) Then
                oParentTable = oOriginalRow.getParentTable()
                If IsSomething(oParentTable) Then
                    sKey = sKey & " REFERENCES " & getPrefixe() & "." & oParentTable.getName() & " (" & oOriginalRow.getName() & ") ON DELETE CASCADE"
                End If
            End If
        ElseIf sKeyProperty = "foreign" Then
            ' A foreign row with no original row, or whose original row has no parent table, keeps
            ' sKey empty and gets no constraint.
            oOriginalRow = oRow.getOriginalRow()
            If IsSomething(oOriginalRow) Then
                oParentTable = oOriginalRow.getParentTable()
                If IsSomething(oParentTable) Then
                    sKey = "REFERENCES " & getPrefixe() & "." & oParentTable.getName() & " (" & oOriginalRow.getName() & ") ON DELETE CASCADE"
                End If
            End If
        ElseIf sKeyProperty = "other" Then
            sKey = ""
        ElseIf sKeyProperty = "" Then
            sKey = ""
        End If

        If bIsNumeric And bIsPrimaryKey Then
            bIsAutoIncrement = True
        End If

        If oRow.isNullable Then
            sNullable = "NULL"
        Else
            sNullable = "NOT NULL"
        End If

        If NoSpace(oRow.getDefaultValue()) <> "" Then
            sDefaultValue = NoSpace(oRow.getDefaultValue())
        End If

        If oRow.getComment() <> "" Then sComment = vbTab & createComment(oRow.getComment(), QUATEVIK_DTB_LANGUAGE_SQL) & vbCr


        ' Only the type is swapped, so the key, nullability and any default are still written, as
        ' in "id serial PRIMARY KEY NOT NULL".
        If bIsAutoIncrement Then
            sValueType = "serial"
        End If


        If sDefaultValue <> "" Then
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNullable & " DEFAULT " & sDefaultValue
        Else
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNullable
        End If


        If bNext Then sComment = sComment & ","

        oStream.WriteLine(sComment)
        oStream.Flush()

        Return True
    End Function


    ''' <summary>
    ''' Builds for example "COMMENT ON COLUMN &lt;prefix&gt;.users.name IS &lt;quoted comment&gt;;".
    ''' The table name comes from oTable, not from the row's parent table, and an empty comment
    ''' still yields a statement.
    ''' </summary>
    Public Overridable Function GenerateCommentOnColumn(ByRef oTable As Quatevik_DTB_Table, ByRef oRow As Quatevik_DTB_Row) As String
        Dim sRes As String = ""

        If IsNothing(oTable) Then Return sRes
        If IsNothing(oRow) Then Return sRes

        sRes = sRes & "COMMENT ON COLUMN " & getPrefixe() & "." & oTable.getName() & "." & oRow.getName() & " IS " & Quote(oRow.getComment(), DTB_TYPE_POSTGRESQL) & ";"

        Return sRes
    End Function

    ''' <summary>
    ''' Same form for the table: "COMMENT ON TABLE &lt;prefix&gt;.users IS &lt;quoted comment&gt;;".
    ''' </summary>
    Public Overridable Function GenerateCommentOnTable(ByRef oTable As Quatevik_DTB_Table) As String
        Dim sRes As String = ""

        If IsNothing(oTable) Then Return sRes

        sRes = sRes & "COMMENT ON TABLE " & getPrefixe() & "." & oTable.getName() & " IS " & Quote(oTable.getComment(), DTB_TYPE_POSTGRESQL) & ";"

        Return sRes
    End Function

    Public Overrides Function ToString() As String
        Return "PostGre SQL Code Maker"
    End Function
End Class

End Namespace
