' Shared helpers for the INI classes. IsStrIniGood is the one check that every section name, key
' and value goes through. WriteIniComment writes comment text as ";" lines. IniRead and IniWrite
' are one-call wrappers that build a new Quatevik_Ini from the file each time they are called.
Option Strict On
Imports VB = Microsoft.VisualBasic

Imports System
Imports System.Collections.Generic
Imports System.IO

Imports Quatevik
Imports Quatevik.INI
Namespace Quatevik.INI
Public Module Fcts

    Public Function IsStrIniGood(ByVal sStr As String) As Boolean

        If IsNothing(sStr) = True Then Return False
        ' A name or value is rejected if it contains "[", "]" or a carriage return anywhere,
        ' because Load would read such text as a section header or split it across lines.
        If sStr.IndexOf("[") < sStr.Length And sStr.IndexOf("[") > -1 Then Return False
        If sStr.IndexOf("]") < sStr.Length And sStr.IndexOf("]") > -1 Then Return False
        If sStr.IndexOf(vbCr) < sStr.Length And sStr.IndexOf(vbCr) > -1 Then Return False
        If sStr.IndexOf(vbCrLf) < sStr.Length And sStr.IndexOf(vbCrLf) > -1 Then Return False
        Return True


    End Function

    Public Function WriteIniComment(ByRef oWriter As StreamWriter, ByVal sComment As String) As Boolean

        Dim lst_sComments As List(Of String)
        Dim nI As Integer = 0

        If IsNothing(oWriter) = True Then Return False
        ' Each line from StrToLines gets a ";" prefix so that Load reads it back as a comment.
        lst_sComments = StrToLines(sComment, True)
        Do While (nI < lst_sComments.Count)
            oWriter.WriteLine(";" & lst_sComments(nI))
            nI += 1
        Loop

        Return True

    End Function

    Public Function IniRead(ByVal sFileName As String, ByVal sSection As String, ByVal sKey As String, Optional ByVal sDefaultValue As String = "") As String

        Dim oIni As Quatevik_Ini

        ' The constructor loads the file. If the file is missing, Load shows a message and leaves
        ' the object empty, so the default value is returned.
        oIni = New Quatevik_Ini(sFileName)

        Return oIni.iniRead(sSection, sKey, sDefaultValue)

    End Function

    Public Function IniWrite(ByVal sFileName As String, ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, Optional ByRef PG_Ini As System.Windows.Forms.ProgressBar = Nothing) As Boolean

        ' The whole file is loaded, one key is changed and the entire file is rewritten. The
        ' rewritten file gets new header lines, and the loaded comments are not written back.
        With New Quatevik_Ini(sFileName)
            .iniWrite(sSection, sKey, sValue)
            Return .Save(sFileName)
        End With

    End Function

End Module
End Namespace
