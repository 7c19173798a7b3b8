' Holds the two header texts that Save writes as comment lines at the top of every INI file it
' produces.
Option Strict On
Imports VB = Microsoft.VisualBasic

Imports System

Imports Quatevik
Namespace Quatevik.INI
Public Module Consts

    Public Const sQUATEVIK_INI_HEADER As String = "Made With Quatevik_Ini in the Quatevik Lib Version : "
    Public Const sQUATEVIK_INI_HEADER_2 As String = "Jane Doe 2015-02-03 "

End Module
End Namespace
