' Gathers the program's shared helpers in one module with no fields, so each routine works only on
' its arguments and on the controls, files or XML documents passed in. Small helpers such as
' NoSpace and arrayToList underpin many others, and NoSpace(x) = "" serves as the blank test
' before file, zip and export work. Grid row moves go through DGV_GetSelectedIndex,
' DGV_MoveRowsFromIntList and DGV_SwitchRows, while CSV and XLS export and import hand the grid to
' a Quatevik_Data object. The XML routines share one path notation, segments like tag[n] joined by
' dots, split by XML_InLineLst and resolved by XML_GetElementInline before any read, write or
' removal. Many routines report Nothing input through a False result, an empty list or a negative
' code.
#Region "IMPORTS"
#Region ""
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Math
Imports System.Security
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.IO.Packaging
Imports System.Linq
Imports System.Xml

#End Region
#End Region
Module Quatevik_Tools
    Public Function QUATEVIK_VERSION() As String
        Return "0.4.5.6"
    End Function
    ''' <summary>
    ''' Negation of IsNothing; the argument is only read, never assigned, despite ByRef. A value
    ''' type such as an Integer is boxed here and so always counts as something.
    ''' </summary>
    Public Function IsSomething(ByRef oObj As Object) As Boolean
        Return (Not IsNothing(oObj))
    End Function
#Region "BASE"
    ''' <summary>
    ''' Shows a modal exclamation box and returns only when the user closes it, so any code after
    ''' the call waits.
    ''' </summary>
    Public Sub NotDevYet()
        MsgBox("NOT DEVELOPED YET !", MsgBoxStyle.Exclamation, "Sorry :(")
    End Sub
    ''' <summary>
    ''' Strips spaces, tabs, CR and LF (character 10) from both ends while leaving inner ones, so "
    ''' a b" followed by CRLF becomes "a b". Other whitespace, such as a non-breaking space, is
    ''' kept. Nothing and all-blank input both give "", which is why many routines here use
    ''' NoSpace(x) = "" as their blank test.
    ''' </summary>
    Public Function NoSpace(ByVal sTarget As String) As String
        Dim sResult As String = ""
        If sTarget Is Nothing Then Return sResult
        sResult = sTarget
        Do While sResult.Length > 0
            ' Leading pass: drops the first character while it is one of the four blanks; the
            ' Length > 0 loop test keeps index 0 valid for every operand.
            If sResult(0) = " " Or sResult(0) = vbCr Or sResult(0) = vbTab Or Asc(sResult(0)) = 10 Then
                If sResult.Length > 1 Then
                    sResult = sResult.Substring(1)
                Else
                    sResult = ""
                End If
            Else
                Exit Do
            End If
        Loop
        ' Trailing pass over the same character set, cutting from the end one character at a time
        ' until a non-blank is met or the string is empty.
        Do While sResult.Length > 0
            If sResult(sResult.Length - 1) = " " Or sResult(sResult.Length - 1) = vbTab Or sResult(sResult.Length - 1) = vbCr _
            Or Asc(sResult(sResult.Length - 1)) = 10 Then
                sResult = sResult.Remove(sResult.Length - 1)
            Else
                Exit Do
            End If
        Loop
        Return sResult
    End Function
#End Region
    ''' <summary>
    ''' Returns the text from the first sTagA up to the first character of the sTagB that balances
    ''' it: "x[1]y" with [ and ] gives "[1]", and nested "a[b[c]]d" gives "[b[c]]". With no opening
    ''' tag or no balancing close it returns "". sStr must not be Nothing, as its Length is read at
    ''' once.
    ''' </summary>
    Public Function ObtainStrBetweenTagAAndB(ByVal sStr As String, ByVal sTagA As String, ByVal sTagB As String) As String
        Dim nIndexFirstA As Integer = 0, nIndexLastB As Integer = 0, nCountA As Integer = 0, nCountB As Integer = 0
        Dim i As Integer = 0
        ObtainStrBetweenTagAAndB = ""
        Do While i < sStr.Length
            If sStr.Substring(i).StartsWith(sTagA) Then
                If nCountA = 0 Then
                    nIndexFirstA = i
                End If
                nCountA = nCountA + 1
            End If
            ' A closing tag counts only while more opening tags have been seen, so a stray close
            ' before any open is skipped: "]x[1]" still gives "[1]".
            If sStr.Substring(i).StartsWith(sTagB) Then
                If nCountB < nCountA Then nCountB = nCountB + 1
            End If
            ' Equal, non-zero counts mean the first opening tag has just been closed; the
            ' substring ends at position i inclusive.
            If nCountA = nCountB And Not nCountA = 0 Then
                nIndexLastB = i
                ObtainStrBetweenTagAAndB = sStr.Substring(nIndexFirstA, nIndexLastB - nIndexFirstA + 1)
                ' Setting i to the length ends the loop after the increment below, so any later
                ' tags are ignored.
                i = sStr.Length
            End If
            i = i + 1
        Loop
    End Function
    ''' <summary>
    ''' Local time as eight date digits, a space and six time digits on a 24-hour clock; the fixed
    ''' widths make these strings sort in time order.
    ''' </summary>
    Public Function QUATEVIK_Now() As String
        Return System.DateTime.Now.ToString("yyyyMMdd HHmmss")
    End Function
    Public Function QUATEVIK_MD5(ByVal sStr As String) As String
        Dim byMD5() As Byte, n As Integer = 0, i As Integer = 0
        Dim vMD5 As MD5 = Nothing
        Dim reponse As String = ""
        If IsNothing(sStr) Then Return CStr(False)
        vMD5 = MD5.Create
        ' The text is encoded as UTF-8 before hashing, so the same string gives the same digest
        ' whatever the system code page.
        byMD5 = vMD5.ComputeHash(Encoding.UTF8.GetBytes(sStr))
        If IsNothing(byMD5) Then Return ""
        n = byMD5.Length
        Do While i < n
            ' Each byte of the digest is appended as uppercase hexadecimal, in digest order.
            reponse += byMD5(i).ToString("X")
            i = i + 1
        Loop
        Return reponse
    End Function
    ''' <summary>
    ''' Milliseconds from the DateTime built below to now, as a Double. Both are local,
    ''' unspecified-kind values, so no time-zone conversion is applied; subtracting two results
    ''' gives an elapsed time in milliseconds.
    ''' </summary>
    Public Function QUATEVIK_CLOCK() As Double
        Dim dateDebut, dateFin As DateTime
        dateFin = DateTime.Now()
        dateDebut = New DateTime(1970, 1, 1)
        QUATEVIK_CLOCK = (dateFin - dateDebut).TotalMilliseconds
    End Function

#Region "Gestion de PG"
    ''' <summary>
    ''' Resets the bar to the range 0..nMax with Value 0 and reports whether a bar was given; Value
    ''' is set last, after the range.
    ''' </summary>
    Public Function PGZero(ByRef PG_Progress_Bar As System.Windows.Forms.ProgressBar, Optional ByVal nMax As Integer = 100) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Minimum = 0
            PG_Progress_Bar.Maximum = nMax
            PG_Progress_Bar.Value = 0
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same reset for a bar hosted in a ToolStrip, whose Minimum, Maximum and Value pass through to
    ''' its inner ProgressBar.
    ''' </summary>
    Public Function PGZero(ByRef PG_Progress_Bar As System.Windows.Forms.ToolStripProgressBar, Optional ByVal nMax As Integer = 100) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Minimum = 0
            PG_Progress_Bar.Maximum = nMax
            PG_Progress_Bar.Value = 0
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Grid-cell variant; unlike the two above it also takes the minimum from the caller, default
    ''' 0.
    ''' </summary>
    Public Function PGZero(ByRef PG_Progress_Bar As DataGridViewProgressCell, Optional ByVal nMax As Integer = 100, _
    Optional ByVal nMin As Integer = 0) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Minimum = nMin
            PG_Progress_Bar.Maximum = nMax
            PG_Progress_Bar.Value = 0
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Adds nStep to Value; a negative step moves back. The caller must keep the sum within
    ''' Minimum..Maximum, since the WinForms ProgressBar Value setter throws
    ''' ArgumentOutOfRangeException outside it; the cell variant below checks this itself.
    ''' </summary>
    Public Function PGPlus(ByRef PG_Progress_Bar As System.Windows.Forms.ProgressBar, Optional ByVal nStep As Integer = 1) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Value += nStep
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' ToolStrip variant of the same step, with the same range precondition.
    ''' </summary>
    Public Function PGPlus(ByRef PG_Progress_Bar As System.Windows.Forms.ToolStripProgressBar, Optional ByVal nStep As Integer = 1) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Value += nStep
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Steps only when the new Value would not pass Maximum; otherwise it returns False and leaves
    ''' Value as it was. With Value 98, Maximum 100 and nStep 5 nothing changes; with nStep 2 Value
    ''' becomes 100 and the result is True.
    ''' </summary>
    Public Function PGPlus(ByRef PG_Progress_Bar As DataGridViewProgressCell, Optional ByVal nStep As Integer = 1) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            If (PG_Progress_Bar.Value + nStep <= PG_Progress_Bar.Maximum) Then
                PG_Progress_Bar.Value += nStep
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Sets Value to nStep as an absolute position, not an increment: PGSet(bar, 40) puts the bar
    ''' at 40. The bar's range rules apply.
    ''' </summary>
    Public Function PGSet(ByRef PG_Progress_Bar As System.Windows.Forms.ProgressBar, Optional ByVal nStep As Integer = 1) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Value = nStep
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' ToolStrip variant of the absolute set.
    ''' </summary>
    Public Function PGSet(ByRef PG_Progress_Bar As System.Windows.Forms.ToolStripProgressBar, Optional ByVal nStep As Integer = 1) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Value = nStep
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Cell variant of the absolute set; unlike PGPlus for cells it does not compare nStep with
    ''' Maximum.
    ''' </summary>
    Public Function PGSet(ByRef PG_Progress_Bar As DataGridViewProgressCell, Optional ByVal nStep As Integer = 1) As Boolean
        If Not (PG_Progress_Bar Is Nothing) Then
            PG_Progress_Bar.Value = nStep
            Return True
        End If
        Return False
    End Function

#End Region
#Region "GUI Management"
    ''' <summary>
    ''' Writes sMsg to the label and calls Update so the new text is painted at once, even while the
    ''' UI thread stays busy in a long loop that would otherwise delay the repaint. A Nothing label
    ''' or message leaves the label alone and returns False.
    ''' </summary>
    Public Function LABMsg(ByRef LAB_Msg As System.Windows.Forms.Label, Optional ByVal sMsg As String = "...") As Boolean
        If IsNothing(LAB_Msg) Then Return False
        If IsNothing(sMsg) Then Return False
        LAB_Msg.Text = sMsg
        LAB_Msg.Update()
        Return True
    End Function
    ''' <summary>
    ''' A ToolStripStatusLabel has no Update of its own, so its owning strip is repainted instead;
    ''' the label must already sit on a strip, since Owner is used without a check.
    ''' </summary>
    Public Function LABMsg(ByRef LAB_Msg As System.Windows.Forms.ToolStripStatusLabel, Optional ByVal sMsg As String = "...") As Boolean
        If IsNothing(LAB_Msg) Then Return False
        If IsNothing(sMsg) Then Return False
        LAB_Msg.Text = sMsg
        LAB_Msg.Owner.Update()
        Return True
    End Function

#End Region

