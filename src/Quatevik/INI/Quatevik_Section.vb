' Holds one named section and its ordered key/value pairs. Lookups build a fresh key list with
' getKeys and use the index Find returns directly on lst_oKV, because the two lists keep the same
' order. Add refuses duplicate key names, so each key appears once. Write emits the header and
' each pair, and advances the caller's progress bar once per key.
Option Strict On
Imports VB = Microsoft.VisualBasic

Imports System
Imports System.Collections.Generic
Imports System.IO

Imports Quatevik
Imports Quatevik.INI
Namespace Quatevik.INI
Public Class Quatevik_Section

    Protected sSection As String = ""
    ''' <summary>
    ''' Both constructors create this list, so the methods assume it is never Nothing.
    ''' </summary>
    Protected lst_oKV As List(Of Quatevik_Ini_Key_Value) = Nothing
    Protected sComment As String = ""

    Public Function setName(ByVal sName As String) As Boolean

        If IsStrIniGood(sName) = False Then Return False
        sSection = sName
        Return True

    End Function

    ''' <summary>
    ''' Only updates an existing key. A missing key returns False so that callers can add it
    ''' instead.
    ''' </summary>
    Public Function setValue(ByVal sKey As String, ByVal sValue As String) As Boolean

        Dim lst_sKeys As List(Of String)
        Dim nI As Integer = 0

        If IsNothing(sKey) = True Or IsNothing(sValue) = True Then Return False

        lst_sKeys = getKeys()
        nI = Find(sKey, lst_sKeys)
        If nI < 0 Then Return False

        ' The pair's setValue applies IsStrIniGood, so invalid values return False.
        Return lst_oKV(nI).setValue(sValue)

    End Function

    Public Function setComment(ByVal sStr As String) As Boolean

        If IsNothing(sStr) = True Then Return False
        sComment = sStr
        Return True

    End Function

    Public Function getName() As String

        Return sSection

    End Function

    ''' <summary>
    ''' Builds a new list in stored order, so index n here matches lst_oKV(n).
    ''' </summary>
    Public Function getKeys() As List(Of String)

        Dim nI As Integer = 0
        Dim lst_s As List(Of String)

        lst_s = New List(Of String)

        Do While (nI < lst_oKV.Count)
            lst_s.Add(lst_oKV(nI).getKey)
            nI += 1
        Loop

        Return lst_s

    End Function

    Public Function hasKey(ByVal sKey As String) As Boolean

        Dim nI As Integer
        Dim lst_sKeys As List(Of String)

        ' The key is not checked for null here, and is only compared through Find.
        lst_sKeys = getKeys()
        nI = Find(sKey, lst_sKeys)
        If nI < 0 Then Return False

        Return True

    End Function

    Public Function getValue(ByVal sKey As String) As String

        Dim nI As Integer
        Dim lst_sKeys As List(Of String)

        ' Returns "" for a null or missing key, the same as for an empty value.
        If IsNothing(sKey) = True Then Return ""

        lst_sKeys = getKeys()
        nI = Find(sKey, lst_sKeys)
        If nI < 0 Then Return ""

        Return lst_oKV(nI).getValue

    End Function

    Public Function getComment() As String

        Return sComment

    End Function

    Public Function getNumberOfKeys() As Integer

        Return lst_oKV.Count

    End Function

    Public Function Add(ByRef oKV As Quatevik_Ini_Key_Value) As Boolean

        If IsNothing(oKV) = True Then Return False

        ' A duplicate key name is rejected. The object itself is stored, not a copy.
        If hasKey(oKV.getKey) = True Then Return False

        lst_oKV.Add(oKV)
        Return True

    End Function

    Public Function Add(ByRef sKey As String, Optional ByVal sValue As String = "") As Boolean

        ' Both parts are validated before the duplicate check.
        If IsStrIniGood(sKey) = False Or IsStrIniGood(sValue) = False Then Return False

        If hasKey(sKey) = True Then Return False

        lst_oKV.Add(New Quatevik_Ini_Key_Value(sKey, sValue))

        Return True

    End Function

    Public Function delete(ByVal sKey As String) As Boolean

        Dim lst_sKeys As List(Of String)
        Dim nI As Integer = 0

        If IsNothing(sKey) = True Then Return False

        lst_sKeys = getKeys()
        nI = Find(sKey, lst_sKeys)
        If nI < 0 Then Return False

        ' Removes exactly the one pair that was found.
        lst_oKV.RemoveRange(nI, 1)

        Return True

    End Function

    Public Function Write(ByRef oWriter As StreamWriter, Optional ByRef PG_Progress As System.Windows.Forms.ProgressBar = Nothing) As Boolean

        Dim nI As Integer = 0

        If IsNothing(oWriter) = True Then Return False

        ' The name is trimmed on output, and the comment is not written.
        oWriter.WriteLine("[" & Trim(sSection) & "]")

        Do While (nI < lst_oKV.Count)
            lst_oKV(nI).Write(oWriter)
            ' Advances by one per key, which matches the total that Save passes to PGZero.
            PGPlus(PG_Progress, 1)
            nI += 1
        Loop

        Return True

    End Function

    ' #Constructor

    Public Sub New()
        lst_oKV = New List(Of Quatevik_Ini_Key_Value)
    End Sub

    Public Sub New(ByVal sName As String)

        ' An invalid name leaves the name as "" while the section is still created.
        setName(sName)
        lst_oKV = New List(Of Quatevik_Ini_Key_Value)

    End Sub


End Class
End Namespace
