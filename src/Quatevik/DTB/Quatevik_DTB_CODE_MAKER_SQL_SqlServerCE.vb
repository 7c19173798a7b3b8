' Writes SQL Server Compact column definitions, one line per schema row. Each row goes through
' type mapping, key, nullability, default and an optional comment line, in that order. A row with
' an unknown type code, or with a null row or stream, is rejected with False before anything is
' written.
Namespace Quatevik.DTB
''' <summary>
''' Same rules as the SQL Server generator, except that strings map to NVARCHAR (sX to NTEXT) and x maps to FLOAT.
''' </summary>
Public Class Quatevik_DTB_CODE_MAKER_SQL_SqlServerCE
    Inherits Quatevik_DTB_CODE_MAKER_SQL

    Public Overrides Function getDescription() As String
        Return "Class to generate the SQL code of our schema, for sqlServerCE Only, Version " & QUATEVIK_VERSION()
    End Function

    ''' <summary>
    ''' Builds sComment as the optional "--" comment line, ended by a carriage return, followed by
    ''' the definition. Only a fully built line reaches the stream, which is flushed after each row.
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


        sTypeValue = NoSpace(oRow.getValueType())

        If sTypeValue = "" Then Return False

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

        ' "x" does not set bIsNumeric, so a FLOAT primary key gets a plain PRIMARY KEY and no
        ' identity.
        If sTypeValue.Equals("x") Then
            sValueType = "FLOAT"
        End If


        ' "sX" gives NTEXT, "s40" gives NVARCHAR(40), and any other suffix
        ' rejects the row.
        If sTypeValue.StartsWith("s") Then
            If NoSpace(sTypeValue.Substring(1)) = "X" Then
                sValueType = "NTEXT "
            ElseIf NoSpace(sTypeValue.Substring(1)) <> "" Then
                If Integer.TryParse(NoSpace(sTypeValue.Substring(1)), iLength) Then
                    sValueType = "NVARCHAR(" & iLength.ToString() & ")"
                End If
            End If
        End If

        If sValueType = "" Then Return False


        ' Any other key property, such as "foreign", gives no key clause.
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

        ' Both INTEGER and BIGINT primary keys become identity columns.
        If bIsNumeric And bIsPrimaryKey Then bIsAutoIncrement = True

        If oRow.isNullable Then
            sNullable = "NULL"
        Else
            sNullable = "NOT NULL"
        End If

        If NoSpace(oRow.getDefaultValue()) <> "" Then
            sDefaultValue = NoSpace(oRow.getDefaultValue())
        End If

        If oRow.getComment() <> "" Then sComment = vbTab & createComment(oRow.getComment(), QUATEVIK_DTB_LANGUAGE_SQL) & vbCr

        ' The identity form writes its own PRIMARY KEY IDENTITY(1,1), starting at 1 with step 1,
        ' and drops nullability and default. A non-key "s40" row with default 'x' gives "name
        ' NVARCHAR(40)  NOT NULL DEFAULT 'x'", with two spaces from the empty sKey.
        If bIsAutoIncrement Then
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " PRIMARY KEY IDENTITY(1,1) "
        ElseIf sDefaultValue <> "" Then
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNullable & " DEFAULT " & sDefaultValue
        Else
            sComment = sComment & vbTab & oRow.getName() & " " & sValueType & " " & sKey & " " & sNullable
        End If

        ' The comma follows the whole definition and is added only when bNext is True.
        If bNext Then sComment = sComment & ","

        oStream.WriteLine(sComment)
        oStream.Flush()

        Return True
    End Function

    Public Overrides Function ToString() As String
        Return "SqlServerCe Code Maker"
    End Function
End Class
End Namespace