#Region "----------Divers--------"
    ''' <summary>
    ''' Builds a name from an optional prefix and underscore, then year, month and day, an
    ''' underscore, then hour, minute and second, each number written without zero padding. Two
    ''' calls within the same second give the same name.
    ''' </summary>
    Public Function NewUniqueSecondName(Optional ByVal sName As String = "") As String
        Dim time As DateTime
        time = DateTime.Now
        NewUniqueSecondName = ""
        ' In VB a Nothing string compares equal to "", so both Nothing and "" produce no prefix.
        If sName <> "" Then NewUniqueSecondName = sName & "_"
        NewUniqueSecondName = NewUniqueSecondName & time.Year.ToString & time.Month.ToString & time.Day.ToString & "_" & time.Hour.ToString & time.Minute.ToString _
        & time.Second.ToString
    End Function


#Region "-------------RTF---------------------"

    ''' <summary>
    ''' Turns plain text into an RTF body fragment: no header or outer braces are added, so the
    ''' result goes inside a document the caller builds.
    ''' </summary>
    Public Function StrToRtf(ByVal sStr As String) As String
        StrToRtf = ""
        ' RTF's own characters are escaped first, before the control words below add backslashes.
        StrToRtf = Replace(sStr, "\", "\\")
        StrToRtf = Replace(StrToRtf, "{", "\{")
        StrToRtf = Replace(StrToRtf, "}", "\}")
        StrToRtf = Replace(StrToRtf, vbCr, " \line ")
        StrToRtf = Replace(StrToRtf, vbCrLf, " \line ")
        ' Tabs and line breaks become RTF control words; the spaces around each one keep it apart
        ' from the letters that follow.
        StrToRtf = Replace(StrToRtf, vbTab, " \Tab ")

        StrToRtf = Replace(StrToRtf, "é", "\u233\'8e")
        StrToRtf = Replace(StrToRtf, "É", "\u201\'c9")
        StrToRtf = Replace(StrToRtf, "è", "\u232\'8d")
        StrToRtf = Replace(StrToRtf, "È", "\u200\'c8")
        StrToRtf = Replace(StrToRtf, "à", "\u224\'e0")
        StrToRtf = Replace(StrToRtf, "â", "\u226\'e2")
        StrToRtf = Replace(StrToRtf, "Â", "\u194\'c2")
        StrToRtf = Replace(StrToRtf, "ä", "\u228\'e4")
        StrToRtf = Replace(StrToRtf, "Ä", "\u196\'c4")
        StrToRtf = Replace(StrToRtf, "ê", "\u234\'ea")
        StrToRtf = Replace(StrToRtf, "Ê", "\u202\'ca")
        StrToRtf = Replace(StrToRtf, "ç", "\u231\'e7")
        StrToRtf = Replace(StrToRtf, "ÿ", "\u255\'ff")
        StrToRtf = Replace(StrToRtf, "ï", "\u239\'ef")
        StrToRtf = Replace(StrToRtf, "Ï", "\u207\'cf")
        StrToRtf = Replace(StrToRtf, "î", "\u238\'ee")
        StrToRtf = Replace(StrToRtf, "Î", "\u206\'ce")
        StrToRtf = Replace(StrToRtf, "ü", "\u252\'fc")
        StrToRtf = Replace(StrToRtf, "Ü", "\u220\'dc")
        StrToRtf = Replace(StrToRtf, "û", "\u251\'fb")
        StrToRtf = Replace(StrToRtf, "Û", "\u219\'db")
        StrToRtf = Replace(StrToRtf, "ë", "\u235\'eb")
        StrToRtf = Replace(StrToRtf, "Ë", "\u203\'cb")
        StrToRtf = Replace(StrToRtf, "€", "\u8364\'ac")
        StrToRtf = Replace(StrToRtf, "ô", "\u244\'f4")
        StrToRtf = Replace(StrToRtf, "Ô", "\u212\'d4")

        Return StrToRtf
    End Function
#End Region

#End Region
#Region "DIRECTORIES"
    ''' <summary>
    ''' Returns an existing directory path with a trailing separator, or "" when the path is Nothing
    ''' or is not an existing directory. A path already ending in / or \ comes back as it is.
    ''' </summary>
    Public Function CompleteDirectory(ByVal sPath As String) As String
        CompleteDirectory = New String("")
        Dim sSeparatorChar As String = ""
        If IsNothing(sPath) Then Return CompleteDirectory
        If Not (System.IO.Directory.Exists(sPath)) Then Return CompleteDirectory
        If sPath.EndsWith("/") Or sPath.EndsWith("\") Then
            CompleteDirectory = sPath
        Else
            ' The added separator follows the path's own style: "C:/data" becomes "C:/data/",
            ' "C:\data" becomes "C:\data\", and a path holding any / gets / even if it also holds
            ' \.
            If sPath.Contains("/") = True Then
                sSeparatorChar = "/"
            Else
                sSeparatorChar = "\"
            End If
            CompleteDirectory = sPath & sSeparatorChar
        End If
        Return CompleteDirectory
    End Function
#Region "------------------Log Part--------------"
    'Stream being a writer stream
    Public Function logWriteLine(ByRef oStream As StreamWriter, ByVal sLine As String) As Boolean
        If IsNothing(sLine) Then Return False
        If IsNothing(oStream) Then Return False
        oStream.WriteLine(sLine)
        ' Flushing after each line pushes it to the file at once, so the log stays complete even
        ' if the writer is never closed; the stream stays open and remains the caller's.
        oStream.Flush()
        Return True
    End Function
#End Region
#End Region
#Region "----------INTEGER---------"
    ''' <summary>
    ''' Groups characters in threes from the right with a space: "1234567" becomes "1 234 567",
    ''' while "999" stays as it is. It works on any text, and Nothing gives "".
    ''' </summary>
    Public Function addSpace3(ByVal sInteger As String) As String
        'on ajoute 1 espace tous les 3   ---->999 999 999
        Dim sStr As String = ""
        Dim nIndex As Integer = 0
        addSpace3 = ""
        If sInteger Is Nothing Then Return addSpace3
        sStr = sInteger
        ' Inserting at nIndex only shifts characters to its right, so walking leftwards by 3 keeps
        ' each earlier insertion point valid; the loop stops before index 0, so no leading space
        ' appears.
        nIndex = sStr.Length - 3

        Do While nIndex > 0
            sStr = sStr.Insert(nIndex, " ")
            nIndex = nIndex - 3
        Loop
        addSpace3 = sStr
        Return addSpace3
    End Function
    Public Function InsertStrEveryNInInt(ByVal sInteger As String, ByVal sStr As String, ByVal nRec As Integer) As String
        'on ajoute 1 sStr tous les nRec   ---->999xxx999xxx999
        Dim sTempStr As String = ""
        Dim nIndex As Integer = 0
        InsertStrEveryNInInt = ""
        If IsNothing(sStr) Then Return InsertStrEveryNInInt

        If sInteger Is Nothing Then Return InsertStrEveryNInInt
        If nRec <= 0 Then Return InsertStrEveryNInInt
        sTempStr = sInteger
        nIndex = sTempStr.Length - nRec

        Do While nIndex > 0
            sTempStr = sTempStr.Insert(nIndex, sStr)
            nIndex = nIndex - nRec
        Loop
        InsertStrEveryNInInt = sTempStr
        Return InsertStrEveryNInInt
    End Function
#End Region

#Region "------------List------------------"
    ''' <summary>
    ''' Linear search returning the first index whose item Equals sStr exactly and case-sensitively.
    ''' Items must not be Nothing, since Equals is called on each item. XML_StructInText uses this
    ''' overload to look up sibling names.
    ''' </summary>
    Public Function Find(ByVal sStr As String, ByVal lst_sStr As List(Of String)) As Integer
        Dim s As Integer = 0
        Dim n As Integer = 0
        Find = 0
        ' on renvoie :
        '-1 : sstr not ok
        '-2 : le lst n'est pas ok
        '-3 : string n'est pas trouve
        If IsNothing(sStr) Then Return -1
        If IsNothing(lst_sStr) Then Return -2

        n = lst_sStr.Count
        Do While s < n
            If lst_sStr(s).Equals(sStr) Then Return s
            s = s + 1
        Loop
        Return -3
    End Function
    ''' <summary>
    ''' Integer variant: returns the first index holding nInt, compared by value.
    ''' </summary>
    Public Function Find(ByVal nInt As Integer, lst_nInts As List(Of Integer)) As Integer
        Dim s As Integer = 0
        Dim n As Integer = 0
        Find = 0

        ' on renvoie :
        '-1 : int not ok
        '-2 : le lst n'est pas ok
        '-3 : int n'est pas trouve
        If IsNothing(nInt) Then Return -1
        If IsNothing(lst_nInts) Then Return -2

        n = lst_nInts.Count
        Do While s < n
            If lst_nInts.Item(s) = nInt Then Return s
            s = s + 1
        Loop
        Return -3
    End Function
    ''' <summary>
    ''' Long variant of the same first-match search.
    ''' </summary>
    Public Function Find(ByVal lInt As Long, lst_lInts As List(Of Long)) As Integer
        Dim s As Integer = 0
        Dim n As Integer = 0
        Find = 0

        ' on renvoie :
        '-1 : int not ok
        '-2 : le lst n'est pas ok
        '-3 : int n'est pas trouve
        If IsNothing(lInt) Then Return -1
        If IsNothing(lst_lInts) Then Return -2

        n = lst_lInts.Count
        Do While s < n
            If lst_lInts.Item(s) = lInt Then Return s
            s = s + 1
        Loop
        Return -3
    End Function
    ''' <summary>
    ''' Matches on each item's ToString, compared with sStr by VB string equality, and returns the
    ''' first match; the codes follow the other Find overloads.
    ''' </summary>
    Public Function Find(ByVal sStr As String, ByVal lst_oKV As List(Of KeyValue)) As Integer
        Dim s As Integer = 0
        Dim n As Integer = 0
        Find = 0

        ' on renvoie :
        '-1 : int not ok
        '-2 : le lst n'est pas ok
        '-3 : int n'est pas trouve
        If IsNothing(sStr) Then Return -1
        If IsNothing(lst_oKV) Then Return -2

        n = lst_oKV.Count
        Do While s < n
            If lst_oKV.Item(s).ToString = sStr Then Return s
            s = s + 1
        Loop
        Return -3
    End Function
    ''' <summary>
    ''' Compares each item's late-bound getValue result with nInt and returns the first match.
    ''' </summary>
    Public Function Find(ByVal nInt As Integer, lst_oKV As List(Of KeyValue)) As Integer
        Dim s As Integer = 0
        Dim n As Integer = 0
        Find = 0

        ' on renvoie :
        '-1 : int not ok
        '-2 : le lst n'est pas ok
        '-3 : int n'est pas trouve
        If IsNothing(nInt) Then Return -1
        If IsNothing(lst_oKV) Then Return -2

        n = lst_oKV.Count
        Do While s < n
            If lst_oKV.Item(s).getValue = nInt Then Return s
            s = s + 1
        Loop
        Return -3
    End Function

    ''' <summary>
    ''' For each value, in the order given, appends every index of lst_sRef holding it, so
    ''' duplicates give several indexes and the result is grouped by value, not sorted. Values
    ''' {"b","a"} against {"a","b","a"} give {1, 0, 2}. A Nothing list gives an empty result; the
    ''' work grows with the product of both counts.
    ''' </summary>
    Public Function FindLst(ByVal lst_sValue As List(Of String), ByVal lst_sRef As List(Of String)) As List(Of Long)
        Dim ySup As Long = 0
        Dim xSup As Long = 0
        Dim yMax As Long = 0
        Dim xMax As Long = 0
        Dim sValue As String = ""

        FindLst = New List(Of Long)
        If IsNothing(lst_sValue) Then Return FindLst
        If IsNothing(lst_sRef) Then Return FindLst

        xMax = lst_sRef.Count
        yMax = lst_sValue.Count
        Do While ySup < yMax
            sValue = lst_sValue(ySup)
            xSup = 0
            Do While xSup < xMax
                If lst_sRef(xSup) = sValue Then
                    FindLst.Add(xSup)
                End If
                xSup = xSup + 1
            Loop
            ySup = ySup + 1
        Loop
        Return FindLst
    End Function
    ''' <summary>
    ''' One-value shortcut: wraps sValue in a list, so the result is every index of lst_sRef equal
    ''' to it.
    ''' </summary>
    Public Function FindLst(ByVal sValue As String, ByVal lst_sRef As List(Of String)) As List(Of Long)
        Dim lst_sValue As List(Of String)
        lst_sValue = New List(Of String)
        lst_sValue.Add(sValue)
        Return FindLst(lst_sValue, lst_sRef)
    End Function
    ''' <summary>
    ''' Long version of the multi-value index search; indexes are returned as Long, like every
    ''' FindLst overload.
    ''' </summary>
    Public Function FindLst(ByVal lst_lValue As List(Of Long), ByVal lst_lRef As List(Of Long)) As List(Of Long)
        Dim ySup As Long = 0
        Dim xSup As Long = 0
        Dim yMax As Long = 0
        Dim xMax As Long = 0
        Dim lValue As Long = 0

        FindLst = New List(Of Long)
        If IsNothing(lst_lValue) Then Return FindLst
        If IsNothing(lst_lRef) Then Return FindLst

        xMax = lst_lRef.Count
        yMax = lst_lValue.Count
        Do While ySup < yMax
            lValue = lst_lValue(ySup)
            xSup = 0
            Do While xSup < xMax
                If lst_lRef(xSup) = lValue Then
                    FindLst.Add(xSup)
                End If
                xSup = xSup + 1
            Loop
            ySup = ySup + 1
        Loop
        Return FindLst
    End Function
    Public Function FindLst(ByVal lValue As Long, ByVal lst_lRef As List(Of Long)) As List(Of Long)
        Dim lst_lValue As List(Of Long)
        lst_lValue = New List(Of Long)
        lst_lValue.Add(lValue)
        Return FindLst(lst_lValue, lst_lRef)
    End Function
    ''' <summary>
    ''' Integer version; the result list is still of Long.
    ''' </summary>
    Public Function FindLst(ByVal lst_nValue As List(Of Integer), ByVal lst_nRef As List(Of Integer)) As List(Of Long)
        Dim ySup As Long = 0
        Dim xSup As Long = 0
        Dim yMax As Long = 0
        Dim xMax As Long = 0
        Dim nValue As Integer = 0

        FindLst = New List(Of Long)
        If IsNothing(lst_nValue) Then Return FindLst
        If IsNothing(lst_nRef) Then Return FindLst

        xMax = lst_nRef.Count
        yMax = lst_nValue.Count
        Do While ySup < yMax
            nValue = lst_nValue(ySup)
            xSup = 0
            Do While xSup < xMax
                If lst_nRef(xSup) = nValue Then
                    FindLst.Add(xSup)
                End If
                xSup = xSup + 1
            Loop
            ySup = ySup + 1
        Loop
        Return FindLst
    End Function
    Public Function FindLst(ByVal nValue As Integer, ByVal lst_nRef As List(Of Integer)) As List(Of Long)
        Dim lst_lValue As List(Of Integer)
        lst_lValue = New List(Of Integer)
        lst_lValue.Add(nValue)
        Return FindLst(lst_lValue, lst_nRef)
    End Function

    ''' <summary>
    ''' For each value, appends every index of lst_sRef that does not hold it. The per-value lists
    ''' are concatenated: values {"a","b"} against {"a","b","c"} give {1, 2, 0, 2}. With a single
    ''' value the result is simply every other index, in order.
    ''' </summary>
    Public Function DontFindLst(ByVal lst_sValue As List(Of String), ByVal lst_sRef As List(Of String)) As List(Of Long)
        Dim ySup As Long = 0
        Dim xSup As Long = 0
        Dim yMax As Long = 0
        Dim xMax As Long = 0
        Dim sValue As String = ""

        DontFindLst = New List(Of Long)
        If IsNothing(lst_sValue) Then Return DontFindLst
        If IsNothing(lst_sRef) Then Return DontFindLst

        xMax = lst_sRef.Count
        yMax = lst_sValue.Count
        Do While ySup < yMax
            sValue = lst_sValue(ySup)
            xSup = 0
            Do While xSup < xMax
                If Not (lst_sRef(xSup) = sValue) Then
                    DontFindLst.Add(xSup)
                End If
                xSup = xSup + 1
            Loop
            ySup = ySup + 1
        Loop
        Return DontFindLst
    End Function
    Public Function DontFindLst(ByVal sValue As String, ByVal lst_sRef As List(Of String)) As List(Of Long)
        Dim lst_sValue As List(Of String)
        lst_sValue = New List(Of String)
        lst_sValue.Add(sValue)
        Return DontFindLst(lst_sValue, lst_sRef)
    End Function
    ''' <summary>
    ''' Long version of the same per-value complement.
    ''' </summary>
    Public Function DontFindLst(ByVal lst_lValue As List(Of Long), ByVal lst_lRef As List(Of Long)) As List(Of Long)
        Dim ySup As Long = 0
        Dim xSup As Long = 0
        Dim yMax As Long = 0
        Dim xMax As Long = 0
        Dim lValue As Long = 0

        DontFindLst = New List(Of Long)
        If IsNothing(lst_lValue) Then Return DontFindLst
        If IsNothing(lst_lRef) Then Return DontFindLst

        xMax = lst_lRef.Count
        yMax = lst_lValue.Count
        Do While ySup < yMax
            lValue = lst_lValue(ySup)
            xSup = 0
            Do While xSup < xMax
                If Not (lst_lRef(xSup) = lValue) Then
                    DontFindLst.Add(xSup)
                End If
                xSup = xSup + 1
            Loop
            ySup = ySup + 1
        Loop
        Return DontFindLst
    End Function
    Public Function DontFindLst(ByVal lValue As Long, ByVal lst_lRef As List(Of Long)) As List(Of Long)
        Dim lst_lValue As List(Of Long)
        lst_lValue = New List(Of Long)
        lst_lValue.Add(lValue)
        Return DontFindLst(lst_lValue, lst_lRef)
    End Function
    ''' <summary>
    ''' Integer version of the per-value complement, still returning Long indexes.
    ''' </summary>
    Public Function DontFindLst(ByVal lst_nValue As List(Of Integer), ByVal lst_nRef As List(Of Integer)) As List(Of Long)
        Dim ySup As Long = 0
        Dim xSup As Long = 0
        Dim yMax As Long = 0
        Dim xMax As Long = 0
        Dim nValue As Integer = 0

        DontFindLst = New List(Of Long)
        If IsNothing(lst_nValue) Then Return DontFindLst
        If IsNothing(lst_nRef) Then Return DontFindLst

        xMax = lst_nRef.Count
        yMax = lst_nValue.Count
        Do While ySup < yMax
            nValue = lst_nValue(ySup)
            xSup = 0
            Do While xSup < xMax
                If Not (lst_nRef(xSup) = nValue) Then
                    DontFindLst.Add(xSup)
                End If
                xSup = xSup + 1
            Loop
            ySup = ySup + 1
        Loop
        Return DontFindLst
    End Function
    Public Function DontFindLst(ByVal nValue As Integer, ByVal lst_nRef As List(Of Integer)) As List(Of Long)
        Dim lst_lValue As List(Of Integer)
        lst_lValue = New List(Of Integer)
        lst_lValue.Add(nValue)
        Return DontFindLst(lst_lValue, lst_nRef)
    End Function


    ''' <summary>
    ''' Appends every item of lst_nValue to the end of lst_nTarget in order; if either list is
    ''' Nothing it returns False and changes nothing. Both parameters are ByRef but neither
    ''' reference is replaced, so the caller's own target list grows.
    ''' </summary>
    Public Function addLst(ByRef lst_nTarget As List(Of Integer), ByRef lst_nValue As List(Of Integer)) As Boolean
        Dim nIndex As Integer = 0
        If IsNothing(lst_nTarget) Or IsNothing(lst_nValue) Then Return False
        Do While nIndex < lst_nValue.Count
            lst_nTarget.Add(lst_nValue(nIndex))
            nIndex = nIndex + 1
        Loop
        Return True
    End Function
    Public Function addLst(ByRef lst_lTarget As List(Of Long), ByRef lst_lValue As List(Of Long)) As Boolean
        Dim nIndex As Integer = 0
        If IsNothing(lst_lTarget) Or IsNothing(lst_lValue) Then Return False
        Do While nIndex < lst_lValue.Count
            lst_lTarget.Add(lst_lValue(nIndex))
            nIndex = nIndex + 1
        Loop
        Return True
    End Function
    Public Function addLst(ByRef lst_xTarget As List(Of Double), ByRef lst_xValue As List(Of Double)) As Boolean
        Dim nIndex As Integer = 0
        If IsNothing(lst_xTarget) Or IsNothing(lst_xValue) Then Return False
        Do While nIndex < lst_xValue.Count
            lst_xTarget.Add(lst_xValue(nIndex))
            nIndex = nIndex + 1
        Loop
        Return True
    End Function
    Public Function addLst(ByRef lst_sTarget As List(Of String), ByRef lst_sValue As List(Of String)) As Boolean
        Dim nIndex As Integer = 0
        If IsNothing(lst_sTarget) Or IsNothing(lst_sValue) Then Return False
        Do While nIndex < lst_sValue.Count
            lst_sTarget.Add(lst_sValue(nIndex))
            nIndex = nIndex + 1
        Loop
        Return True
    End Function
    Public Function addLst(ByRef lst_bTarget As List(Of Boolean), ByRef lst_bValue As List(Of Boolean)) As Boolean
        Dim nIndex As Integer = 0
        If IsNothing(lst_bTarget) Or IsNothing(lst_bValue) Then Return False
        Do While nIndex < lst_bValue.Count
            lst_bTarget.Add(lst_bValue(nIndex))
            nIndex = nIndex + 1
        Loop
        Return True
    End Function
    ''' <summary>
    ''' Object version; since List(Of T) is not covariant, a List(Of String) cannot be passed here,
    ''' and typed lists use the overloads above.
    ''' </summary>
    Public Function addLst(ByRef lst_oTarget As List(Of Object), ByRef lst_oValue As List(Of Object)) As Boolean
        Dim nIndex As Integer = 0
        If IsNothing(lst_oTarget) Or IsNothing(lst_oValue) Then Return False
        Do While nIndex < lst_oValue.Count
            lst_oTarget.Add(lst_oValue(nIndex))
            nIndex = nIndex + 1
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Splits on CR only; each piece then loses any LF, or with bWithSpace False is trimmed at both
    ''' ends by NoSpace. "a" &amp; vbCrLf &amp; "  b" gives {"a", "  b"} with True and {"a", "b"}
    ''' with False. Text ending in CR yields a final empty line, and Nothing yields an empty list.
    ''' </summary>
    Public Function StrToLines(ByVal sStr As String, Optional ByVal bWithSpace As Boolean = True) As List(Of String)
        Dim t_sStr() As String
        Dim lst_sStr As New List(Of String)
        Dim nIndex As Integer = 0
        StrToLines = New List(Of String)
        'Bool
        'False --> on enleve tous les espaces devant et derriere chaque lignes
        'True --> on protege tous les espaces en debut de lignes

        If IsNothing(sStr) Then Return StrToLines


        t_sStr = Split(sStr, vbCr)
        If bWithSpace Then
            Do While nIndex < t_sStr.Length
                lst_sStr.Add(Replace(Replace(t_sStr(nIndex), vbCr, ""), vbLf, ""))
                nIndex = nIndex + 1
            Loop
        Else
            Do While nIndex < t_sStr.Length
                lst_sStr.Add(NoSpace(t_sStr(nIndex)))
                nIndex = nIndex + 1
            Loop
        End If


        Return lst_sStr
    End Function
    ''' <summary>
    ''' Joins the lines with a bare CR between them and no trailing break, so StrToLines on the
    ''' result gives the same list back for lines holding no CR or LF. Nothing or an empty list
    ''' gives "".
    ''' </summary>
    Public Function LinesToStr(ByVal lst_s As List(Of String)) As String
        Dim i As Integer = 0
        Dim n As Integer = 0

        LinesToStr = ""

        If IsNothing(lst_s) Then Return ""

        n = lst_s.Count
        If n = 0 Then Return LinesToStr
        LinesToStr &= lst_s(i)
        i = i + 1
        Do While i < n
            LinesToStr &= vbCr & lst_s(i)
            i = i + 1
        Loop
        Return LinesToStr
    End Function


