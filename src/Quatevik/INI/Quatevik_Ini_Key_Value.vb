' Holds one key=value pair and its comment. The setters reject text that fails IsStrIniGood and
' keep the previous value. Write emits the trimmed pair as a single line and does not write the
' comment.
Option Strict On
Imports VB = Microsoft.VisualBasic

Imports System
Imports System.IO

Imports Quatevik
Imports Quatevik.INI
Namespace Quatevik.INI
Public Class Quatevik_Ini_Key_Value

    Protected sKey As String = ""
    Protected sValue As String = ""
    Protected sComment As String = ""


    Public Function setKey(ByVal sStr As String) As Boolean

        ' A rejected key leaves the field unchanged. It stays "" for a new object.
        If IsStrIniGood(sStr) = False Then Return False
        sKey = sStr
        Return True

    End Function

    Public Function setValue(ByVal sStr As String) As Boolean

        If IsStrIniGood(sStr) = False Then Return False
        sValue = sStr
        Return True

    End Function

    Public Function setComment(ByVal sStr As String) As Boolean

        If IsNothing(sStr) = True Then Return False
        sComment = sStr
        Return True

    End Function

    Public Function getKey() As String

        Return sKey

    End Function

    Public Function getValue() As String

        Return sValue

    End Function

    Public Function getComment() As String

        Return sComment

    End Function

    Public Function Write(ByRef oWriter As StreamWriter) As Boolean

        If IsNothing(oWriter) = True Then Return False
        ' Key and value are trimmed on output, so " k = v " is written as "k=v".
        oWriter.WriteLine(Trim(getKey) & "=" & Trim(getValue))

        Return True

    End Function

    ' #Constructor

    Public Sub New()

    End Sub

    Public Sub New(ByVal sNKey As String, ByVal sNValue As String)

        ' The setter results are ignored, so an invalid key or value is left as "".
        setKey(sNKey)
        setValue(sNValue)

    End Sub

End Class
End Namespace
