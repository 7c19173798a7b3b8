' Keeps an INI file in memory as an ordered list of sections, each holding ordered key/value
' pairs. Load parses a file line by line and attaches the comment lines just before a section or
' key to that item. Save writes the header, the file comment and then each section. Every lookup
' by name builds a fresh list of names with getSections and passes it to Find. The index Find
' returns is used directly on lst_oSections, which works because both lists keep the same order.
' iniWrite and iniRead are the main entry points, and the constructor that takes a file name loads
' it at once.
Imports VB = Microsoft.VisualBasic

Imports System
Imports System.Collections.Generic
Imports System.IO

Imports Quatevik
Imports Quatevik.INI
Namespace Quatevik.INI
Public Class Quatevik_Ini

    ''' <summary>
    ''' Both constructors create this list, so the other methods assume it is never Nothing.
    ''' </summary>
    Protected lst_oSections As List(Of Quatevik_Section) = Nothing
    ''' <summary>
    ''' The file-level comment written by Save. Load never sets it, because Load declares its own
    ''' local sComment.
    ''' </summary>
    Protected sComment As String = ""

    Public Function setComment(ByVal sStr As String) As Boolean

        If IsNothing(sStr) = True Then Return False
        sComment = sStr
        Return True

    End Function

    Public Function setValue(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String) As Boolean

        Dim lst_sSection As List(Of String)
        Dim nI As Integer = 0

        ' Invalid names or values fail before any lookup.
        If IsStrIniGood(sKey) = False Or IsStrIniGood(sValue) = False Or IsStrIniGood(sSection) = False Then Return False

        lst_sSection = getSections()
        nI = Find(sSection, lst_sSection)
        ' A negative result from Find is treated as "not found".
        If nI < 0 Then Return False

        ' The section returns False when the key does not exist yet. iniWrite relies on this to
        ' fall back to AddKey.
        Return lst_oSections(nI).setValue(sKey, sValue)

    End Function

    Public Function getComment() As String

        Return sComment

    End Function

    Public Function getNumberOfSections() As Integer

        Return lst_oSections.Count

    End Function

    ''' <summary>
    ''' Adds up the key counts of all sections. Save uses this total to size the progress bar.
    ''' </summary>
    Public Function getNumberOfKeys() As Integer

        Dim nI As Integer = 0
        Dim nRes As Integer = 0

        Do While (nI < getNumberOfSections())
            nRes = nRes + lst_oSections(nI).getNumberOfKeys
            nI += 1
        Loop

        Return nRes

    End Function

    ''' <summary>
    ''' Builds a new list of names in section order on each call, so index n here matches
    ''' lst_oSections(n).
    ''' </summary>
    Public Function getSections() As List(Of String)

        Dim nI As Integer = 0
        Dim lst_sStr As List(Of String)

        lst_sStr = New List(Of String)

        Do While (nI < getNumberOfSections())
            lst_sStr.Add(lst_oSections(nI).getName)
            nI += 1
        Loop

        Return lst_sStr

    End Function


    Public Function hasSection(ByVal sStr As String)

        Dim nI As Integer = 0
        Dim lst_oSectionNames As List(Of String)

        ' A null name gives False. Otherwise the name is not checked, only looked up.
        If IsNothing(sStr) = True Then Return False

        lst_oSectionNames = getSections()
        nI = Find(sStr, lst_oSectionNames)
        If nI < 0 Then Return False

        Return True

    End Function

    Public Function getValue(ByVal sSection As String, ByVal sKey As String) As String

        Dim lst_sSection As List(Of String)
        Dim nI As Integer = 0

        ' Returns "" for an invalid name, a missing section or a missing key. A stored empty value
        ' looks the same to the caller.
        If IsStrIniGood(sKey) = False Or IsStrIniGood(sSection) = False Then Return ""

        lst_sSection = getSections()
        nI = Find(sSection, lst_sSection)
        If nI < 0 Then Return ""

        Return lst_oSections(nI).getValue(sKey)

    End Function

    Public Function Load(ByVal sFileName As String) As Boolean

        Dim oReader As StreamReader
        Dim sStr As String = ""
        Dim sComment As String = ""
        Dim oSection As Quatevik_Section = Nothing
        Dim oKV As Quatevik_Ini_Key_Value = Nothing

        If IsNothing(sFileName) = True Then Return False
        ' The list is cleared before the file check, so a failed load leaves the object empty.
        lst_oSections.Clear()

        If IO.File.Exists(sFileName) = False Then
            MsgBox("This file does not exists : " & vbCr & sFileName, MsgBoxStyle.Critical, "Quatevik_Ini Class, load Function")
            Return False
        End If

        oReader = New StreamReader(sFileName)
        sStr = oReader.ReadLine

        Do Until IsNothing(sStr) = True
            ' Each line is trimmed first, so indentation and trailing spaces are ignored.
            sStr = Trim(sStr)
            If sStr = "" Then
                ' A blank line discards any pending comment. A comment block followed by a blank
                ' line is therefore attached to nothing.
                sComment = ""
            Else
                If sStr.StartsWith("[") And sStr.EndsWith("]") = True Then
                    ' Every bracket is removed, and the inner spaces are kept. "[ Main ]" becomes
                    ' " Main ".
                    sStr = sStr.Replace("[", "")
                    sStr = sStr.Replace("]", "")
                    oSection = New Quatevik_Section(sStr)
                    oSection.setComment(sComment)
                    sComment = ""
                    ' Add rejects a section name that already exists.
                    Add(oSection)
                Else
                    If sStr.StartsWith(";") = True Then
                        ' Consecutive comment lines are joined with vbCr after the ";" is removed.
                        ' ";a" followed by ";b" gives "a" & vbCr & "b".
                        If Trim(sComment) <> "" Then
                            sComment = sComment & vbCr
                        End If
                        sComment = sComment & sStr.Substring(1)
                    Else
                        If sStr.Contains("=") = True Then
                            ' A key line that comes before any section header is reported and
                            ' skipped.
                            If IsNothing(oSection) = True Then
                                MsgBox("Error : There no section for the key => " & sStr, MsgBoxStyle.Critical, "Quatevik_Ini Methods : Load")
                            Else
                                ' The line is split at the first "=". "a = b=c" gives the key "a "
                                ' and the value " b=c". Spaces stay until Write trims them.
                                oKV = New Quatevik_Ini_Key_Value(sStr.Remove(sStr.IndexOf("=")), sStr.Substring(sStr.IndexOf("=") + 1))
                                oKV.setComment(sComment)
                                sComment = ""
                                ' Add rejects a key that already exists in this section, so the
                                ' first occurrence wins.
                                oSection.Add(oKV)
                            End If
                        Else
                            ' A line that is not blank, a comment, a header or a key=value pair is
                            ' reported and ignored.
                            MsgBox("Undifined Line :" & sStr, MsgBoxStyle.Exclamation, "Quatevik_Ini Methods : Load")
                        End If
                    End If
                End If
            End If
            sStr = oReader.ReadLine
        Loop

        oReader.Close()

        Return True

    End Function

    Public Function Save(ByVal sFileName As String, Optional ByRef PG_Progress As System.Windows.Forms.ProgressBar = Nothing) As Boolean

        Dim oWriter As StreamWriter
        Dim nI As Integer = 0

        If IsNothing(sFileName) = True Then Return False

        ' False means an existing file is overwritten, not appended to.
        oWriter = New StreamWriter(sFileName, False)

        ' The header lines and the file comment are followed by a blank line. When the file is
        ' read back, Load drops them instead of attaching them to the first section.
        oWriter.WriteLine(";" & sQUATEVIK_INI_HEADER & QUATEVIK_VERSION)
        oWriter.WriteLine(";" & sQUATEVIK_INI_HEADER_2)

        If sComment <> "" Then
            WriteIniComment(oWriter, sComment)
        End If
        oWriter.WriteLine("")

        ' The progress bar is reset to the total key count, and each section's Write advances it
        ' by one per key.
        PGZero(PG_Progress, getNumberOfKeys)

        Do While (nI < lst_oSections.Count)
            lst_oSections(nI).Write(oWriter, PG_Progress)
            ' The blank line after each section keeps one section's comments from running into the
            ' next.
            oWriter.WriteLine("")
            nI += 1
        Loop

        oWriter.Close()

        Return True

    End Function

    Public Function Add(ByRef oSection As Quatevik_Section) As Boolean

        ' A null section or a duplicate name is rejected. The object itself is stored, not a copy
        ' of it.
        If IsNothing(oSection) = True Then Return False

        If hasSection(oSection.getName) = True Then Return False

        lst_oSections.Add(oSection)
        Return True

    End Function

    Public Function Add(ByRef sStr As String) As Boolean

        ' The name is validated here, unlike in the overload that takes an object.
        If IsStrIniGood(sStr) = False Then Return False

        If hasSection(sStr) = True Then Return False

        lst_oSections.Add(New Quatevik_Section(sStr))

        Return True

    End Function

    Public Function delete(ByVal sSection As String) As Boolean

        Dim lst_sSections As List(Of String)
        Dim nI As Integer = 0

        If IsStrIniGood(sSection) = False Then Return False

        lst_sSections = getSections()
        nI = Find(sSection, lst_sSections)
        If nI < 0 Then Return False

        ' Removes exactly one section at the index that was found.
        lst_oSections.RemoveRange(nI, 1)

        Return True

    End Function

    Public Function AddKey(ByVal sSection As String, ByRef oKV As Quatevik_Ini_Key_Value) As Boolean

        Dim lst_sSections As List(Of String)
        Dim nI As Integer = 0

        If IsNothing(oKV) = True Then Return False
        If IsStrIniGood(sSection) = False Then Return False

        lst_sSections = getSections()
        nI = Find(sSection, lst_sSections)
        If nI < 0 Then Return False

        ' The section's Add rejects null or duplicate keys.
        Return lst_oSections(nI).Add(oKV)

    End Function

    Public Function AddKey(ByVal sSection As String, ByVal sKey As String, Optional ByVal sValue As String = "") As Boolean

        Dim lst_sSections As List(Of String)
        Dim nI As Integer = 0

        If IsStrIniGood(sSection) = False Then Return False

        lst_sSections = getSections()
        nI = Find(sSection, lst_sSections)
        If nI < 0 Then Return False

        ' The section's Add checks the key and the value with IsStrIniGood.
        Return lst_oSections(nI).Add(sKey, sValue)

    End Function

    Public Function deleteKey(ByVal sSection As String, ByVal sKey As String) As Boolean

        Dim lst_sSections As List(Of String)
        Dim nI As Integer = 0

        If IsStrIniGood(sSection) = False Then Return False

        lst_sSections = getSections()
        nI = Find(sSection, lst_sSections)
        If nI < 0 Then Return False

        Return lst_oSections(nI).delete(sKey)

    End Function

    Public Function iniWrite(ByVal sSection As String, ByVal sKey As String, Optional ByVal sValue As String = "") As Boolean

        Dim lst_SSection As List(Of String)
        Dim nI As Integer = 0

        If IsStrIniGood(sSection) = False Or IsStrIniGood(sKey) = False Or IsStrIniGood(sValue) = False Then Return False

        ' A blank value (blank after Trim) deletes the key. A section left with no keys is removed
        ' too. The method still returns True even when the key did not exist. For example,
        ' iniWrite("A", "k", " ") removes k, and removes A if it held only k.
        If Trim(sValue) = "" Then
            If deleteKey(sSection, sKey) = True Then
                '#We must delete or Keep the section if no key in it
                lst_SSection = getSections()
                nI = Find(sSection, lst_SSection)
                If nI < 0 Then Return False
                If lst_oSections(nI).getNumberOfKeys = 0 Then
                    lst_oSections.RemoveRange(nI, 1)
                End If
            Else

            End If
        Else
            If hasSection(sSection) = True Then
                ' An existing key is updated. If setValue fails, the key is added instead.
                If setValue(sSection, sKey, sValue) = True Then
                    Return True
                Else
                    Return AddKey(sSection, sKey, sValue)
                End If
            Else
                If Add(sSection) = True Then
                    ' After the section is created, the recursive call finds it and goes through
                    ' the update-or-add branch, so it recurses only once.
                    Return iniWrite(sSection, sKey, sValue)
                Else
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    Public Function iniRead(ByVal sSection As String, ByVal sKey As String, Optional ByVal sValue As String = "") As String

        Dim sStr As String = ""

        ' Invalid names show a message and return the caller's default.
        If IsStrIniGood(sSection) = False Or IsStrIniGood(sKey) = False Then
            MsgBox("Error in the section and key Name", MsgBoxStyle.Critical, "iniRead")
            Return sValue
        End If

        sStr = getValue(sSection, sKey)
        ' An empty stored value also gives the default.
        If sStr = "" Then
            sStr = sValue
        End If

        Return sStr

    End Function

    ' #Constructor

    Public Sub New()
        ' The list must exist before any other method runs.
        lst_oSections = New List(Of Quatevik_Section)
    End Sub

    Public Sub New(ByVal sFileName As String)
        lst_oSections = New List(Of Quatevik_Section)
        ' Load runs after the list is created, because Load clears it first.
        Load(sFileName)
    End Sub

End Class
End Namespace
