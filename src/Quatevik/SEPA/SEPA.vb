' Builds an ISO 20022 pain.008.001.02 customer direct-debit initiation XML file. The class holds
' the initiating party's message id, name, city, country and BIC, plus a list of SEPA_Cdtr
' entries. The header's transaction count is summed from that list. write creates the file and
' emits the group header from these fields. It then hands the same StreamWriter to each
' SEPA_Cdtr's own write, in list order, before closing the Document element. The creditors must
' therefore be filled in before write is called.
Imports System.IO

Namespace Quatevik.SEPA
Public Class SEPA
#Region "Attributes"
    ''' <summary>
    ''' Public and filled by callers. Its order is the order of the creditor blocks in the written
    ''' file, and both totals below are summed over it.
    ''' </summary>
    Public lst_Cdtr As New List(Of SEPA_Cdtr)
    Protected sMsgId As String = ""
    Protected sName As String = ""
    Protected sCity As String = ""
    Protected sCountry As String = ""
    Protected sBic As String = ""
#End Region

#Region "Setters"
    ''' <summary>
    ''' Each setter here keeps the old value and returns False when NoSpace gives an empty string
    ''' for the input. Otherwise the value is stored exactly as passed, spaces included.
    ''' </summary>
    Public Function setMsgId(ByVal sMsg As String) As Boolean
        If NoSpace(sMsg) = "" Then
            Return False
        End If
        sMsgId = sMsg
        Return True
    End Function


    Public Function setName(ByVal sNm As String) As Boolean
        If NoSpace(sNm) = "" Then
            Return False
        End If
        sName = sNm
        Return True
    End Function

    Public Function setCity(ByVal sTown As String) As Boolean
        If NoSpace(sTown) = "" Then
            Return False
        End If
        sCity = sTown
        Return True
    End Function

    Public Function setCountry(ByVal sNation As String) As Boolean
        If NoSpace(sNation) = "" Then
            Return False
        End If
        sCountry = sNation
        Return True
    End Function

    Public Function setBIC(ByVal sNewBic As String) As Boolean
        If NoSpace(sNewBic) = "" Then
            Return False
        End If
        sBic = sNewBic
        Return True
    End Function

#End Region

#Region "Getters"
    Public Function getMsgId() As String
        Return sMsgId
    End Function
    Public Function getName() As String
        Return sName
    End Function
    Public Function getCity() As String
        Return sCity
    End Function
    Public Function getBIC() As String
        Return sBic
    End Function
    Public Function getCountry() As String
        Return sCountry
    End Function


    ''' <summary>
    ''' Sums getNumberOfTransactions over all creditors: two creditors with 3 and 2 transactions
    ''' give 5, and an empty list gives 0. write uses it for NbOfTxs and as the progress bar range.
    ''' </summary>
    Public Function getNumberOfOperation() As Integer
        Dim nNumberOfOperation As Integer = 0
        Dim x As Integer = 0
        While x < lst_Cdtr.Count
            nNumberOfOperation += lst_Cdtr(x).getNumberOfTransactions
            x += 1
        End While
        Return nNumberOfOperation
    End Function

    ''' <summary>
    ''' Adds up each creditor's own control sum as a Double, giving 0 for an empty list. write does
    ''' not put this total into the group header.
    ''' </summary>
    Public Function getTheControlSum() As Double
        Dim dControlSum As Double = 0
        Dim x As Integer = 0
        While x < lst_Cdtr.Count
            dControlSum += lst_Cdtr(x).getTheControlSum
            x += 1
        End While
        Return dControlSum
    End Function

#End Region

#Region "Others Functions"

    ''' <summary>
    ''' Returns True whenever it reaches the end. File.CreateText replaces any existing file and
    ''' writes UTF-8, matching the declaration line. Every line ends in vbCr alone, and each Write
    ''' is flushed at once.
    ''' </summary>
    Public Function write(ByVal sFileName As String, ByRef PG_Status As ProgressBar, Optional ByVal nOffset As Integer = 0, Optional ByVal nNumber As Integer = 0) As Boolean
        Dim s As String = ""

        Dim x = 0
        Dim Limit = 0

        Dim oWriter As StreamWriter

        x = 0
        Limit = getNumberOfOperation()

        oWriter = File.CreateText(sFileName)

        PGZero(PG_Status, Limit)


        s = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = "<Document xmlns=""urn:iso:std:iso:20022:tech:xsd:pain.008.001.02"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:schemaLocation=""urn:iso:std:iso:20022:tech:xsd:pain.008.001.02 C:\DOCUME~1\jdoe\Desktop\XSD\pain.008.001.02.xsd"">" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & "<CstmrDrctDbtInitn>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & "<GrpHdr>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        ' SecurityElement.Escape turns &, <, >, quotes and apostrophes into entities, so these
        ' text fields cannot break the markup.
        s = vbTab & vbTab & vbTab & "<MsgId>" & System.Security.SecurityElement.Escape(getMsgId()) & "</MsgId>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        ' The format string puts a space between date and time; replacing it with T gives the
        ' yyyy-MM-ddTHH:mm:ss form, with no fraction or offset.
        s = vbTab & vbTab & vbTab & "<CreDtTm>" & Replace(Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), " ", "T") & "</CreDtTm>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & "<NbOfTxs>" & getNumberOfOperation.ToString & "</NbOfTxs>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & "<InitgPty>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "<Nm>" & System.Security.SecurityElement.Escape(getName()) & "</Nm>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "<PstlAdr>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<TwnNm>" & System.Security.SecurityElement.Escape(getCity()) & "</TwnNm>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<Ctry>" & System.Security.SecurityElement.Escape(getCountry()) & "</Ctry>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "</PstlAdr>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "<Id>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "<OrgId>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<BICOrBEI>" & System.Security.SecurityElement.Escape(sBic) & "</BICOrBEI>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "</OrgId>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & vbTab & "</Id>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = vbTab & vbTab & vbTab & vbTab & "</InitgPty>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        ' No vbCr here: the first creditor block follows directly, and the closing line after the
        ' loop starts with vbCr instead.
        s = vbTab & vbTab & "</GrpHdr>"
        oWriter.Write(s)
        oWriter.Flush()

        ' Limit is reused: it held the operation count for the progress bar and now holds the
        ' creditor count. x is still 0 from before the header, and each creditor receives its
        ' index and the same open writer.
        Limit = lst_Cdtr.Count
        While x < Limit
            lst_Cdtr(x).write(oWriter, PG_Status, x, 1)
            x += 1
        End While

        s = vbCr & vbTab & "</CstmrDrctDbtInitn>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        s = "</Document>" & vbCr
        oWriter.Write(s)
        oWriter.Flush()

        PGZero(PG_Status, 100)
        oWriter.Close()

        Return True
    End Function
#End Region
End Class
End Namespace
