''' <summary>
''' Checks that the upload types survive a round trip through XmlSerializer with the expected
''' element names, order and texts. Write serializes an object and parses the result into an
''' XDocument for element queries. Read deserializes literal XML, and Names flattens element local
''' names for presence checks and counts. Every test builds its own objects and shares only the
''' serializer. The tests cover optional values guarded by Specified flags, Nothing members and
''' array entries, the runtime type of the invoice Item, and the wire texts used for enums and
''' dates.
''' </summary>
Public Class UploadDocumentTests
    
    Private Const Ns As String = "http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload"
    
    ''' <summary>
    ''' One instance is created for the class and reused, both to write and to read, by every test.
    ''' </summary>
    Private Shared ReadOnly Serializer As New XmlSerializer(GetType(TaxFreeFileUploadType))
    
    ''' <summary>
    ''' Parsing the serialized text back lets assertions query elements by namespace-qualified
    ''' names, exactly as a receiver would see them.
    ''' </summary>
    Private Shared Function Write(upload As TaxFreeFileUploadType) As XDocument
        Dim writer As New StringWriter()
        Serializer.Serialize(writer, upload)
        Return XDocument.Parse(writer.ToString())
    End Function
    
    Private Shared Function Read(xml As String) As TaxFreeFileUploadType
        Return CType(Serializer.Deserialize(New StringReader(xml)), TaxFreeFileUploadType)
    End Function
    
    ''' <summary>
    ''' Includes the root and every element below it in document order, with namespaces ignored;
    ''' duplicates stay, so a name can be counted.
    ''' </summary>
    Private Shared Function Names(doc As XDocument) As List(Of String)
        Return doc.Descendants().Select(Function(e) e.Name.LocalName).ToList()
    End Function
    
    <Fact>
    Public Sub WritesUploadDocument()
        Dim upload As New TaxFreeFileUploadType() With {
            .Seller = New CompanyType() With {.TaxRegistrationNumber = "500000000", .BusinessName = "Loja"},
            .Buyer = New BuyerType() With {.Name = "Jane", .BirthDate = New Date(1980, 5, 1), .BirthDateSpecified = True,
                .IdentityDoc = New IdentityDocType() With {.Type = IdentityDocTypeType.OUTRO, .Number = "X1"}},
            .Refund = New RefundType() With {.RefundableAmount = 12.5D, .RefundableAmountSpecified = True,
                .RefundCompany = New RefundCompanyType() With {.TaxRegistrationNumber = "510000000"}},
            .Invoice = New InvoiceType() With {.Item = New InvoiceIdentifiersType() With {.InvoiceNo = "FT 1/1", .HashTermination = "abcd"},
                .InvoiceType1 = "FT", .InvoiceDate = New Date(2026, 12, 15),
                .CalculatedTaxes = {New CalculatedTaxType() With {.TaxPercentage = 23D, .TaxAmount = 57.5D}},
                .InvoiceLinesList = {New InvoiceLineType() With {.ProductDescription = "Watch", .Quantity = 1D, .TaxBaseTotal = 250D,
                    .SerialNumbersList = {"SN1"}}}},
            .Identifier = "UPLOAD-1"}
        
        ' x + "Name" builds namespace-qualified names; the elements checked here are in the
        ' document namespace, so a bare name would find nothing.
        Dim root As XElement = Write(upload).Root
        Dim x As XNamespace = Ns
        Assert.Equal(x + "TaxFreeFileUpload", root.Name)
        ' Child elements must come in this order; a member left as Nothing would produce no
        ' element, so all five are set.
        Assert.Equal({"Seller", "Buyer", "Refund", "Invoice", "Identifier"}, root.Elements().Select(Function(e) e.Name.LocalName))
        Assert.Equal("500000000", root.Element(x + "Seller").Element(x + "TaxRegistrationNumber").Value)
        Assert.Equal("OUTRO", root.Element(x + "Buyer").Element(x + "IdentityDoc").Element(x + "Type").Value)
        ' BirthDate is written only because BirthDateSpecified is True, and its text carries no
        ' time part.
        Assert.Equal("1980-05-01", root.Element(x + "Buyer").Element(x + "BirthDate").Value)
        Assert.Equal("12.5", root.Element(x + "Refund").Element(x + "RefundableAmount").Value)
        Assert.Equal("510000000", root.Element(x + "Refund").Element(x + "RefundCompany").Element(x + "TaxRegistrationNumber").Value)
        Dim invoice As XElement = root.Element(x + "Invoice")
        ' Item holds an InvoiceIdentifiersType here, so the invoice carries InvoiceIdentifiers in
        ' place of ATCUD.
        Assert.Equal("FT 1/1", invoice.Element(x + "InvoiceIdentifiers").Element(x + "InvoiceNo").Value)
        Assert.Equal("FT", invoice.Element(x + "InvoiceType").Value)
        ' Array members are wrapped: CalculatedTaxes holds one CalculatedTax per entry, just as
        ' SerialNumbersList holds one SerialNumber per entry.
        Assert.Equal("57.5", invoice.Element(x + "CalculatedTaxes").Element(x + "CalculatedTax").Element(x + "TaxAmount").Value)
        Assert.Equal("SN1", invoice.Descendants(x + "SerialNumber").Single().Value)
        Assert.Equal("UPLOAD-1", root.Element(x + "Identifier").Value)
    End Sub
    
    <Fact>
    Public Sub ReadsUploadDocument()
        ' TransactionType is given its spaced wire text, not the enum member name, and BirthDate
        ' comes after IdentityDoc inside Buyer.
        Dim upload As TaxFreeFileUploadType = Read(
            "<TaxFreeFileUpload xmlns='" & Ns & "'>" &
            "<Seller><TaxRegistrationNumber>500000000</TaxRegistrationNumber><BusinessName>Loja</BusinessName></Seller>" &
            "<Buyer><Name>Jane</Name><IdentityDoc><Type>OUTRO</Type><Number>X1</Number></IdentityDoc><BirthDate>1980-05-01</BirthDate></Buyer>" &
            "<Refund><TransactionType>Com Liquidação de IVA</TransactionType><RefundableAmount>12.5</RefundableAmount>" &
            "<RefundCompany><TaxRegistrationNumber>510000000</TaxRegistrationNumber></RefundCompany></Refund>" &
            "<Invoice><ATCUD>ABCD-1</ATCUD><InvoiceType>FT</InvoiceType><InvoiceDate>2026-12-15</InvoiceDate>" &
            "<InvoiceLinesList><InvoiceLine><Quantity>2</Quantity><TaxBaseTotal>40</TaxBaseTotal>" &
            "<SerialNumbersList><SerialNumber>SN1</SerialNumber><SerialNumber>SN2</SerialNumber></SerialNumbersList></InvoiceLine></InvoiceLinesList></Invoice>" &
            "<Identifier>UPLOAD-1</Identifier></TaxFreeFileUpload>")
        
        Assert.Equal("Loja", upload.Seller.BusinessName)
        Assert.Equal(IdentityDocTypeType.OUTRO, upload.Buyer.IdentityDoc.Type)
        ' Reading sets a Specified flag to True when its element is present and leaves it False
        ' when the element is absent, as with RefundCompanyAutorization below.
        Assert.True(upload.Buyer.BirthDateSpecified)
        Assert.Equal(New Date(1980, 5, 1), upload.Buyer.BirthDate)
        Assert.True(upload.Refund.TransactionTypeSpecified)
        Assert.Equal(RefundTypeTransactionType.ComLiquidaçãodeIVA, upload.Refund.TransactionType)
        Assert.True(upload.Refund.RefundableAmountSpecified)
        Assert.Equal(12.5D, upload.Refund.RefundableAmount)
        Assert.False(upload.Refund.RefundCompany.RefundCompanyAutorizationSpecified)
        ' An ATCUD element reads back into Item as a plain String.
        Assert.Equal("ABCD-1", Assert.IsType(Of String)(upload.Invoice.Item))
        Assert.Equal(New Date(2026, 12, 15), upload.Invoice.InvoiceDate)
        Assert.Equal({"SN1", "SN2"}, upload.Invoice.InvoiceLinesList.Single().SerialNumbersList)
        Assert.Equal("UPLOAD-1", upload.Identifier)
    End Sub
    
    <Fact>
    Public Sub UnspecifiedValuesAreLeftOutAndReadBackAsUnspecified()
        ' These values are set, but their Specified flags stay False, so the serializer must omit
        ' their elements anyway.
        Dim upload As New TaxFreeFileUploadType() With {
            .Buyer = New BuyerType() With {.Name = "Jane", .BirthDate = New Date(1980, 5, 1)},
            .Refund = New RefundType() With {.TransactionType = RefundTypeTransactionType.ComLiquidaçãodeIVA, .RefundableAmount = 12.5D,
                .RefundCompany = New RefundCompanyType() With {.TaxRegistrationNumber = "510000000"}}}
        
        Dim doc As XDocument = Write(upload)
        Dim names As List(Of String) = UploadDocumentTests.Names(doc)
        Assert.DoesNotContain("BirthDate", names)
        Assert.DoesNotContain("TransactionType", names)
        Assert.DoesNotContain("RefundableAmount", names)
        Assert.DoesNotContain("RefundCompanyAutorization", names)
        
        ' Reading the document back must leave every flag False, because the elements are absent.
        Dim read As TaxFreeFileUploadType = UploadDocumentTests.Read(doc.ToString())
        Assert.False(read.Buyer.BirthDateSpecified)
        Assert.False(read.Refund.TransactionTypeSpecified)
        Assert.False(read.Refund.RefundableAmountSpecified)
    End Sub
    
    <Fact>
    Public Sub NothingMembersAndEntriesAreLeftOut()
        Dim upload As New TaxFreeFileUploadType() With {
            .Buyer = New BuyerType() With {.Name = "Jane"},
            .Invoice = New InvoiceType() With {.InvoiceLinesList = {Nothing, New InvoiceLineType() With {.SerialNumbersList = {"SN1", Nothing, "SN2"}}}}}
        
        Dim doc As XDocument = Write(upload)
        Dim names As List(Of String) = UploadDocumentTests.Names(doc)
        ' Each of these members is Nothing or never set, so no element of that name may appear
        ' anywhere.
        For Each name As String In {"Seller", "Refund", "Identifier", "IdentityDoc", "TaxRegistrationNumber", "ATCUD", "InvoiceIdentifiers", "CalculatedTaxes", "ProductClass"}
            Assert.DoesNotContain(name, names)
        Next
        Assert.Equal(1, names.Where(Function(n) n = "InvoiceLine").Count())
        Assert.Equal({"SN1", "SN2"}, doc.Descendants(XName.Get("SerialNumber", Ns)).Select(Function(e) e.Value))
    End Sub
    
    <Fact>
    Public Sub ItemElementFollowsRuntimeType()
        ' The same invoice object stays attached to upload, so each later change to Item shows in
        ' the next Write.
        Dim invoice As New InvoiceType() With {.Item = "ABCD-1"}
        Dim upload As New TaxFreeFileUploadType() With {.Invoice = invoice}
        Assert.Contains("ATCUD", Names(Write(upload)))
        
        invoice.Item = New InvoiceIdentifiersType() With {.InvoiceNo = "FT 1/1"}
        Assert.Contains("InvoiceIdentifiers", Names(Write(upload)))
        Assert.IsType(Of InvoiceIdentifiersType)(Read(Write(upload).ToString()).Invoice.Item)
        
        ' An Integer matches neither allowed type for Item, so Serialize throws
        ' InvalidOperationException.
        invoice.Item = 42
        Assert.Throws(Of InvalidOperationException)(Sub() Write(upload))
    End Sub
    
    <Fact>
    Public Sub EnumsAndDatesGoOutAsWireTexts()
        ' TransactionType is written only because its flag is set; RefundCompanyAutorization is
        ' given only its flag, yet it still writes a long fixed text.
        Dim upload As New TaxFreeFileUploadType() With {
            .Refund = New RefundType() With {.TransactionType = RefundTypeTransactionType.SemPagamentodeCauçãonemLiquidaçãodeIVA, .TransactionTypeSpecified = True,
                .RefundCompany = New RefundCompanyType() With {.RefundCompanyAutorizationSpecified = True}},
            .Invoice = New InvoiceType() With {.InvoiceDate = New Date(2026, 12, 15, 18, 30, 45)}}
        
        Dim doc As XDocument = Write(upload)
        ' Single also asserts that each queried name occurs exactly once in the document.
        Dim value = Function(name As String) doc.Descendants(XName.Get(name, Ns)).Single().Value
        Assert.Equal("Sem Pagamento de Caução nem Liquidação de IVA", value("TransactionType"))
        Assert.StartsWith("Declaro que autorizo a Autoridade Tributária e Aduaneira", value("RefundCompanyAutorization"))
        Assert.EndsWith("o montante exato a restituir ao Viajante", value("RefundCompanyAutorization"))
        ' The time of day set above is dropped, because InvoiceDate is written as a date-only
        ' text.
        Assert.Equal("2026-12-15", value("InvoiceDate"))
    End Sub
    
    <Fact>
    Public Sub UnknownEnumTextFailsReading()
        ' An enum member name is not a wire text, and XmlSerializer wraps the resulting reading
        ' error in an InvalidOperationException.
        Assert.Throws(Of InvalidOperationException)(Function() Read(
            "<TaxFreeFileUpload xmlns='" & Ns & "'><Refund><TransactionType>ComLiquidaçãodeIVA</TransactionType></Refund></TaxFreeFileUpload>"))
    End Sub
End Class