#Region "Combo Box"
    ''' <summary>
    ''' Binds a fresh array copy of the list as the combo's DataSource, replacing its items; later
    ''' changes to lst_sStrs are not seen by the combo.
    ''' </summary>
    Public Function lst_StrToCOMBO(ByVal lst_sStrs As List(Of String), ByRef COMBO_List As ComboBox) As Boolean
        Dim n As Integer = 0
        If IsNothing(lst_sStrs) Or IsNothing(COMBO_List) Then Return False
        COMBO_List.DataSource = lst_sStrs.ToArray()
        Return True
    End Function
    ''' <summary>
    ''' Adds each element to a List(Of KeyValue) through an implicit conversion, so each element
    ''' must be a KeyValue; lst_oList must not be Nothing, as its Count is read at once.
    ''' </summary>
    Public Function lst_ObjToLst_KeyValue(ByRef lst_oList As List(Of Object)) As List(Of KeyValue)
        Dim n As Integer = 0

        Dim lst_oKeyValues As New List(Of KeyValue)
        n = 0
        Do While n < lst_oList.Count
            lst_oKeyValues.Add(lst_oList(n))
            n = n + 1
        Loop
        Return lst_oKeyValues
    End Function
    ''' <summary>
    ''' Builds a new KeyValue from each selected item's ToString and its late-bound getValue, so
    ''' each selected item must expose getValue; a missing member fails at run time, not at compile
    ''' time.
    ''' </summary>
    Public Function lst_ObjToLst_KeyValue(ByRef lst_oList As ListBox.SelectedObjectCollection) As List(Of KeyValue)
        Dim n As Integer = 0

        Dim lst_oKeyValues As New List(Of KeyValue)
        n = 0
        Do While n < lst_oList.Count
            lst_oKeyValues.Add(New KeyValue(lst_oList.Item(n).ToString, lst_oList.Item(n).getValue))
            n = n + 1
        Loop
        Return lst_oKeyValues
    End Function
    ''' <summary>
    ''' Wraps the getValue of each item, comma and space separated, in parentheses: three items with
    ''' values 4, 7 and 9 give "(4, 7, 9)". Nothing or an empty list gives "", not "()".
    ''' </summary>
    Public Function lst_KeyValueToStr(ByVal lst_oKeyValues As List(Of KeyValue)) As String
        Dim sStr As String = "", i As Integer = 0

        lst_KeyValueToStr = ""
        If IsNothing(lst_oKeyValues) Then Return sStr
        If lst_oKeyValues.Count = 0 Then Return sStr
        Do While i < lst_oKeyValues.Count
            If Not (i = 0) Then sStr = sStr & ", "
            sStr = sStr & lst_oKeyValues(i).getValue().ToString
            i = i + 1
        Loop
        Return "(" & sStr & ")"
    End Function

    ''' <summary>
    ''' Selects the first item whose ToString matches sStr, ignoring case under the current culture,
    ''' and returns True; setting SelectedIndex raises the combo's SelectedIndexChanged event. With
    ''' no match the selection is left unchanged and the result is False.
    ''' </summary>
    Public Function COMBO_SelectItemFromStr(ByRef COMBO_Target As ComboBox, ByVal sStr As String) As Boolean
        Dim n As Integer = 0
        COMBO_SelectItemFromStr = False
        If IsNothing(COMBO_Target) Then Return False
        Do While n < COMBO_Target.Items.Count
            If COMBO_Target.Items(n).ToString().Equals(sStr, StringComparison.CurrentCultureIgnoreCase) Then
                COMBO_Target.SelectedIndex = n
                Return True
            End If
            n = n + 1
        Loop
        Return False
    End Function
    ''' <summary>
    ''' Compares each item's late-bound getValue with nValue; an item lacking that member raises an
    ''' error at run time.
    ''' </summary>
    Public Function COMBO_SelectItemFromInt(ByRef COMBO_Target As ComboBox, ByVal nValue As Integer) As Boolean
        Dim n As Integer = 0
        COMBO_SelectItemFromInt = False
        If IsNothing(COMBO_Target) Then Return False
        Do While n < COMBO_Target.Items.Count
            If COMBO_Target.Items(n).getValue = nValue Then
                COMBO_Target.SelectedIndex = n
                Return True
            End If
            n = n + 1
        Loop
        Return False
    End Function
    ''' <summary>
    ''' ListBox version of the same first-match selection by getValue.
    ''' </summary>
    Public Function LIST_SelectItemFromInt(ByRef LIST_Target As ListBox, ByVal nValue As Integer) As Boolean
        Dim n As Integer = 0
        LIST_SelectItemFromInt = False
        If IsNothing(LIST_Target) Then Return False
        Do While n < LIST_Target.Items.Count
            If LIST_Target.Items(n).getValue = nValue Then
                LIST_Target.SelectedIndex = n
                Return True
            End If
            n = n + 1
        Loop
        Return False
    End Function
#End Region
#End Region
#Region "------------ TextBox -------------"
    ''' <summary>
    ''' Text is a property passed to a ByRef String, so VB copies the chosen name back into the
    ''' TextBox after the call; on cancel the text stays as it was. A Nothing TextBox returns False
    ''' without opening the dialog.
    ''' </summary>
    Public Function obtainFileName(ByRef SAI_Filename As System.Windows.Forms.TextBox, Optional ByVal sTitle As String = "Choisissez un nom de fichier", _
    Optional ByVal sExtention As String = ".quatevik") As Boolean
        If IsNothing(SAI_Filename) Then Return False
        Return obtainFileName(SAI_Filename.Text, sTitle, sExtention)
    End Function
    ''' <summary>
    ''' Uses an open dialog to pick a name that need not exist yet: CheckFileExists is off, the
    ''' folder must exist, and DefaultExt is appended when the typed name has none. Cancel is
    ''' detected through an empty FileName rather than through ShowDialog's result, giving False
    ''' with sFilename untouched.
    ''' </summary>
    Public Function obtainFileName(ByRef sFilename As String, Optional ByVal sTitle As String = "Choisissez un nom de fichier", _
    Optional ByVal sExtention As String = ".quatevik") As Boolean
        Dim sTmpName As String = ""
        Dim [oF] As OpenFileDialog
        obtainFileName = False

        ' sFilename must hold a string, even ""; Nothing returns False before any dialog appears.
        If IsNothing(sFilename) Then Return False

        [oF] = New OpenFileDialog()
        [oF].Title = sTitle
        [oF].Multiselect = False
        [oF].DefaultExt = sExtention
        [oF].CheckFileExists = False
        [oF].CheckPathExists = True
        [oF].AddExtension = True
        [oF].ShowDialog()
        sTmpName = [oF].FileName

        If Trim(sTmpName) = "" Then Return False
        sFilename = sTmpName
        Return True
    End Function
    ''' <summary>
    ''' Multi-select version: on success the caller's list is replaced by a new list of the chosen
    ''' paths, not appended to. A cancel gives an empty FileNames array and returns False with the
    ''' list untouched, so Nothing is accepted as input.
    ''' </summary>
    Public Function obtainFileName(ByRef lst_sFilename As List(Of String), Optional ByVal sTitle As String = "Choisissez un nom de fichier", _
    Optional ByVal sExtention As String = ".quatevik") As Boolean
        Dim t_sStrs() As String
        Dim [oF] As OpenFileDialog

        [oF] = New OpenFileDialog()
        [oF].Title = sTitle
        [oF].Multiselect = True
        [oF].DefaultExt = sExtention
        [oF].CheckFileExists = False
        [oF].CheckPathExists = True
        [oF].AddExtension = True
        [oF].ShowDialog()
        t_sStrs = [oF].FileNames
        If t_sStrs.Length = 0 Then Return False
        lst_sFilename = arrayToList(t_sStrs)
        Return True
    End Function

    ''' <summary>
    ''' Works on a copy of the text and writes it back only when a folder was chosen; SAI_Filename
    ''' must not be Nothing, since its Text is read first.
    ''' </summary>
    Public Function obtainFolderPath(ByRef SAI_Filename As System.Windows.Forms.TextBox, Optional ByVal sTitle As String = "Choisissez un nom de dossier") As Boolean
        Dim bDone As Boolean
        Dim sPath As String = SAI_Filename.Text

        bDone = obtainFolderPath(sPath, sTitle)
        If bDone Then SAI_Filename.Text = sPath

        Return bDone
    End Function
    ''' <summary>
    ''' Shows a folder browser and returns the chosen path through sFilename; a cancel leaves
    ''' SelectedPath empty, which gives False with sFilename unchanged. Nothing returns False before
    ''' the dialog opens.
    ''' </summary>
    Public Function obtainFolderPath(ByRef sFilename As String, Optional ByVal sTitle As String = "Choisissez un nom de dossier") As Boolean
        Dim sTmpName As String = ""
        Dim [oF] As FolderBrowserDialog

        obtainFolderPath = False
        If IsNothing(sFilename) Then Return False

        [oF] = New FolderBrowserDialog()
        [oF].ShowDialog()
        sTmpName = [oF].SelectedPath
        If Trim(sTmpName) = "" Then Return False

        sFilename = sTmpName
        Return True
    End Function

