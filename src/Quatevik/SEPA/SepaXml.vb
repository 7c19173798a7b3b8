' Builds the payment-information part of a SEPA direct debit XML message as hand-assembled text.
' SEPA_Cdtr holds one creditor batch and its list of SEPA_Dbt debits. Its write emits the batch
' header, with the transaction count and control sum computed from that list, then each debit's
' fragment in list order, then the closing tag. It flushes the StreamWriter after each piece and
' steps a ProgressBar as debits are written. Consts supplies indentation prefixes, currency codes
' and defaults, Fcts maps a currency code to the Ccy text, and every free-text value is escaped
' with SecurityElement.Escape.
Imports System.IO

Namespace Quatevik.SEPA
    Public Module Consts
        ''' <summary>
        ''' Every written line starts with a carriage return followed by tabs: debit lines start
        ''' three tabs deep and creditor lines two, with one more vbTab added per nesting level.
        ''' </summary>
        Public Const SEPA_Dbt_Tab As String = vbCr & vbTab & vbTab & vbTab
        Public Const SEPA_Cdtr_Tab As String = vbCr & vbTab & vbTab

        ''' <summary>
        ''' Integer currency codes stored by setCurrency and turned into the text constants below by
        ''' SEPA_GetCurrency_Txt.
        ''' </summary>
        Public Const SEPA_Currency_Euro As Integer = 0
        Public Const SEPA_Currency_Dollar As Integer = 1
        Public Const SEPA_Currency_BitCoin As Integer = 2

        'default to Euro
        Public Const SEPA_Currency_Default As Integer = 0

        'alias
        Public Const SEPA_Currency_Euro_Txt As String = "EUR"
        Public Const SEPA_Currency_Dollar_Txt As String = "DOLLAR"
        Public Const SEPA_Currency_BitCoin_Txt As String = "BIT"

        ''' <summary>
        ''' Default remittance text placed in each debit's Ustrd until setUstrd changes it.
        ''' </summary>
        Public Const SEPA_URSTD As String = "BNP OK"

        ''' <summary>
        ''' Fallback identifiers used by GetInstrId and GetEndToEndId when a debit's sId is blank.
        ''' </summary>
        Public Const SEPA_Default_InstrId As String = "InstrId"
        Public Const SEPA_Default_EndToEndId As String = "E2EId"

    End Module

    Public Module Fcts

        ''' <summary>
        ''' Unknown codes recurse once with the default code, which ends because the default is one
        ''' of the handled cases. Example: nKind = 7 reaches Case Else, and the call with 0 returns
        ''' EUR.
        ''' </summary>
        Public Function SEPA_GetCurrency_Txt(Optional nKind As Integer = SEPA_Currency_Default) As String
            Dim sRet As String = ""

            Select Case nKind
                Case SEPA_Currency_Euro
                    sRet = SEPA_Currency_Euro_Txt
                    Exit Select
                Case SEPA_Currency_Dollar
                    sRet = SEPA_Currency_Dollar_Txt
                    Exit Select
                Case SEPA_Currency_BitCoin
                    sRet = SEPA_Currency_BitCoin_Txt
                    Exit Select
                Case Else
                    sRet = SEPA_GetCurrency_Txt(SEPA_Currency_Default)
                    Exit Select
            End Select

            Return (sRet)

        End Function

    End Module

    ''' <summary>
    ''' One debtor's collection: mandate key and signature date, account and bank codes, amount and
    ''' currency; write turns it into a DrctDbtTxInf fragment.
    ''' </summary>
    Public Class SEPA_Dbt
        Protected Shared nUnqTrctn As Integer = 0

        Protected sName As String = ""
        Protected sId As String = ""
        ''' <summary>
        ''' Amount in currency units; setMoney keeps it non-negative, and SEPA_Cdtr adds these
        ''' values up for CtrlSum.
        ''' </summary>
        Protected xMoney As Double = 0.0
        Protected nCurrency As Integer = SEPA_Currency_Default
        Protected sKey As String = ""
        Protected sDateOfSign As String = ""
        Protected sIBAN As String = ""
        Protected sBic As String = ""
        Protected sUstrd As String = SEPA_URSTD

        ''' <summary>
        ''' The text setters here reject values that NoSpace reduces to an empty string, returning
        ''' False and keeping the previous value; accepted values are stored as given.
        ''' </summary>
        Public Function setName(sNewName As String) As Boolean

            If (NoSpace(sNewName) = "") Then Return (False)

            sName = sNewName

            Return (True)

        End Function

        Public Function setId(sNewId As String) As Boolean

            If (NoSpace(sNewId) = "") Then Return (False)

            sId = sNewId

            Return (True)

        End Function

        ''' <summary>
        ''' Zero is accepted; only negative amounts are refused.
        ''' </summary>
        Public Function setMoney(xValue As Double) As Boolean

            If (xValue < 0) Then Return (False)

            xMoney = xValue

            Return (True)

        End Function

        ''' <summary>
        ''' No range check: an unknown code is stored as is and rendered as EUR by
        ''' SEPA_GetCurrency_Txt.
        ''' </summary>
        Public Function setCurrency(nKind As Integer) As Boolean

            nCurrency = nKind

            Return (True)

        End Function

        Public Function setKey(sUnique As String) As Boolean

            If (NoSpace(sUnique) = "") Then Return (False)

            sKey = sUnique

            Return (True)

        End Function

        Public Function setDateKey(sDate As String) As Boolean

            If (NoSpace(sDate) = "") Then Return (False)

            sDateOfSign = sDate

            Return (True)

        End Function

        Public Function setIBAN(sNewIban As String) As Boolean

            If (NoSpace(sNewIban) = "") Then Return (False)

            sIBAN = sNewIban

            Return (True)

        End Function

        Public Function setBic(sNewBic As String) As Boolean

            If (NoSpace(sNewBic) = "") Then Return (False)

            sBic = sNewBic

            Return (True)

        End Function

        ''' <summary>
        ''' Unlike the other text setters, this one accepts any value, including an empty string.
        ''' </summary>
        Public Function setUstrd(sNewUstrd As String) As Boolean

            sUstrd = sNewUstrd

            Return (True)

        End Function

        Public Function getName() As String

            Return (sName)

        End Function

        Public Function getId() As String

            Return (sId)

        End Function

        Public Function getMoney() As Double

            Return (xMoney)

        End Function

        Public Function getCurrency() As Integer

            Return (nCurrency)

        End Function

        Public Function getKey() As String

            Return (sKey)

        End Function

        Public Function getDateOfKey() As String

            Return (sDateOfSign)

        End Function

        Public Function getIBAN() As String

            Return (sIBAN)

        End Function

        Public Function getBic() As String

            Return (sBic)

        End Function

        ''' <summary>
        ''' Starts from sId, or the default when blank, and adds a suffix only when nOffset is
        ''' positive; nNumber counts only in that case. Examples: sId "ABC" with offset 5 and number
        ''' 2 gives "ABC 5.2"; offset 5, number 0 gives "ABC 5"; offset 0, number 2 gives "ABC".
        ''' </summary>
        Public Function GetInstrId(Optional nOffset As Integer = 0, Optional nNumber As Integer = 0) As String
            Dim sRet As String = sId

            If (NoSpace(sRet) = "") Then sRet = SEPA_Default_InstrId

            If (nOffset > 0) Then
                sRet = sRet & " " & nOffset.ToString()

                If (nNumber > 0) Then
                    sRet = sRet & "." & nNumber.ToString()
                End If
            End If

            Return (sRet)
        End Function


        ''' <summary>
        ''' Same suffix rules as GetInstrId but with the E2EId fallback, so a blank sId with offset
        ''' 3 gives "E2EId 3".
        ''' </summary>
        Public Function GetEndToEndId(Optional nOffset As Integer = 0, Optional nNumber As Integer = 0) As String
            Dim sRet As String = sId

            If (NoSpace(sRet) = "") Then sRet = SEPA_Default_EndToEndId

            If (nOffset > 0) Then
                sRet = sRet & " " & nOffset.ToString()

                If (nNumber > 0) Then
                    sRet = sRet & "." & nNumber.ToString()
                End If
            End If

            Return (sRet)
        End Function

        ''' <summary>
        ''' Returns the debit as a text fragment for the caller to write; nOffset and nNumber only
        ''' shape the two identifiers.
        ''' </summary>
        Public Function write(Optional nOffset As Integer = 0, Optional nNumber As Integer = 0) As String
            Dim sRet As String = ""

            sRet = sRet & SEPA_Dbt_Tab & "<DrctDbtTxInf>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<PmtId>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<InstrId>" & System.Security.SecurityElement.Escape(GetInstrId(nOffset, nNumber)) & "</InstrId>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<EndToEndId>" & System.Security.SecurityElement.Escape(GetEndToEndId(nOffset, nNumber)) & "</EndToEndId>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "</PmtId>"
            ' The amount uses the F format and then any comma becomes a dot, so in a comma-decimal
            ' culture 12.5 formats as 12,50 and is written as 12.50.
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<InstdAmt Ccy=""" & SEPA_GetCurrency_Txt(Me.nCurrency) & """>" & Replace(Me.xMoney.ToString("F"), ",", ".") & "</InstdAmt>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<DrctDbtTx>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<MndtRltdInf>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & vbTab & "<MndtId>" & System.Security.SecurityElement.Escape(Me.sKey) & "</MndtId>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & vbTab & "<DtOfSgntr>" & System.Security.SecurityElement.Escape(Me.sDateOfSign) & "</DtOfSgntr>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & vbTab & "<AmdmntInd>false</AmdmntInd>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "</MndtRltdInf>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "</DrctDbtTx>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<DbtrAgt>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<FinInstnId>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & vbTab & "<BIC>" & System.Security.SecurityElement.Escape(Me.sBic) & "</BIC>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "</FinInstnId>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "</DbtrAgt>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<Dbtr>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<Nm>" & System.Security.SecurityElement.Escape(Me.sName) & "</Nm>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "</Dbtr>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<DbtrAcct>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<Id>"
            ' Spaces are stripped from the IBAN before escaping, so a value stored as "AB12 3456"
            ' is written as AB123456.
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & vbTab & "<IBAN>" & System.Security.SecurityElement.Escape(Replace(Me.sIBAN, " ", "")) & "</IBAN>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "</Id>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "</DbtrAcct>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "<RmtInf>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & vbTab & "<Ustrd>" & System.Security.SecurityElement.Escape(Me.sUstrd) & "</Ustrd>"
            sRet = sRet & SEPA_Dbt_Tab & vbTab & "</RmtInf>"
            sRet = sRet & SEPA_Dbt_Tab & "</DrctDbtTxInf>"

            Return (sRet)
        End Function
    End Class

    ''' <summary>
    ''' One creditor payment batch that owns the debits in lst_Dbt; the count and control sum come
    ''' from that list at write time, so debits can be added until write is called.
    ''' </summary>
    Public Class SEPA_Cdtr
        ''' <summary>
        ''' Public so callers add debits directly; the constructor creates it empty.
        ''' </summary>
        Public lst_Dbt As List(Of SEPA_Dbt)

        'this group of things
        Protected sId As String = ""
        ''' <summary>
        ''' Picks the SeqTp written by write: True gives FRST, False gives RCUR.
        ''' </summary>
        Protected bFirst As Boolean = False
        Protected sName As String = ""
        Protected sIBAN As String = ""
        Protected sBic As String = ""
        Protected sSchemId As String = ""
        Protected sReqDate As String

        Public Sub New()

            lst_Dbt = New List(Of SEPA_Dbt)

        End Sub

        Public Function setId(sNewId As String) As Boolean

            If (NoSpace(sNewId) = "") Then Return (False)

            sId = sNewId

            Return (True)

        End Function

        Public Function setFirst(bValue As Boolean) As Boolean

            bFirst = bValue

            Return (True)

        End Function

        Public Function setName(sValue As String) As Boolean

            If (NoSpace(sValue) = "") Then Return (False)

            sName = sValue

            Return (True)

        End Function

        Public Function setIBAN(sValue As String) As Boolean

            If (NoSpace(sValue) = "") Then Return (False)

            sIBAN = sValue

            Return (True)
        End Function

        Public Function setBic(sValue As String) As Boolean

            If (NoSpace(sValue) = "") Then Return (False)

            sBic = sValue

            Return (True)
        End Function

        Public Function setSchemId(sValue As String) As Boolean

            If (NoSpace(sValue) = "") Then Return (False)

            sSchemId = sValue

            Return (True)
        End Function

        Public Function setDate(sDtOfTx As String) As Boolean

            If (NoSpace(sDtOfTx) = "") Then Return (False)

            sReqDate = sDtOfTx

            Return (True)

        End Function

        Public Function getId() As String
            Return (sId)
        End Function

        Public Function isFirst() As Boolean
            Return (bFirst)
        End Function

        Public Function getName() As String
            Return (sName)
        End Function

        Public Function getIBAN() As String
            Return (sIBAN)
        End Function

        Public Function getBic() As String
            Return (sBic)
        End Function

        Public Function getSchemId() As String
            Return (sSchemId)
        End Function

        Public Function getNumberOfTransactions() As Integer

            Return (lst_Dbt.Count())

        End Function

        ''' <summary>
        ''' Adds every debit's amount in list order, and an empty list gives 0. Example: debits of
        ''' 10 and 5.5 give 15.5, written as 15.50 in CtrlSum.
        ''' </summary>
        Public Function getTheControlSum() As Double
            Dim nIndex As Integer
            Dim xSum As Double = 0.0

            For nIndex = 0 To lst_Dbt.Count() - 1 Step 1
                xSum = xSum + lst_Dbt(nIndex).getMoney()
            Next

            Return (xSum)
        End Function

        Public Function getDate() As String
            Return (sReqDate)
        End Function

        ''' <summary>
        ''' Streams one PmtInf element: the header text first, then each debit's fragment, then the
        ''' closing tag, flushing after each piece so output reaches the stream as it goes. Every
        ''' debit receives the same nOffset and nNumber, so their identifiers differ only through
        ''' each debit's own sId. Returns True whenever it completes, and writer exceptions
        ''' propagate.
        ''' </summary>
        Public Function write(ByRef oWriter As StreamWriter, ByRef PG_Status As ProgressBar, Optional nOffset As Integer = 0, Optional nNumber As Integer = 0) As Boolean
            Dim sRet As String = ""

            Dim nIndex As Integer = 0
            Dim sSeqTp As String = "FRST"

            ' FRST is the default; a batch not marked first is written as RCUR.
            If Not Me.bFirst Then sSeqTp = "RCUR"

            sRet = sRet & SEPA_Cdtr_Tab & "<PmtInf>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<PmtInfId>" & System.Security.SecurityElement.Escape(Me.sId) & "</PmtInfId>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<PmtMtd>DD</PmtMtd>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<BtchBookg>true</BtchBookg>"
            ' Count and sum are taken from lst_Dbt at this moment, so all debits must be in the
            ' list before write runs.
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<NbOfTxs>" & getNumberOfTransactions().ToString() & "</NbOfTxs>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<CtrlSum>" & Replace(getTheControlSum().ToString("F"), ",", ".") & "</CtrlSum>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<PmtTpInf>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<SvcLvl>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & "<Cd>SEPA</Cd>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "</SvcLvl>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<LclInstrm>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & "<Cd>CORE</Cd>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "</LclInstrm>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<SeqTp>" & sSeqTp & "</SeqTp>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "</PmtTpInf>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<ReqdColltnDt>" & System.Security.SecurityElement.Escape(Me.sReqDate) & "</ReqdColltnDt>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<Cdtr>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<Nm>" & System.Security.SecurityElement.Escape(Me.sName) & "</Nm>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "</Cdtr>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<CdtrAcct>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<Id>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & "<IBAN>" & System.Security.SecurityElement.Escape(Replace(Me.sIBAN, " ", "")) & "</IBAN>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "</Id>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "</CdtrAcct>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<CdtrAgt>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<FinInstnId>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & "<BIC>" & System.Security.SecurityElement.Escape(Me.sBic) & "</BIC>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "</FinInstnId>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "</CdtrAgt>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<ChrgBr>SLEV</ChrgBr>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "<CdtrSchmeId>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "<Id>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & "<PrvtId>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & vbTab & "<Othr>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & vbTab & vbTab & "<Id>" & System.Security.SecurityElement.Escape(Me.sSchemId) & "</Id>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & vbTab & vbTab & "<SchmeNm>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<Prtry>SEPA</Prtry>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & vbTab & vbTab & "</SchmeNm>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & vbTab & "</Othr>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & vbTab & "</PrvtId>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & vbTab & "</Id>"
            sRet = sRet & SEPA_Cdtr_Tab & vbTab & "</CdtrSchmeId>"

            oWriter.Write(sRet)
            oWriter.Flush()

            ' The progress bar gets the debit count before the loop and advances by one after each
            ' debit is written and flushed.
            PGZero(PG_Status, lst_Dbt.Count())
            While (nIndex < lst_Dbt.Count())
                oWriter.Write(lst_Dbt(nIndex).write(nOffset, nNumber))
                oWriter.Flush()
                nIndex = nIndex + 1
                PGPlus(PG_Status, 1)
            End While

            PGZero(PG_Status, 100)

            ' The closing tag goes out only after every debit, so the PmtInf element is well
            ' formed only once the loop has finished.
            sRet = SEPA_Cdtr_Tab & "</PmtInf>"
            oWriter.Write(sRet)
            oWriter.Flush()

            Return (True)

        End Function


    End Class
End Namespace
