Imports Quatevik.SEPA

''' <summary>
''' SEPA direct-debit files from SEPA, SEPA_Cdtr and SEPA_Dbt.
''' </summary>
Public Class SepaTests

    ''' <summary>
    ''' Debtor fills each field a transaction needs. The mandate id is "MANDATE-" plus the id, so
    ''' "D2" gives "MANDATE-D2".
    ''' </summary>
    Private Shared Function Debtor(name As String, id As String, amount As Double, iban As String) As SEPA_Dbt
        Dim d As New SEPA_Dbt()
        d.setName(name) : d.setId(id) : d.setMoney(amount) : d.setKey("MANDATE-" & id)
        d.setDateKey("2023-01-15") : d.setIBAN(iban) : d.setBic("COBADEFFXXX")
        Return d
    End Function

    ''' <summary>
    ''' The file is written to a temp path, with Nothing as write's second argument. The "p" prefix
    ''' is bound to the pain.008.001.02 namespace, and the XPath checks find nothing unless the file
    ''' uses that namespace.
    ''' </summary>
    Private Shared Function Written(file As SEPA, ByRef ns As XmlNamespaceManager) As XmlDocument
        Dim f = Path.GetTempFileName()
        Assert.True(file.write(f, Nothing))
        Dim x As New XmlDocument()
        x.Load(f)
        ns = New XmlNamespaceManager(x.NameTable)
        ns.AddNamespace("p", "urn:iso:std:iso:20022:tech:xsd:pain.008.001.02")
        Return x
    End Function

    Private Shared Function TwoDebtors() As SEPA
        Dim s As New SEPA()
        s.setMsgId("MSG-2024-001") : s.setName("Club des Joueurs") : s.setCity("Lyon") : s.setCountry("FR") : s.setBIC("AGRIFRPP")
        Dim c As New SEPA_Cdtr()
        ' setFirst(True) must give sequence type FRST, and the spaced IBAN must be written without
        ' spaces.
        c.setId("PMT-1") : c.setFirst(True) : c.setName("Club des Joueurs") : c.setIBAN("FR76 3000 6000 0112 3456 7890 189")
        c.setBic("AGRIFRPP") : c.setSchemId("FR12ZZZ123456") : c.setDate("2024-07-01")
        ' The sums checked later follow from these amounts: 12.5 + 30.25 = 42.75.
        c.lst_Dbt.Add(Debtor("Ann Martin", "D1", 12.5, "DE89 3704 0044 0532 0130 00"))
        c.lst_Dbt.Add(Debtor("Bob & Sons", "D2", 30.25, "FR14 2004 1010 0505 0001 3M02 606"))
        s.lst_Cdtr.Add(c)
        Return s
    End Function

    <Fact>
    Sub ADirectDebitFileHoldsBothTransactionsAndTheirSums()
        Dim ns As XmlNamespaceManager = Nothing
        Dim x = Written(TwoDebtors(), ns)
        ' The transaction count appears both in the group header and in the payment block.
        Assert.Equal("2", x.SelectSingleNode("//p:GrpHdr/p:NbOfTxs", ns).InnerText)
        Assert.Equal("2", x.SelectSingleNode("//p:PmtInf/p:NbOfTxs", ns).InnerText)
        Assert.Equal("42.75", x.SelectSingleNode("//p:PmtInf/p:CtrlSum", ns).InnerText)
        Assert.Equal("FRST", x.SelectSingleNode("//p:PmtInf/p:PmtTpInf/p:SeqTp", ns).InnerText)
        Assert.Equal("FR7630006000011234567890189", x.SelectSingleNode("//p:CdtrAcct/p:Id/p:IBAN", ns).InnerText)
        Dim tx = x.SelectNodes("//p:DrctDbtTxInf", ns)
        Assert.Equal(2, tx.Count)
        ' Transactions come out in list order, so tx(1) is the second debtor, with its "&" read
        ' back intact.
        Assert.Equal("Bob & Sons", tx(1).SelectSingleNode("p:Dbtr/p:Nm", ns).InnerText)
        Assert.Equal("30.25", tx(1).SelectSingleNode("p:InstdAmt", ns).InnerText)
        Assert.Equal("EUR", tx(1).SelectSingleNode("p:InstdAmt/@Ccy", ns).Value)
        Assert.Equal("MANDATE-D2", tx(1).SelectSingleNode("p:DrctDbtTx/p:MndtRltdInf/p:MndtId", ns).InnerText)
    End Sub

    <Fact>
    Sub TheGroupHeaderEscapesItsTextsAndTheAmendmentFlagIsASchemaBoolean()
        Dim s = TwoDebtors()
        ' An initiating party name with "&" must be escaped in the file, or it would not load and
        ' read back the same.
        s.setName("Dupont & Fils")
        Dim ns As XmlNamespaceManager = Nothing
        Dim x = Written(s, ns)
        Assert.Equal("Dupont & Fils", x.SelectSingleNode("//p:GrpHdr/p:InitgPty/p:Nm", ns).InnerText)
        ' Every amendment flag is written as the lowercase schema boolean "false".
        Assert.All(x.SelectNodes("//p:AmdmntInd", ns).Cast(Of XmlNode)(), Sub(n) Assert.Equal("false", n.InnerText))
    End Sub

    <Fact>
    Sub AmountsAreWrittenWithADotInEveryCultureAndUnknownCurrenciesAreEuros()
        Dim s = TwoDebtors()
        Dim d = s.lst_Cdtr(0).lst_Dbt(0)
        ' The amount's currency is set to a code the writer does not know, and it must come out as
        ' EUR.
        d.setCurrency(7)
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' fr-FR uses a comma as its decimal mark. The Finally puts the old culture back even if
        ' writing fails, so later tests run in the old culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        Dim ns As XmlNamespaceManager = Nothing
        Dim x As XmlDocument
        Try
            x = Written(s, ns)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim amount = x.SelectSingleNode("//p:DrctDbtTxInf/p:InstdAmt", ns)
        ' 12.5 must be written with a dot and two decimals as "12.50", and the control sum stays
        ' "42.75".
        Assert.Equal("12.50", amount.InnerText)
        Assert.Equal("EUR", amount.Attributes("Ccy").Value)
        Assert.Equal("42.75", x.SelectSingleNode("//p:PmtInf/p:CtrlSum", ns).InnerText)
    End Sub

    <Fact>
    Sub ADebtorRefusesBlankTextAndNegativeAmountsAndNumbersItsIds()
        Dim d = Debtor("Ann", "D1", 5, "DE89")
        ' A negative amount and a blank name are each refused, and the earlier values are kept.
        Assert.False(d.setMoney(-1))
        Assert.Equal(5.0, d.getMoney())
        Assert.False(d.setName("   "))
        Assert.Equal("Ann", d.getName())
        ' GetInstrId joins the id and the two numbers as "D1 3.2"; when the first number is 0,
        ' only the id is returned.
        Assert.Equal("D1 3.2", d.GetInstrId(3, 2))
        Assert.Equal("D1", d.GetInstrId(0, 2))
    End Sub
End Class