#End Region

#Region "----------DATAGRIDVIEW------------"
    ''' <summary>
    ''' Checks that the TextBox holds a non-blank path, telling the user and focusing the box
    ''' otherwise, then loads the grid into a Quatevik_Data object and saves it through SaveToXml
    ''' with fixed metadata strings, passing the optional bar along. With bCallExcel it starts
    ''' Excel.exe on the file, and a failed start propagates to the caller.
    ''' </summary>
    Public Function exportXLSFromDGV(ByRef DGV_Tab As DataGridView, ByRef SAI_FileName As TextBox, Optional ByVal bCallExcel As Boolean = False, Optional ByRef PG_Bar As ProgressBar = Nothing) As Boolean
        Dim oLdtb As New Quatevik_Data
        If NoSpace(SAI_FileName.Text) = "" Then
            MsgBox("Veuillez mettre un chemin de fichier valide")
            SAI_FileName.Focus()
            Return False
        End If

        oLdtb.LoadFromDGV(DGV_Tab, True)
        oLdtb.SaveToXml(SAI_FileName.Text, "Quatevik", "Sample Author", "", "", "Page Test", PG_Bar)
        If bCallExcel Then
            Dim vProcess As New Process()
            vProcess.StartInfo.FileName = "Excel.exe"
            ' The path is wrapped in double quotes so a path containing spaces reaches Excel as a
            ' single argument.
            vProcess.StartInfo.Arguments = """" & SAI_FileName.Text & """"
            vProcess.Start()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Silent version taking the path directly: a blank path returns False with no message. A
    ''' failed Excel start is caught and reported in an information box, and the export still
    ''' returns True.
    ''' </summary>
    Public Function DGV_exportXLS(ByRef DGV_ As DataGridView, ByVal sFileName As String, Optional ByVal bCallExcel As Boolean = False, Optional ByRef PG_ As ProgressBar = Nothing) As Boolean
        Dim oLdtb As New Quatevik_Data
        If NoSpace(sFileName) = "" Then
            Return False
        End If

        oLdtb.LoadFromDGV(DGV_, True)
        oLdtb.SaveToXml(sFileName, "Quatevik", "Sample Author", "", "", "Page Test", PG_)
        If bCallExcel Then
            Dim oProcess As New Process()
            Try
                oProcess.StartInfo.FileName = "Excel.exe"
                oProcess.StartInfo.Arguments = """" & sFileName & """"
                oProcess.Start()
            Catch ex As Exception
                MsgBox("Excel not installed on this computer !", MsgBoxStyle.Information, "DGV_exportXLS")
            End Try
        End If
        Return True
    End Function
    ''' <summary>
    ''' TextBox shortcut; SAI_FileName must not be Nothing, because its Text is read directly.
    ''' </summary>
    Public Function DGV_exportXLS(ByRef DGV_Tab As DataGridView, ByRef SAI_FileName As TextBox, Optional ByVal bCallExcel As Boolean = False, Optional ByRef PG_Bar As ProgressBar = Nothing) As Boolean
        Return DGV_exportXLS(DGV_Tab, SAI_FileName.Text, bCallExcel, PG_Bar)
    End Function
    ''' <summary>
    ''' Same flow as DGV_exportXLS but saved through SaveToCSV; Excel is started on the CSV file
    ''' when asked, with a failed start caught and reported.
    ''' </summary>
    Public Function DGV_exportCSV(ByRef DGV_ As DataGridView, ByRef sFileName As String, Optional ByVal bCallExcel As Boolean = False, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        Dim oLdtb As New Quatevik_Data
        If NoSpace(sFileName) = "" Then
            Return False
        End If

        oLdtb.LoadFromDGV(DGV_, True)
        oLdtb.SaveToCSV(sFileName, PG_UI)
        If bCallExcel Then
            Dim oProcess As New Process()
            Try
                oProcess.StartInfo.FileName = "Excel.exe"
                oProcess.StartInfo.Arguments = """" & sFileName & """"
                oProcess.Start()
            Catch ex As Exception
                MsgBox("Excel not installed on this computer !", MsgBoxStyle.Information, "DGV_exportCSV")
            End Try
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reports a missing grid or TextBox in a critical message box, then treats any False from the
    ''' string overload, which only comes from a blank path, as a bad path: it asks for a valid one
    ''' and focuses the box.
    ''' </summary>
    Public Function DGV_exportCSV(ByRef DGV_ As DataGridView, ByRef SAI_FileName As TextBox, Optional ByVal bCallExcel As Boolean = False, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        If IsNothing(DGV_) Then
            MsgBox("Datagridview does not exist !!!", MsgBoxStyle.Critical, "Function : DGV_exportCSV")
            Return False
        End If
        If IsNothing(SAI_FileName) Then
            MsgBox("SAI does not exist !!!", MsgBoxStyle.Critical, "Function : DGV_exportCSV")
            Return False
        End If

        ' Text goes to a ByRef String parameter and is copied back after the call, but the string
        ' overload never assigns it, so the TextBox keeps its text.
        If Not DGV_exportCSV(DGV_, SAI_FileName.Text, bCallExcel, PG_UI) Then
            MsgBox("Please, put a valid path")
            SAI_FileName.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reads the CSV file into a Quatevik_Data object with LoadCSVFromFile and, if that succeeds,
    ''' fills the grid with exportToDGV, returning that call's result.
    ''' </summary>
    Public Function DGV_importCSV(ByVal DGV_ As DataGridView, ByRef sFileName As String, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        Dim oLdtb As New Quatevik_Data
        If IsNothing(DGV_) Then Return False

        If Not oLdtb.LoadCSVFromFile(sFileName, Nothing) Then
            Return False
        End If
        Return oLdtb.exportToDGV(DGV_)
    End Function
    ''' <summary>
    ''' TextBox wrapper with the same checks and user messages as the CSV export wrapper.
    ''' </summary>
    Public Function DGV_importCSV(ByVal DGV_ As DataGridView, ByRef SAI_FileName As TextBox, Optional ByRef PG_UI As ProgressBar = Nothing) As Boolean
        If IsNothing(DGV_) Then
            MsgBox("Datagridview does not exist !!!", MsgBoxStyle.Critical, "Function : DGV_exportCSV")
            Return False
        End If
        If IsNothing(SAI_FileName) Then
            MsgBox("SAI does not exist !!!", MsgBoxStyle.Critical, "Function : DGV_exportCSV")
            Return False
        End If
        If Not DGV_importCSV(DGV_, SAI_FileName.Text, PG_UI) Then
            MsgBox("Please, put a valid path")
            SAI_FileName.Focus()
            Return False
        End If
        Return True
    End Function

#Region "SelectedLines"
    ''' <summary>
    ''' Swaps the cell values of two rows, reading every column of both rows first and then writing
    ''' them crosswise with SetValues; after CStr each moved value is a String. Only values move:
    ''' styles, tags and selection stay with the row positions. It returns False for a Nothing grid,
    ''' an index outside 0..RowCount-1 or two equal indexes, which the move routines treat as the
    ''' row staying put.
    ''' </summary>
    Public Function DGV_SwitchRows(ByRef DGV_Table As DataGridView, ByVal nIndexA As Integer, ByVal nIndexB As Integer) As Boolean
        Dim t_sA() As String, t_sB() As String
        Dim n As Integer = 0
        DGV_SwitchRows = False

        If IsNothing(DGV_Table) Then Return False
        If nIndexA < 0 Or nIndexB < 0 Then Return False
        If nIndexA >= DGV_Table.RowCount Or nIndexB >= DGV_Table.RowCount Then Return False
        If nIndexA = nIndexB Then Return False

        ReDim t_sA(DGV_Table.ColumnCount - 1)
        ReDim t_sB(DGV_Table.ColumnCount - 1)

        Do While n < t_sA.Length
            ' CStr keeps an empty cell (Nothing, as in a row just added) empty.
            t_sA(n) = CStr(DGV_Table.Rows(nIndexA).Cells.Item(n).Value)
            t_sB(n) = CStr(DGV_Table.Rows(nIndexB).Cells.Item(n).Value)
            n = n + 1
        Loop
        ' Both arrays are filled before either row is written, so neither row is overwritten
        ' before it has been read.
        DGV_Table.Rows(nIndexA).SetValues(t_sB)
        DGV_Table.Rows(nIndexB).SetValues(t_sA)

        Return True
    End Function
    ''' <summary>
    ''' Returns the indexes of whole selected rows in ascending order; SelectedRows does not keep
    ''' rows in index order, and the move routines need top-to-bottom order. A Nothing grid gives an
    ''' empty list.
    ''' </summary>
    Public Function DGV_GetSelectedIndex(ByRef DGV_Table As DataGridView) As List(Of Integer)
        Dim n As Integer = 0
        DGV_GetSelectedIndex = New List(Of Integer)
        If IsNothing(DGV_Table) Then Return DGV_GetSelectedIndex
        Do While n < DGV_Table.SelectedRows.Count
            DGV_GetSelectedIndex.Add(DGV_Table.SelectedRows(n).Index)
            n = n + 1
        Loop
        DGV_GetSelectedIndex.Sort()
        Return DGV_GetSelectedIndex
    End Function
    ''' <summary>
    ''' Sets Selected on each listed row without clearing the others; lst_nIndex must not be Nothing
    ''' and each index must be a valid row, as the Rows indexer is used without checks.
    ''' </summary>
    Public Function DGV_SetSelectedIndex(ByRef DGV_Table As DataGridView, lst_nIndex As List(Of Integer), Optional ByVal bSelect As Boolean = True) As Boolean
        Dim n As Integer = 0
        DGV_SetSelectedIndex = False
        If IsNothing(DGV_Table) Then Return False
        Do While n < lst_nIndex.Count
            DGV_Table.Rows(lst_nIndex(n)).Selected = bSelect
            n = n + 1
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Moves each listed row by nMove through a swap and returns the resulting indexes sorted. A
    ''' row whose swap fails, for example past either end, keeps its index in the result, and so
    ''' does a row whose new place is already taken by a listed row that stayed.
    ''' </summary>
    Public Function DGV_MoveRowsFromIntList(ByRef DGV_Table As DataGridView, ByVal lst_nIndex As List(Of Integer), ByVal nMove As Integer) As List(Of Integer)
        Dim n As Integer = 0
        DGV_MoveRowsFromIntList = New List(Of Integer)
        Do While n < lst_nIndex.Count
            ' With the selection {0, 1, 3} moved by -1: row 0 cannot swap to -1 and stays 0, row 1
            ' finds its target 0 already in the result and stays 1, row 3 swaps to 2, giving {0,
            ' 1, 2}, so the block packs against the top instead of overtaking itself. AndAlso
            ' checks the result list first, so no swap is tried in that case.
            If Not DGV_MoveRowsFromIntList.Contains(lst_nIndex(n) + nMove) AndAlso DGV_SwitchRows(DGV_Table, lst_nIndex(n), lst_nIndex(n) + nMove) Then
                DGV_MoveRowsFromIntList.Add(lst_nIndex(n) + nMove)
            Else
                DGV_MoveRowsFromIntList.Add(lst_nIndex(n))
            End If
            n = n + 1
        Loop
        DGV_MoveRowsFromIntList.Sort()
        Return DGV_MoveRowsFromIntList
    End Function
    ''' <summary>
    ''' One step up for each listed row; the list must be ascending so rows at the top block those
    ''' below them.
    ''' </summary>
    Public Function DGV_UpRowsFromIntList(ByRef DGV_Table As DataGridView, ByVal lst_nIndex As List(Of Integer)) As List(Of Integer)
        Return DGV_MoveRowsFromIntList(DGV_Table, lst_nIndex, -1)
    End Function
    ''' <summary>
    ''' One step down; the list must be descending, as DGV_DownSelectedRows prepares it.
    ''' </summary>
    Public Function DGV_DownRowsFromIntList(ByRef DGV_Table As DataGridView, ByVal lst_nIndex As List(Of Integer)) As List(Of Integer)
        Return DGV_MoveRowsFromIntList(DGV_Table, lst_nIndex, 1)
    End Function


    ''' <summary>
    ''' Moves the selected rows up one step and moves the selection with them. Old indexes are
    ''' deselected before new ones are selected, so a row that stayed in place ends up selected.
    ''' </summary>
    Public Function DGV_UpSelectedRows(ByRef DGV_Table As DataGridView) As Boolean
        Dim lst_nIndexTemp As New List(Of Integer), lst_nIndex As New List(Of Integer)
        'lst_nIndexTemp : liste des éléments à monter
        'lst_nIndex : liste temporaire non ordonnée des éléments montés

        DGV_UpSelectedRows = False
        If IsNothing(DGV_Table) Then Return False

        lst_nIndexTemp = DGV_GetSelectedIndex(DGV_Table)
        lst_nIndex = DGV_UpRowsFromIntList(DGV_Table, lst_nIndexTemp)
        DGV_SetSelectedIndex(DGV_Table, lst_nIndexTemp, False)
        Return DGV_SetSelectedIndex(DGV_Table, lst_nIndex)
    End Function
    ''' <summary>
    ''' Same as DGV_UpSelectedRows, downwards. The reversal makes the lowest row move first: with
    ''' {5, 6} on a seven-row grid, row 6 cannot move and stays, then row 5 finds 6 taken and stays.
    ''' In ascending order row 5 would first swap into row 6, and two entries of 6 would come back.
    ''' </summary>
    Public Function DGV_DownSelectedRows(ByRef DGV_Table As DataGridView) As Boolean
        Dim lst_nIndexTemp As New List(Of Integer), lst_nIndex As New List(Of Integer)
        'lst_nIndexTemp : liste des éléments à descendre
        'lst_nIndex : liste temporaire non ordonnée des éléments descendus

        DGV_DownSelectedRows = False
        If IsNothing(DGV_Table) Then Return False

        lst_nIndexTemp = DGV_GetSelectedIndex(DGV_Table)
        lst_nIndexTemp.Reverse()
        lst_nIndex = DGV_DownRowsFromIntList(DGV_Table, lst_nIndexTemp)
        DGV_SetSelectedIndex(DGV_Table, lst_nIndexTemp, False)
        Return DGV_SetSelectedIndex(DGV_Table, lst_nIndex)
    End Function
    ''' <summary>
    ''' Repeats single up-steps until the topmost selected row reaches index 0, reading the sorted
    ''' selection after each step. Gaps between selected rows remain once the top one arrives: {3,
    ''' 5} becomes {2, 4}, {1, 3}, then {0, 2}. With no whole rows selected it returns False.
    ''' </summary>
    Public Function DGV_TopSelectedRows(ByRef DGV_Table As DataGridView) As Boolean
        Dim lst_nIndexSelected As New List(Of Integer)
        DGV_TopSelectedRows = False

        If IsNothing(DGV_Table) Then Return DGV_TopSelectedRows
        DGV_UpSelectedRows(DGV_Table)
        lst_nIndexSelected = DGV_GetSelectedIndex(DGV_Table)
        If lst_nIndexSelected.Count = 0 Then Return False
        Do While lst_nIndexSelected.Item(0) > 0
            DGV_UpSelectedRows(DGV_Table)
            lst_nIndexSelected = DGV_GetSelectedIndex(DGV_Table)
        Loop
        Return True
    End Function
    ''' <summary>
    ''' Mirror of DGV_TopSelectedRows: steps down until the last selected index equals RowCount - 1,
    ''' the last row the grid counts.
    ''' </summary>
    Public Function DGV_BottomSelectedRows(ByRef DGV_Table As DataGridView) As Boolean
        Dim lst_nIndexSelected As New List(Of Integer)
        DGV_BottomSelectedRows = False

        If IsNothing(DGV_Table) Then Return DGV_BottomSelectedRows

        DGV_DownSelectedRows(DGV_Table)
        lst_nIndexSelected = DGV_GetSelectedIndex(DGV_Table)

        If lst_nIndexSelected.Count = 0 Then Return False

        Do While lst_nIndexSelected.Item(lst_nIndexSelected.Count - 1) < DGV_Table.RowCount - 1
            DGV_DownSelectedRows(DGV_Table)
            lst_nIndexSelected = DGV_GetSelectedIndex(DGV_Table)
        Loop
        Return True
    End Function
#End Region
    ''' <summary>
    ''' Counts columns whose Visible flag is set; hidden columns still count in ColumnCount, so this
    ''' can be smaller. A Nothing grid gives 0.
    ''' </summary>
    Public Function DGV_NumberOfVisibleColumn(ByRef DGV_Table As DataGridView) As Integer
        Dim n As Integer = 0, nCol As Integer = 0
        DGV_NumberOfVisibleColumn = 0
        If IsNothing(DGV_Table) Then Return 0
        Do While n < DGV_Table.ColumnCount
            If DGV_Table.Columns(n).Visible Then nCol = nCol + 1
            n = n + 1
        Loop
        Return nCol
    End Function
    ''' <summary>
    ''' Checks both arguments, then hands the column names and grid to
    ''' Quatevik.DTB.Functions.CreateColumns and returns its result.
    ''' </summary>
    Public Function DGV_CreateColumns(ByRef DGV_ As DataGridView, ByVal lst_sCol As List(Of String)) As Boolean
        If IsNothing(DGV_) Then Return False
        If IsNothing(lst_sCol) Then Return False
        Return Quatevik.DTB.Functions.CreateColumns(lst_sCol, DGV_)
    End Function

    ''' <summary>
    ''' Replaces every exact, case-sensitive sValueA in column nCol with sValueB; an empty cell reads
    ''' as "". Error codes are -1 for no grid, -3 and -4 for a Nothing value, -5 for a negative
    ''' column and -6 for a column past the end. On success it returns the last row index scanned,
    ''' RowCount - 1, not the number of cells changed; 5 rows give 4.
    ''' </summary>
    Public Function DGV_ChangeColumnValueAIntoB(ByRef DGV_ As DataGridView, nCol As Integer, ByVal sValueA As String, ByVal sValueB As String) As Integer
        Dim nCurrentLine As Integer = 0, nLineMax As Integer = 0
        DGV_ChangeColumnValueAIntoB = 0
        If IsNothing(DGV_) Then Return -1
        If IsNothing(nCol) Then Return -2
        If IsNothing(sValueA) Then Return -3
        If IsNothing(sValueB) Then Return -4
        If nCol < 0 Then Return -5
        If nCol >= DGV_.ColumnCount Then Return -6
        ' Equal values, like an empty grid, return 0 without scanning, the same number a one-row
        ' grid returns after a scan.
        If sValueA = sValueB Then Return 0
        nLineMax = DGV_.RowCount
        If nLineMax = 0 Then Return 0
        Do While nCurrentLine < nLineMax
            ' Convert.ToString turns an empty cell into "", so an sValueA of "" fills every blank
            ' cell of the column; Equals here is ordinal and case-sensitive.
            If Convert.ToString(DGV_.Rows(nCurrentLine).Cells(nCol).Value).Equals(sValueA) Then
                DGV_.Rows(nCurrentLine).Cells(nCol).Value = sValueB
            End If
            nCurrentLine = nCurrentLine + 1
        Loop
        Return nCurrentLine - 1
    End Function
    ''' <summary>
    ''' Boolean version: a cell matches when its text equals bValueA.ToString, that is "True" or
    ''' "False", so both a Boolean True and the string "True" match while "true" does not; the
    ''' replacement is stored as a Boolean.
    ''' </summary>
    Public Function DGV_ChangeColumnValueAIntoB(ByRef DGV_ As DataGridView, nCol As Integer, ByVal bValueA As Boolean, ByVal bValueB As Boolean) As Integer
        Dim nCurrentLine As Integer = 0, nLineMax As Integer = 0
        DGV_ChangeColumnValueAIntoB = 0
        If IsNothing(DGV_) Then Return -1
        If IsNothing(nCol) Then Return -2
        If IsNothing(bValueA) Then Return -3
        If IsNothing(bValueB) Then Return -4
        If nCol < 0 Then Return -5
        If nCol >= DGV_.ColumnCount Then Return -6
        If bValueA = bValueB Then Return 0
        nLineMax = DGV_.RowCount
        If nLineMax = 0 Then Return 0
        Do While nCurrentLine < nLineMax
            If Convert.ToString(DGV_.Rows(nCurrentLine).Cells(nCol).Value).Equals(bValueA.ToString) Then
                DGV_.Rows(nCurrentLine).Cells(nCol).Value = bValueB
            End If
            nCurrentLine = nCurrentLine + 1
        Loop
        Return nCurrentLine - 1
    End Function

    ''' <summary>
    ''' Note the argument order, column before row. Returns sValue for a Nothing grid, an
    ''' out-of-range cell or a Nothing value, and otherwise the value's ToString; a DBNull value
    ''' therefore gives "", not sValue.
    ''' </summary>
    Public Function DGV_GetCellValueString(ByRef DGV_ As DataGridView, ByVal nColumn As Integer, ByVal nLine As Integer, Optional ByVal sValue As String = "") As String
        If IsNothing(DGV_) Then Return sValue
        If IsNothing(nColumn) Then Return sValue
        If IsNothing(nLine) Then Return sValue
        If nColumn < 0 Or nLine < 0 Then Return sValue
        If nColumn >= DGV_.ColumnCount Or nLine >= DGV_.RowCount Then Return sValue
        If IsNothing(DGV_.Rows(nLine).Cells(nColumn).Value) Then Return sValue
        Return DGV_.Rows(nLine).Cells(nColumn).Value.ToString
    End Function

    ''' <summary>
    ''' Sets the back colour on each cell's own Style, so the row's DefaultCellStyle is untouched
    ''' and these cells keep the colour over any row style. False for a Nothing grid or a row
    ''' outside the grid.
    ''' </summary>
    Public Function DGV_ColorLine(ByRef DGV_ As DataGridView, ByVal nLine As Integer, ByVal nColor As System.Drawing.Color) As Boolean
        Dim n As Integer = 0, nMax As Integer = 0, sColor As Color
        DGV_ColorLine = False
        If IsNothing(DGV_) Then Return False
        If IsNothing(nLine) Then Return False
        If IsNothing(nColor) Then Return False
        If nLine < 0 Then Return False
        nMax = DGV_.ColumnCount()
        If nLine >= DGV_.RowCount Then Return False
        Do While n < nMax
            DGV_.Rows(nLine).Cells(n).Style.BackColor = nColor
            n = n + 1
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Reads cells through DGV_GetCellValueString with "" as default, so empty cells read as "" and
    ''' searching for "" finds the first blank one. Returns the first matching row, -5 when none, -1
    ''' or -3 for Nothing arguments and -4 for a column outside the grid.
    ''' </summary>
    Public Function DGV_FindLineString(ByRef DGV_ As DataGridView, ByVal nColumn As Integer, ByVal sValue As String) As Integer
        'renvoie le numero de ligne ou sValue se trouve dans nColumn 
        'Si ligne < 0, alors erreur
        Dim nMax As Integer = 0, i As Integer = 0
        DGV_FindLineString = 0

        If IsNothing(DGV_) Then Return -1
        If IsNothing(nColumn) Then Return -2
        If IsNothing(sValue) Then Return -3

        'on initialise
        nMax = DGV_.RowCount
        If nColumn >= DGV_.ColumnCount Or nColumn < 0 Then Return -4
        'on cherche
        Do While i < nMax
            If DGV_GetCellValueString(DGV_, nColumn, i, "") = sValue Then Return i
            i = i + 1
        Loop
        Return -5
    End Function

#End Region
#Region "Treeview"
    ''' <summary>
    ''' Searches each root in turn, depth-first, for the first node whose Name, the key rather than
    ''' the displayed Text, equals sName; Nothing when the tree or name is Nothing or no node
    ''' matches.
    ''' </summary>
    Public Function TREE_getNodeByName(ByVal TREE_ As TreeView, ByVal sName As String) As TreeNode
        Dim n As Integer = 0, i As Integer = 0
        Dim currentNode As TreeNode = Nothing
        ' on cherche la premiere node qui porte le nom sName
        TREE_getNodeByName = Nothing
        If IsSomething(TREE_) And IsSomething(sName) Then
            n = TREE_.Nodes.Count
            Do While i < n
                currentNode = TREE_getNodeByName(TREE_.Nodes(i), sName)
                If IsSomething(currentNode) Then
                    Return currentNode
                End If
                i = i + 1
            Loop
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' A node is checked before its children, so a matching ancestor wins over a matching
    ''' descendant, and earlier siblings win over later ones; the recursion goes as deep as the
    ''' tree.
    ''' </summary>
    Public Function TREE_getNodeByName(ByVal oNode As TreeNode, ByVal sName As String) As TreeNode
        Dim n As Integer = 0, i As Integer = 0
        Dim currentNode As TreeNode = Nothing
        ' on cherche la premiere node qui porte le nom sName
        TREE_getNodeByName = Nothing
        If IsSomething(oNode) And IsSomething(sName) Then
            If oNode.Name = sName Then
                Return oNode
            Else
                n = oNode.Nodes.Count
                Do While i < n
                    currentNode = TREE_getNodeByName(oNode.Nodes(i), sName)
                    If IsSomething(currentNode) Then
                        Return currentNode
                    End If
                    i = i + 1
                Loop
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Forwards to XML_PlotsIn_TREE with the arguments reordered; nLimit 0 shows every level.
    ''' </summary>
    Public Function TREE_plotsXML(ByRef TREE_ As TreeView, ByRef xmlElement As XmlElement, Optional ByVal nLimit As Integer = 0) As Boolean
        Return XML_PlotsIn_TREE(xmlElement, TREE_, nLimit)
    End Function
    Public Function TREE_plotsXML(ByRef TREE_ As TreeView, ByRef xmlDocument As XmlDocument, Optional ByVal nLimit As Integer = 0) As Boolean
        Return XML_PlotsIn_TREE(xmlDocument, TREE_, nLimit)
    End Function
    Public Function TREE_plots_QUATEVIK_DTB_Schema(ByRef TREE_ As TreeView, ByRef oSchema As Quatevik.DTB.Quatevik_DTB_Schema) As Boolean
        Return True
    End Function

#End Region
#Region "DRAG_DROP"

#Region "DirectoryAndFiles"
    ''' <summary>
    ''' Keeps, in order, the entries naming an existing file; folders, missing paths and Nothing
    ''' entries are dropped, since File.Exists answers False for them instead of throwing.
    ''' </summary>
    Public Function FILES_KeepOnlyTheFile(ByVal lst_s As List(Of String)) As List(Of String)
        Dim n As Integer = 0, i As Integer = 0

        FILES_KeepOnlyTheFile = New List(Of String)

        If IsNothing(lst_s) Then Return FILES_KeepOnlyTheFile
        n = lst_s.Count
        If n = 0 Then Return FILES_KeepOnlyTheFile

        Do While i < n
            If IO.File.Exists(lst_s(i)) Then
                FILES_KeepOnlyTheFile.Add(lst_s(i))
            End If
            i = i + 1
        Loop
        Return FILES_KeepOnlyTheFile
    End Function
    ''' <summary>
    ''' Folder counterpart: keeps, in order, the entries naming an existing directory.
    ''' </summary>
    Public Function FILES_KeepOnlyTheFolder(ByVal lst_s As List(Of String)) As List(Of String)
        Dim n As Integer = 0, i As Integer = 0

        FILES_KeepOnlyTheFolder = New List(Of String)

        If IsNothing(lst_s) Then Return FILES_KeepOnlyTheFolder
        n = lst_s.Count
        If n = 0 Then Return FILES_KeepOnlyTheFolder

        Do While i < n
            If System.IO.Directory.Exists(lst_s(i)) Then
                FILES_KeepOnlyTheFolder.Add(lst_s(i))
            End If
            i = i + 1
        Loop
        Return FILES_KeepOnlyTheFolder
    End Function
    ''' <summary>
    ''' Lists the files directly in sDirectory as full paths, without descending. Nothing returns
    ''' Nothing, while a blank or missing folder returns an empty list, so callers passing a
    ''' possibly-Nothing path must handle both.
    ''' </summary>
    Public Function FILES_GetFilesFromDirectory(ByVal sDirectory As String) As List(Of String)
        Dim lst_files As New List(Of String)
        FILES_GetFilesFromDirectory = lst_files
        If IsNothing(sDirectory) Then Return Nothing
        If NoSpace(sDirectory) = "" Then Return lst_files
        If Not (System.IO.Directory.Exists(sDirectory)) Then Return lst_files
        lst_files = arrayToList(System.IO.Directory.GetFiles(sDirectory))
        Return lst_files
    End Function
    ''' <summary>
    ''' Files of sDirectory come first, then those of each subfolder, depth-first, in the order
    ''' Directory.GetDirectories gives. Errors such as a denied folder are not caught here and stop
    ''' the whole walk. The Nothing, blank and missing-folder results match
    ''' FILES_GetFilesFromDirectory.
    ''' </summary>
    Public Function FILES_GetFilesFromDirectoryAndSub(ByVal sDirectory As String) As List(Of String)
        Dim lst_directories As List(Of String) = New List(Of String)
        Dim lst_files As List(Of String) = New List(Of String)
        Dim nSup As Integer = 0, nMax As Integer = 0
        Dim lst_files_temp As List(Of String)

        FILES_GetFilesFromDirectoryAndSub = lst_files
        If IsNothing(sDirectory) Then Return Nothing
        If NoSpace(sDirectory) = "" Then Return lst_files
        If Not (System.IO.Directory.Exists(sDirectory)) Then Return lst_files

        lst_files = FILES_GetFilesFromDirectory(sDirectory)
        lst_directories = DIRECTORY_GetDirectories(sDirectory)
        nMax = lst_directories.Count
        Do While nSup < nMax
            lst_files_temp = FILES_GetFilesFromDirectoryAndSub(lst_directories(nSup))
            ' Each subfolder path comes from GetDirectories and is never Nothing, so the recursive
            ' call always returns a list for addLst to append.
            addLst(lst_files, lst_files_temp)
            nSup = nSup + 1
        Loop
        Return lst_files
    End Function
#End Region
#Region "DIRECTORY"
    ''' <summary>
    ''' Immediate subfolders only, as full paths; same Nothing, blank and missing-folder rules as
    ''' the file listing.
    ''' </summary>
    Public Function DIRECTORY_GetDirectories(ByVal sDirectory As String) As List(Of String)
        Dim lst_directories As List(Of String) = New List(Of String)
        DIRECTORY_GetDirectories = lst_directories
        If IsNothing(sDirectory) Then Return Nothing
        If NoSpace(sDirectory) = "" Then Return lst_directories
        If Not (System.IO.Directory.Exists(sDirectory)) Then Return lst_directories
        lst_directories = arrayToList(System.IO.Directory.GetDirectories(sDirectory))
        Return lst_directories
    End Function
#End Region

    ''' <summary>
    ''' Returns the dropped paths, files and folders alike, from the FileDrop format, or an empty
    ''' array when there is no event or no file data, so callers can loop without a Nothing check.
    ''' </summary>
    Public Function DragDropEventToStringArray(ByVal e As System.Windows.Forms.DragEventArgs) As String()
        Dim t_sStrs() As String
        If e Is Nothing Then Return New String() {}
        ' GetData gives Nothing when the format is absent; the conversion from Object to a String
        ' array is implicit.
        t_sStrs = e.Data.GetData(DataFormats.FileDrop)

        If t_sStrs Is Nothing Then Return New String() {}
        Return t_sStrs
    End Function
    Public Function DragDropEventToStringList(ByVal e As System.Windows.Forms.DragEventArgs) As List(Of String)
        Return arrayToList(DragDropEventToStringArray(e))
    End Function
    ''' <summary>
    ''' sResultString must already hold a string; Nothing returns False without reading the drop.
    ''' Only the first dropped path is used, and a blank one returns False with sResultString
    ''' unchanged.
    ''' </summary>
    Public Function DragDropEventFirstFileToString(ByVal e As System.Windows.Forms.DragEventArgs, ByRef sResultString As String) As Boolean
        Dim lst_sStrs As List(Of String)
        If IsNothing(sResultString) Then Return False
        lst_sStrs = DragDropEventToStringList(e)
        If lst_sStrs.Count = 0 Then Return False
        If NoSpace(lst_sStrs.Item(0)) = "" Then Return False
        sResultString = lst_sStrs.Item(0)
        Return True
    End Function

    ''' <summary>
    ''' Returns the dropped text, or "" when no text format is present; e must not be Nothing.
    ''' </summary>
    Public Function DRAG_GetText(ByVal e As System.Windows.Forms.DragEventArgs) As String
        DRAG_GetText = ""
        If (e.Data.GetDataPresent(DataFormats.Text)) Then
            DRAG_GetText = e.Data.GetData(DataFormats.Text).ToString()
        End If
        Return DRAG_GetText
    End Function
    ''' <summary>
    ''' Gives the same list as DragDropEventToStringList, but e must not be Nothing here.
    ''' </summary>
    Public Function DRAG_GetListOfFilenameAndFolders(ByVal e As System.Windows.Forms.DragEventArgs) As List(Of String)
        DRAG_GetListOfFilenameAndFolders = New List(Of String)

        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            DRAG_GetListOfFilenameAndFolders = arrayToList(e.Data.GetData(DataFormats.FileDrop))
        End If

        Return DRAG_GetListOfFilenameAndFolders
    End Function


#End Region
#Region "CONVERSION FUNCTION"
    ''' <summary>
    ''' Each arrayToList overload copies the array into a new list in the same order; Nothing gives
    ''' an empty list, never Nothing.
    ''' </summary>
    Public Function arrayToList(ByVal ary_ As Boolean()) As List(Of Boolean)
        Dim n As Integer = 0
        arrayToList = New List(Of Boolean)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    Public Function arrayToList(ByVal ary_ As Char()) As List(Of Char)
        Dim n As Integer = 0
        arrayToList = New List(Of Char)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    Public Function arrayToList(ByVal ary_ As String()) As List(Of String)
        Dim n As Integer = 0
        arrayToList = New List(Of String)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    Public Function arrayToList(ByVal ary_ As Short()) As List(Of Short)
        Dim n As Integer = 0
        arrayToList = New List(Of Short)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    Public Function arrayToList(ByVal ary_ As Integer()) As List(Of Integer)
        Dim n As Integer = 0
        arrayToList = New List(Of Integer)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    Public Function arrayToList(ByVal ary_ As Long()) As List(Of Long)
        Dim n As Integer = 0
        arrayToList = New List(Of Long)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    Public Function arrayToList(ByVal ary_ As Double()) As List(Of Double)
        Dim n As Integer = 0
        arrayToList = New List(Of Double)
        If IsNothing(ary_) Then Return arrayToList
        Do While n < ary_.Length
            arrayToList.Add(ary_(n))
            n = n + 1
        Loop
        Return arrayToList
    End Function
    ''' <summary>
    ''' Splits a CSV line on sSep. A field that starts with a double quote runs to its closing
    ''' quote, so it may hold sSep, and each doubled quote inside it stands for one quote: the line
    ''' a;"b;""c""" gives a and b;"c". CSVField writes such fields.
    ''' </summary>
    Public Function CSVSplit(ByVal sLine As String, ByVal sSep As String) As List(Of String)
        ' Split first cuts on every sSep, even inside quotes; the loop below glues the cut pieces
        ' back. An empty line gives a single empty field.
        Dim lst_sPart As List(Of String) = arrayToList(Split(sLine, sSep))
        Dim lst_sField As New List(Of String)
        Dim n As Integer = 0
        Do While n < lst_sPart.Count
            ' A quoted field that holds an odd number of quotes so far was cut at a separator.
            If lst_sField.Count > 0 AndAlso lst_sField(lst_sField.Count - 1).StartsWith("""") AndAlso Split(lst_sField(lst_sField.Count - 1), """").Length Mod 2 = 0 Then
                ' For a;"b;""c""" the pieces are a, "b and ""c"""; the second starts with a quote
                ' and holds just one, so the third is appended to it with the separator restored.
                lst_sField(lst_sField.Count - 1) = lst_sField(lst_sField.Count - 1) & sSep & lst_sPart(n)
            Else
                lst_sField.Add(lst_sPart(n))
            End If
            n = n + 1
        Loop
        n = 0
        Do While n < lst_sField.Count
            ' Strips the outer quotes and turns each doubled quote into one: "b;""c""" gives
            ' b;"c". A field that is a single quote character is left as it is.
            If lst_sField(n).Length > 1 AndAlso lst_sField(n).StartsWith("""") AndAlso lst_sField(n).EndsWith("""") Then
                lst_sField(n) = Replace(lst_sField(n).Substring(1, lst_sField(n).Length - 2), """""", """")
            End If
            n = n + 1
        Loop
        Return lst_sField
    End Function
    ''' <summary>
    ''' Quotes a value that holds sSep or a double quote, doubling its quotes, so that CSVSplit
    ''' gives it back whole. Other values are written as they are.
    ''' </summary>
    Public Function CSVField(ByVal sValue As String, ByVal sSep As String) As String
        ' Only sSep or a double quote triggers quoting: with ";" the value b;"c" becomes
        ' "b;""c""", while abc comes back unchanged.
        If InStr(sValue, sSep) > 0 Or InStr(sValue, """") > 0 Then Return """" & Replace(sValue, """", """""") & """"
        Return sValue
    End Function

#End Region
#Region "ZIP_MANIPULATION"
    ''' <summary>
    ''' Opens the zip read-only as a System.IO.Packaging package and reports whether a part with
    ''' that name exists; part names are rooted, so a leading / is added when missing. The zip must
    ''' exist and be a valid package, as Package.Open throws otherwise.
    ''' </summary>
    Public Function ZIP_FileExists(ByVal sZipFilename As String, ByVal sFileName As String) As Boolean
        'On recherche si le fichier sfilename est present dans le repertoire sZipFilename/Filename
        Dim opc As Packaging.Package
        Dim bExist As Boolean
        If IsNothing(sZipFilename) Then Return False
        If NoSpace(sZipFilename) = "" Then Return False
        If IsNothing(sFileName) Then Return False
        If NoSpace(sFileName) = "" Then
        End If

        ' Opening stays outside the Try, so a failed open throws directly; after it, any failure
        ' closes the package before the exception is rethrown.
        opc = Package.Open(sZipFilename, FileMode.Open, FileAccess.Read)
        Try
        If sFileName.StartsWith("/") Then
            bExist = opc.PartExists(New Uri(sFileName, UriKind.Relative))
        Else
            bExist = opc.PartExists(New Uri("/" & sFileName, UriKind.Relative))
        End If
        opc.Close()
        Return bExist
        Catch
            opc.Close()
            Throw
        End Try
    End Function
    Public Function ZIP_PathExists(ByVal sZipFilename As String, ByVal sPath As String) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Copies the file sFileName into the package as part sPackFileName, creating the zip when
    ''' missing and replacing the part's content when it already exists; Close then writes the
    ''' package to disk. A Nothing or blank argument, or a missing source file, gives False.
    ''' </summary>
    Public Function ZIP_Save(ByVal sZipFilename As String, ByVal sFileName As String, ByVal sPackFileName As String) As Boolean
        Dim opc As Packaging.Package
        Dim eP As PackagePart
        Dim sStreamOut As Stream
        Dim sStreamIn As FileStream
        Dim sPackFileNameTemp As String
        'On enregistre dans le fichier compresse sZipFilename, a la racine le fichier sFileName dans une racine en interne sPackFileName

        'On sécurise la fonction :
        If IsNothing(sZipFilename) Then Return False
        If NoSpace(sZipFilename) = "" Then Return False
        If IsNothing(sFileName) Then Return False
        If NoSpace(sFileName) = "" Then Return False
        If IsNothing(sPackFileName) Then Return False
        If NoSpace(sPackFileName) = "" Then Return False
        If Not (File.Exists(sFileName)) Then Return False


        'on fusionne les chaines pour le filename avec une variable temporaire
        If sPackFileName.StartsWith("/") Then
            sPackFileNameTemp = sPackFileName
        Else
            sPackFileNameTemp = "/" & sPackFileName
        End If

        opc = Package.Open(sZipFilename, FileMode.OpenOrCreate, FileAccess.ReadWrite)
        Try
        ' An existing part is reused; a new one gets the octet-stream content type with normal
        ' compression.
        If opc.PartExists(New Uri(sPackFileNameTemp, UriKind.Relative)) Then
            eP = opc.GetPart(New Uri(sPackFileNameTemp, UriKind.Relative))
        Else
            eP = opc.CreatePart(New Uri(sPackFileNameTemp, UriKind.Relative), "application/octet-stream", CompressionOption.Normal)
        End If
        ' FileShare.ReadWrite lets the source be read while another process still has it open for
        ' writing.
        sStreamIn = File.Open(sFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)


        ' FileMode.Create truncates the part, so replacing a larger content with a smaller one
        ' leaves no old bytes behind.
        sStreamOut = eP.GetStream(FileMode.Create, FileAccess.Write)
        sStreamIn.CopyTo(sStreamOut)
        sStreamOut.Flush()
        sStreamOut.Close()
        sStreamIn.Close()

        ' A package-level relationship is added once per part, its id made from the part name with
        ' / turned into _: "/data/a.xml" gives "_data_a.xml". As the name always starts with /,
        ' the id always starts with _.
        If Not opc.RelationshipExists(Replace(sPackFileNameTemp, "/", "_")) Then opc.CreateRelationship(New Uri(sPackFileNameTemp, UriKind.Relative), TargetMode.Internal, "application/octet-stream", Replace(sPackFileNameTemp, "/", "_"))

        opc.Close()
        Return True
        Catch
            opc.Close()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Extracts part sPackFileName from the zip into sFileName, overwriting that file and creating
    ''' its folder if needed; a missing part gives False. The zip opens read-only with
    ''' FileShare.Read, so other readers may hold it open too.
    ''' </summary>
    Public Function ZIP_Load(ByVal sZipFilename As String, ByVal sFileName As String, ByVal sPackFileName As String) As Boolean
        Dim opc As Packaging.Package
        Dim eP As PackagePart
        Dim sStreamOut As Stream
        Dim sStreamIn As FileStream
        Dim sPackFileNameTemp As String
        'On extrait du fichier compresse sZipFilename le fichier interne sPackFileName vers le fichier sFileName

        'On sécurise la fonction :
        If IsNothing(sZipFilename) Then Return False
        If NoSpace(sZipFilename) = "" Then Return False
        If IsNothing(sFileName) Then Return False
        If NoSpace(sFileName) = "" Then Return False
        If IsNothing(sPackFileName) Then Return False
        If NoSpace(sPackFileName) = "" Then Return False


        'on fusionne les chaines pour le filename avec une variable temporaire
        If sPackFileName.StartsWith("/") Then
            sPackFileNameTemp = sPackFileName
        Else
            sPackFileNameTemp = "/" & sPackFileName
        End If

        opc = Package.Open(sZipFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
        Try
        If Not (opc.PartExists(New Uri(sPackFileNameTemp, UriKind.RelativeOrAbsolute))) Then
            opc.Close()
            Return False
        End If
        eP = opc.GetPart(New Uri(sPackFileNameTemp, UriKind.Relative))

        ' GetDirectoryName gives "" for a bare name such as out.txt, which is then written in the
        ' current directory with no folder to create.
        If Path.GetDirectoryName(sFileName) <> "" AndAlso Not (IO.Directory.Exists(Path.GetDirectoryName(sFileName))) Then
            IO.Directory.CreateDirectory(Path.GetDirectoryName(sFileName))
        End If
        sStreamIn = File.Open(sFileName, FileMode.Create, FileAccess.Write)
        sStreamOut = eP.GetStream(FileMode.Open, FileAccess.Read)


        sStreamOut.CopyTo(sStreamIn)
        sStreamIn.Flush()
        sStreamIn.Close()
        sStreamOut.Close()
        opc.Close()
        Return True
        Catch
            opc.Close()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists the parts whose name starts with sURI, rooted with a leading /, returning each name
    ''' with that prefix removed: for "data/", part /data/a.xml gives a.xml and /data/sub/b.xml
    ''' gives sub/b.xml. The match is a plain text prefix of the part name. A Nothing or blank zip
    ''' name or a Nothing sURI gives an empty list, while a blank sURI lists every part.
    ''' </summary>
    Public Function ZIP_FileList(ByVal sZipFilename As String, ByVal sURI As String) As List(Of String)
        Dim nSup As Integer = 0
        Dim lst_sFiles As New List(Of String)
        Dim opc As Packaging.Package
        Dim listF As PackagePartCollection
        Dim sPath As String

        ZIP_FileList = lst_sFiles
        'On sécurise la fonction :
        If IsNothing(sZipFilename) Then Return ZIP_FileList
        If NoSpace(sZipFilename) = "" Then Return ZIP_FileList

        If IsNothing(sURI) Then Return ZIP_FileList
        If sURI.StartsWith("/") Then
            sPath = sURI
        Else
            sPath = "/" & sURI
        End If
        If Not (ZIP_PathExists(sZipFilename, sPath)) Then Return ZIP_FileList

        opc = Package.Open(sZipFilename, FileMode.Open, FileAccess.Read)
        Try
        listF = opc.GetParts

        Do While nSup < listF.Count
            If listF.ElementAtOrDefault(nSup).Uri.OriginalString.StartsWith(sPath) Then
                lst_sFiles.Add(listF.ElementAtOrDefault(nSup).Uri.OriginalString.Substring(sPath.Length))
            End If
            nSup = nSup + 1
        Loop
        opc.Close()

        Return lst_sFiles
        Catch
            opc.Close()
            Throw
        End Try
    End Function
#End Region
#Region "XML_Manipulation"
    ''' <summary>
    ''' Keeps, in document order, the matches from GetElementsByTagName, which searches every
    ''' descendant, whose parent has the same name as oElement; the test compares names, not the
    ''' node itself.
    ''' </summary>
    Public Function XML_GetElementsByTagName(ByRef oElement As XmlElement, ByVal sTag As String) As List(Of XmlNode)
        Dim lst_Ens As New List(Of XmlNode)
        Dim oList As XmlNodeList
        Dim nMax As Integer = 0, nSup As Integer = 0
        'Get the list of all the child ELEMENTS of xmlElement identifies by sTag

        XML_GetElementsByTagName = lst_Ens
        If IsNothing(oElement) Then Return lst_Ens
        If IsNothing(sTag) Then Return lst_Ens

        oList = oElement.GetElementsByTagName(sTag)
        nMax = oList.Count

        Do While nSup < nMax
            If oList(nSup).ParentNode.Name = oElement.Name Then
                lst_Ens.Add(oList(nSup))
            End If
            nSup = nSup + 1
        Loop

        Return lst_Ens
    End Function

    ''' <summary>
    ''' Document version: the document's Name is #document, a name no element can carry, so only the
    ''' root element can pass, and only when its tag is sTag. The result holds at most one node, and
    ''' the first step of an XML path must name the root.
    ''' </summary>
    Public Function XML_GetElementsByTagName(ByRef oDocument As XmlDocument, ByVal sTag As String) As List(Of XmlNode)
        Dim lst_Ens As New List(Of XmlNode)
        Dim oList As XmlNodeList
        Dim nMax As Integer = 0, nSup As Integer = 0
        'Get the list of all the child ELEMENTS of xmlElement identifies by sTag

        XML_GetElementsByTagName = lst_Ens

        If IsNothing(oDocument) Then Return lst_Ens
        If IsNothing(sTag) Then Return lst_Ens


        oList = oDocument.GetElementsByTagName(sTag)
        nMax = oList.Count

        Do While nSup < nMax
            If oList(nSup).ParentNode.Name = oDocument.Name Then
                lst_Ens.Add(oList(nSup))
            End If
            nSup = nSup + 1
        Loop

        Return lst_Ens
    End Function
    ''' <summary>
    ''' Follows a path of segments such as tag or tag[n]: the first must name the root element, and
    ''' each later one picks, among the previous element's children with that tag, the one at
    ''' zero-based position n, with 0 when no index is given. "config.item[1].name" gives the first
    ''' name under the second item of the config root. Nothing is returned when a step is missing or
    ''' an index is not an integer.
    ''' </summary>
    Public Function XML_GetElementInline(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String)) As XmlElement
        Dim lst_Ens As List(Of XmlNode)
        Dim xmlElem As XmlElement
        Dim sTemp As String = ""
        Dim nIndex As Integer = 0
        Dim nMax As Integer = 0, nSup As Integer = 0
        'renvoie le XMLELEMENT N
        'XMLElement pointe vers le chemin correspondant à la ligne xn

        XML_GetElementInline = Nothing

        If IsNothing(oXml) Then Return XML_GetElementInline
        If IsNothing(lst_sInLineXML) Then Return XML_GetElementInline
        If lst_sInLineXML.Count = 0 Then Return XML_GetElementInline

        'on cherche le premier element

        lst_Ens = XML_GetElementsByTagName(oXml, Split(lst_sInLineXML(nSup), "[")(0))
        ' The helper returns the brackets too, so "item[12]" yields "[12]"; fewer than three
        ' characters means no index or "[]", read as 0, and otherwise the brackets are stripped
        ' before parsing.
        sTemp = ObtainStrBetweenTagAAndB(lst_sInLineXML(nSup), "[", "]")

        If sTemp.Length < 3 Then
            nIndex = 0
        Else
            If Not (Integer.TryParse(sTemp.Substring(1, sTemp.Length - 2), nIndex)) Then Return XML_GetElementInline
        End If

        If lst_Ens.Count <= nIndex Then Return XML_GetElementInline
        xmlElem = lst_Ens(nIndex)

        nMax = lst_sInLineXML.Count
        nSup = nSup + 1
        ' Each later segment searches only the children of the element found so far, with the same
        ' index rules as the first.
        Do While nSup < nMax
            lst_Ens = XML_GetElementsByTagName(xmlElem, Split(lst_sInLineXML(nSup), "[")(0))
            sTemp = ObtainStrBetweenTagAAndB(lst_sInLineXML(nSup), "[", "]")
            If sTemp.Length < 3 Then
                nIndex = 0
            Else
                If Not (Integer.TryParse(sTemp.Substring(1, sTemp.Length - 2), nIndex)) Then Return XML_GetElementInline
            End If
            If lst_Ens.Count <= nIndex Then Return XML_GetElementInline
            xmlElem = lst_Ens(nIndex)
            nSup = nSup + 1
        Loop
        Return xmlElem
    End Function
    ''' <summary>
    ''' String form: the path is split on every dot, so tag names containing a dot cannot be
    ''' addressed.
    ''' </summary>
    Public Function XML_GetElementInline(ByRef oXml As XmlDocument, ByVal sInLineXML As String) As XmlElement
        Return XML_GetElementInline(oXml, XML_InLineLst(sInLineXML))
    End Function
    ''' <summary>
    ''' Puts the element's attribute nodes, in document order, into a new list; a Nothing element
    ''' gives an empty list.
    ''' </summary>
    Public Function XML_GetAttributs(ByRef xmlElement As XmlElement) As List(Of XmlAttribute)
        Dim oAttributs As XmlAttributeCollection = Nothing
        Dim lst_oAttributs As New List(Of XmlAttribute)
        Dim nMax As Integer = 0, nSup As Integer = 0

        XML_GetAttributs = lst_oAttributs

        If IsNothing(xmlElement) Then Return lst_oAttributs


        oAttributs = xmlElement.Attributes
        nMax = oAttributs.Count

        nSup = 0
        Do While nSup < nMax
            lst_oAttributs.Add(oAttributs.ItemOf(nSup))
            nSup = nSup + 1
        Loop
        Return lst_oAttributs
    End Function

    ''' <summary>
    ''' A path that resolves to nothing passes Nothing on, which yields an empty list.
    ''' </summary>
    Public Function XML_GetAttributs(ByRef oXml As XmlDocument, ByVal sInLineXML As String) As List(Of XmlAttribute)
        Dim xmlElem As XmlElement
        xmlElem = XML_GetElementInline(oXml, sInLineXML)
        Return XML_GetAttributs(xmlElem)
    End Function
    ''' <summary>
    ''' Names in the order of the list; a Nothing list gives an empty list.
    ''' </summary>
    Public Function XML_GetAttributNames(ByRef lst_oAttributs As List(Of XmlAttribute)) As List(Of String)
        Dim lst_sAttributNames As New List(Of String)
        Dim nMax As Integer = 0, nSup As Integer = 0

        XML_GetAttributNames = lst_sAttributNames

        If IsNothing(lst_oAttributs) Then Return lst_sAttributNames
        nMax = lst_oAttributs.Count

        nSup = 0
        Do While nSup < nMax
            lst_sAttributNames.Add(lst_oAttributs.Item(nSup).Name)
            nSup = nSup + 1
        Loop
        Return lst_sAttributNames
    End Function
    Public Function XML_GetAttributNames(ByRef xmlElement As XmlElement) As List(Of String)
        Dim lst_oAttributs As List(Of XmlAttribute)
        lst_oAttributs = XML_GetAttributs(xmlElement)
        Return XML_GetAttributNames(lst_oAttributs)
    End Function

    Public Function XML_GetAttributNames(ByRef oXml As XmlDocument, ByVal sInLineXML As String) As List(Of String)
        Dim lst_oAttributs As List(Of XmlAttribute)
        lst_oAttributs = XML_GetAttributs(oXml, sInLineXML)
        Return XML_GetAttributNames(lst_oAttributs)
    End Function


    ''' <summary>
    ''' Splits a dotted path into its segments; "" gives one empty segment, and Nothing gives an
    ''' empty list, which the callers treat as no path.
    ''' </summary>
    Public Function XML_InLineLst(ByVal sInLineXML As String) As List(Of String)
        XML_InLineLst = New List(Of String)
        If IsNothing(sInLineXML) Then Return XML_InLineLst
        XML_InLineLst = arrayToList(Split(sInLineXML, "."))
        Return XML_InLineLst
    End Function
    ''' <summary>
    ''' Returns the value of the first text node directly under the element at the path. Nested
    ''' elements, CDATA sections and whitespace nodes are skipped, since only nodes of type Text are
    ''' read. sDefaultValue covers a missing document, path or element, but an element with no text
    ''' gives "", not the default.
    ''' </summary>
    Public Function XML_Read(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String), Optional ByVal sDefaultValue As String = "") As String
        Dim xmlElem As XmlElement = Nothing
        Dim oList As XmlNodeList = Nothing
        Dim nMax As Integer = 0, nSup As Integer = 0
        'revoie la value de la dernière ligne soit le text de la dernière chaine en lst_inLineXML.ITEM(N)
        XML_Read = ""

        If IsNothing(oXml) Then Return sDefaultValue
        If IsNothing(lst_sInLineXML) Then Return sDefaultValue
        If lst_sInLineXML.Count = 0 Then Return sDefaultValue

        xmlElem = XML_GetElementInline(oXml, lst_sInLineXML)

        If IsNothing(xmlElem) Then Return sDefaultValue
        If xmlElem.HasChildNodes Then
            oList = xmlElem.ChildNodes
            nMax = oList.Count
            Do While nSup < nMax And XML_Read = ""

                If oList.Item(nSup).NodeType = XmlNodeType.Text Then
                    XML_Read = oList.Item(nSup).Value.ToString
                End If
                nSup = nSup + 1
            Loop
        End If
        Return XML_Read
    End Function

    Public Function XML_Read(ByRef oXml As XmlDocument, ByVal sInLineXML As String, Optional ByVal sDefaultValue As String = "") As String
        Return XML_Read(oXml, XML_InLineLst(sInLineXML), sDefaultValue)
    End Function

    ''' <summary>
    ''' Reads attribute sAttribut, trimmed by NoSpace, of the element at the path. A missing
    ''' attribute, or one whose value is blank after NoSpace, gives sDefaultValue, as do missing
    ''' arguments or a missing element; otherwise the value comes back untrimmed.
    ''' </summary>
    Public Function XML_Read_Attribut(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String), ByVal sAttribut As String, Optional ByVal sDefaultValue As String = "") As String
        Dim xmlElem As XmlElement = Nothing
        Dim sStr As String = ""
        'revoie la value de l'attribut sAttribut de la dernière ligne soit le text de la dernière chaine en lst_inLineXML.ITEM(N)

        XML_Read_Attribut = ""
        If IsNothing(oXml) Then Return sDefaultValue
        If IsNothing(lst_sInLineXML) Then Return sDefaultValue
        If IsNothing(sAttribut) Then Return sDefaultValue
        If lst_sInLineXML.Count = 0 Then Return sDefaultValue
        XML_Read_Attribut = sDefaultValue
        If NoSpace(sAttribut) = "" Then
        End If
        xmlElem = XML_GetElementInline(oXml, lst_sInLineXML)
        If IsNothing(xmlElem) Then Return sDefaultValue
        sStr = xmlElem.GetAttribute(NoSpace(sAttribut))
        If NoSpace(sStr) = "" Then sStr = sDefaultValue
        Return sStr
    End Function
    Public Function XML_Read_Attribut(ByRef oXml As XmlDocument, ByVal sInLineXML As String, ByVal sAttribut As String, Optional ByVal sDefaultValue As String = "") As String
        Return XML_Read_Attribut(oXml, XML_InLineLst(sInLineXML), sAttribut, sDefaultValue)
    End Function


    ''' <summary>
    ''' Lists the element and, depth-first, every element below it, one path per line joined by
    ''' CRLF, in the dotted tag[n] form XML_GetElementInline reads. n counts earlier siblings with
    ''' the same name, from 0: a root r with children a, b, a gives the lines r, r.a[0], r.b[0] and
    ''' r.a[1]. The first line carries no index, and nLimit 0 means no depth limit.
    ''' </summary>
    Public Function XML_StructInText(ByRef xmlElement As XmlElement, Optional ByVal nLimit As Integer = 0, Optional ByVal nRank As Integer = 0, Optional ByVal sChain As String = "") As String
        Dim nMax As Integer = 0, nSup As Integer = 0, nIndex As Integer = 0
        Dim lst_sStr As New List(Of String), lst_nIncrements As New List(Of Integer)
        Dim oNodeList As XmlNodeList = Nothing
        Dim sStr As String = ""

        XML_StructInText = ""
        If IsNothing(xmlElement) Then Return XML_StructInText

        If NoSpace(sChain) = "" Then sChain = xmlElement.Name
        XML_StructInText = sChain

        ' At nLimit = nRank the element's own line is returned without its children: nLimit 1
        ' lists the root and its direct children only.
        If (Not (nLimit = 0) And nLimit = nRank) Then Return XML_StructInText


        oNodeList = xmlElement.ChildNodes
        nMax = oNodeList.Count
        nSup = 0
        Do While nSup < nMax
            ' Find gives -3 for a name not yet seen among these siblings; a counter starting at 0
            ' is then added for it.
            nIndex = Find(oNodeList.Item(nSup).Name, lst_sStr)
            If nIndex < 0 Then
                lst_sStr.Add(oNodeList.Item(nSup).Name)
                lst_nIncrements.Add(0)
                nIndex = lst_sStr.Count - 1
            End If
            sStr = sChain & "." & oNodeList.Item(nSup).Name & "[" & lst_nIncrements.Item(nIndex).ToString & "]"
            ' Only elements add lines, but text and comment nodes also get counters under names
            ' like #text, which never clash with element names, so element indexes are unaffected.
            If oNodeList.Item(nSup).NodeType = XmlNodeType.Element Then
                XML_StructInText = XML_StructInText & vbCrLf & _
                XML_StructInText(oNodeList.Item(nSup), nLimit, nRank + 1, sStr)
            End If
            ' The counter is raised after the line is built, so the first sibling of a name gets
            ' [0].
            lst_nIncrements.Item(nIndex) = lst_nIncrements.Item(nIndex) + 1
            nSup = nSup + 1

        Loop
        Return XML_StructInText

    End Function

    ''' <summary>
    ''' Starts from the root element; xmlDocument must not be Nothing.
    ''' </summary>
    Public Function XML_StructInText(ByRef xmlDocument As XmlDocument, Optional ByVal nLimit As Integer = 0) As String
        Return XML_StructInText(xmlDocument.DocumentElement, nLimit, 0, "")
    End Function

    ''' <summary>
    ''' The text is split back into lines with StrToLines, which also drops the LF of each CRLF.
    ''' </summary>
    Public Function XML_StructInLines(ByRef xmlElement As XmlElement, Optional ByVal nLimit As Integer = 0) As List(Of String)
        XML_StructInLines = New List(Of String)
        XML_StructInLines = StrToLines(XML_StructInText(xmlElement, nLimit, 0, ""))
        Return XML_StructInLines
    End Function
    Public Function XML_StructInLines(ByRef xmlDocument As XmlDocument, Optional ByVal nLimit As Integer = 0) As List(Of String)
        XML_StructInLines = New List(Of String)
        XML_StructInLines = StrToLines(XML_StructInText(xmlDocument, nLimit))
        Return XML_StructInLines
    End Function
    ''' <summary>
    ''' Makes sure each step of the path exists and returns the last element. Existing steps are
    ''' reused; a missing first step becomes the root, appended to the document, and a missing later
    ''' step becomes a new child of the previous element. On an empty document "a.b.c" builds
    ''' &lt;a&gt;&lt;b&gt;&lt;c/&gt;&lt;/b&gt;&lt;/a&gt; and returns c; a document whose root has
    ''' another tag cannot take a second root, and XmlDocument throws on that append.
    ''' </summary>
    Public Function XML_CreatePath(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String)) As XmlElement
        Dim xmlElemParent, xmlElem As XmlElement
        Dim nMax As Integer = 0, nSup As Integer = 0
        Dim sTemp As String = "", sTag As String = ""
        Dim bRootCreated As Boolean = False

        XML_CreatePath = Nothing
        If IsNothing(oXml) Then Return XML_CreatePath
        If IsNothing(lst_sInLineXML) Then Return XML_CreatePath
        nMax = lst_sInLineXML.Count
        If nMax = 0 Then Return XML_CreatePath
        Do While nSup < nMax
            '1: On complete la chaine temp virtuelle pour verifier si le chemin est déjà crée
            If Not (sTemp = "") Then sTemp = sTemp & "."
            sTemp = sTemp & lst_sInLineXML(nSup)
            xmlElem = XML_GetElementInline(oXml, sTemp)

            '2: le chemin n'existe pas
            ' et nous sommes sur le premier
            If IsNothing(xmlElem) And nSup = 0 Then
                '2.2: On crée le chemin jusqu'à la fin
                '2.2.2 : On verifie que le chemin n existe pas
                If bRootCreated Then Return XML_CreatePath
                '2.2.3 : On crée le dossier
                sTag = Split(lst_sInLineXML(nSup), "[")(0)
                xmlElem = oXml.CreateElement(sTag)
                oXml.AppendChild(xmlElem)
                bRootCreated = True
            Else
                If IsNothing(xmlElem) Then
                    If IsSomething(xmlElemParent) Then
                        ' The [n] part is dropped when creating: under an a with one b, "a.b[2]"
                        ' appends a second b, which then sits at index 1. Later steps of that path
                        ' still fail to resolve, so they are created under this new element
                        ' through xmlElemParent.
                        sTag = Split(lst_sInLineXML(nSup), "[")(0)
                        xmlElem = oXml.CreateElement(sTag)
                        xmlElemParent.AppendChild(xmlElem)
                    Else
                        Return XML_CreatePath
                    End If
                Else

                    '3 : Sinon, le chemin existe déjà -> on continue et on sort pas immédiatement
                End If
            End If
            xmlElemParent = xmlElem
            nSup = nSup + 1
        Loop
        Return xmlElem
    End Function
    Public Function XML_CreatePath(ByRef oXml As XmlDocument, ByVal sInLineXML As String) As XmlElement
        Return XML_CreatePath(oXml, XML_InLineLst(sInLineXML))
    End Function
    ''' <summary>
    ''' Finds or creates the element at the path, then puts sValue into its first text node,
    ''' appending a text node when it has none. Child elements and any further text nodes stay as
    ''' they are.
    ''' </summary>
    Public Function XML_Write_Value(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String), ByVal sValue As String) As Boolean
        Dim xmlElem As XmlElement = Nothing
        Dim oList As XmlNodeList = Nothing
        Dim nMax As Integer = 0, nSup As Integer = 0
        Dim oNode As XmlNode = Nothing
        'ecrit sValue comme texte de l'element pointe par lst_sInLineXML (le chemin est cree si besoin)
        XML_Write_Value = False
        If IsNothing(oXml) Then Return False
        xmlElem = XML_GetElementInline(oXml, lst_sInLineXML)
        If IsNothing(xmlElem) Then xmlElem = XML_CreatePath(oXml, lst_sInLineXML)
        oList = xmlElem.ChildNodes
        nMax = oList.Count
        ' oNode is reset when the child is not text, so the loop goes on until it finds the first
        ' text node or runs out of children.
        Do While nSup < nMax And IsNothing(oNode)
            oNode = oList.Item(nSup)
            If Not (oNode.NodeType = XmlNodeType.Text) Then oNode = Nothing
            nSup = nSup + 1
        Loop
        If IsNothing(oNode) Then
            oNode = oXml.CreateNode(XmlNodeType.Text, "", "")
            xmlElem.AppendChild(oNode)
        End If
        oNode.Value = sValue
        Return True
    End Function
    Public Function XML_Write_Value(ByRef oXml As XmlDocument, ByVal sInLineXML As String, ByVal sValue As String) As Boolean
        Return XML_Write_Value(oXml, XML_InLineLst(sInLineXML), sValue)
    End Function
    ''' <summary>
    ''' Unlike XML_Write_Value, the element must already exist: a missing path gives False.
    ''' SetAttribute adds the attribute or replaces its value.
    ''' </summary>
    Public Function XML_Write_Attribut(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String), ByVal sAttribut As String, ByVal sValue As String) As Boolean
        Dim xmlElem As XmlElement = Nothing

        xmlElem = XML_GetElementInline(oXml, lst_sInLineXML)
        If IsNothing(xmlElem) Then Return False
        xmlElem.SetAttribute(sAttribut, sValue)
        Return True
    End Function
    Public Function XML_Write_Attribut(ByRef oXml As XmlDocument, ByVal sInLineXML As String, ByVal sAttribut As String, ByVal sValue As String) As Boolean
        Return XML_Write_Attribut(oXml, XML_InLineLst(sInLineXML), sAttribut, sValue)
    End Function
    ''' <summary>
    ''' Removes the element at the path together with everything under it; for the root element the
    ''' parent is the document itself, which is left with no root.
    ''' </summary>
    Public Function XML_Remove_Element(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String)) As Boolean
        Dim xmlElem As XmlElement = Nothing
        Dim parentXmlNode As XmlNode = Nothing
        xmlElem = XML_GetElementInline(oXml, lst_sInLineXML)
        If IsNothing(xmlElem) Then Return False
        parentXmlNode = xmlElem.ParentNode
        If IsNothing(parentXmlNode) Then Return False

        parentXmlNode.RemoveChild(xmlElem)
        Return True
    End Function
    Public Function XML_Remove_Element(ByRef oXml As XmlDocument, ByVal sInLineXML As String) As Boolean
        Return XML_Remove_Element(oXml, XML_InLineLst(sInLineXML))
    End Function
    ''' <summary>
    ''' RemoveAttribute does nothing for an absent attribute, so the result is True whenever the
    ''' element exists.
    ''' </summary>
    Public Function XML_Remove_Attribut(ByRef oXml As XmlDocument, ByVal lst_sInLineXML As List(Of String), ByVal sAttribut As String) As Boolean
        Dim xmlElem As XmlElement = Nothing
        xmlElem = XML_GetElementInline(oXml, lst_sInLineXML)
        If IsNothing(xmlElem) Then Return False
        xmlElem.RemoveAttribute(sAttribut)
        Return True
    End Function

    Public Function XML_Remove_Attribut(ByRef oXml As XmlDocument, ByVal sInLineXML As String, ByVal sAttribut As String) As Boolean
        Return XML_Remove_Attribut(oXml, XML_InLineLst(sInLineXML), sAttribut)
    End Function

    ''' <summary>
    ''' Rebuilds the tree from the structure lines: the tree is cleared, an XML root node is added,
    ''' and each line becomes a node labelled with its last segment, its Tag holding the whole path.
    ''' As the lines come depth-first, a line's parent is found by climbing from the last added node
    ''' until a Tag is a prefix of the line: with r, r.a[0], r.a[0].b[0], r.c[0] the node c climbs
    ''' from b past a to r.
    ''' </summary>
    Public Function XML_PlotsIn_TREE(ByRef xmlElement As XmlElement, ByRef TREE_ As TreeView, Optional ByVal nLimit As Integer = 0) As Boolean
        Dim lst_sStrs As List(Of String) = Nothing
        Dim lst_sLines As List(Of String) = Nothing, nMax As Integer = 0, nSup As Integer = 0

        Dim currentNode, parentNode, rootNode As TreeNode
        Dim sTag As String = ""

        currentNode = Nothing
        parentNode = Nothing
        rootNode = Nothing
        XML_PlotsIn_TREE = False
        nSup = 0

        If IsNothing(TREE_) Then Return False
        lst_sLines = XML_StructInLines(xmlElement, nLimit)
        nMax = lst_sLines.Count
        nSup = 0
        TREE_.Nodes.Clear()
        ' With . as separator, a node's FullPath reads XML followed by its labels, as in
        ' XML.r.a[0].
        TREE_.PathSeparator = "."
        parentNode = New TreeNode("XML")
        parentNode.Tag = New String("")
        rootNode = parentNode
        TREE_.Nodes.Add(parentNode)

        Do While nSup < nMax
            If IsSomething(lst_sLines(nSup)) Then
                '1 - On regarde si l'élément se rattache au dossier courant
                If lst_sLines(nSup).StartsWith(parentNode.Tag.ToString) Or parentNode.Tag.ToString = "" Then
                    'on ne fait rien , l'élément appartient au dossier courant
                Else
                    '1.1 - Si le référant n'existe pas on remonte d'un cran
                    Do While Not (lst_sLines(nSup).StartsWith(parentNode.Tag.ToString))
                        parentNode = parentNode.Parent
                        ' Climbing past the top falls back to the XML root node.
                        If IsNothing(parentNode) Then
                            parentNode = rootNode
                            Exit Do
                        End If
                    Loop

                End If
                If IsSomething(parentNode) Then
                    lst_sStrs = arrayToList(Split(lst_sLines(nSup), "."))
                    currentNode = New TreeNode(lst_sLines(nSup))
                    If lst_sStrs.Count > 0 Then
                        currentNode = New TreeNode(lst_sStrs.Last)
                    Else
                        currentNode = New TreeNode(lst_sLines(nSup))
                    End If
                    currentNode.Tag = lst_sLines(nSup)
                    parentNode.Nodes.Add(currentNode)
                    parentNode = currentNode
                End If
            End If
            nSup = nSup + 1
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Checks both arguments and draws from the document's root element.
    ''' </summary>
    Public Function XML_PlotsIn_TREE(ByRef xmlDocument As XmlDocument, ByRef TREE_ As TreeView, Optional ByVal nLimit As Integer = 0) As Boolean
        Dim lst_sStrs As List(Of String) = Nothing
        Dim nMax As Integer = 0, nSup As Integer = 0

        Dim currentNode, previousNewNode, parentNode As TreeNode
        Dim sTag As String = ""

        currentNode = Nothing
        parentNode = Nothing
        previousNewNode = Nothing
        currentNode = Nothing
        XML_PlotsIn_TREE = False
        nSup = 0

        If IsNothing(xmlDocument) Then Return False
        If IsNothing(TREE_) Then Return False
        Return XML_PlotsIn_TREE(xmlDocument.DocumentElement, TREE_, nLimit)
    End Function
#End Region
End Module
