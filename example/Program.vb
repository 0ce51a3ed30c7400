''' <summary>
''' Builds one sample upload document in memory, serializes it to XML with XmlSerializer, prints the
''' text, then deserializes that text and prints a few fields from the copy. The round trip shows
''' what the XML mapping writes and reads back.
''' </summary>
Module Program
    
    Sub Main()
        Dim upload As New TaxFreeFileUploadType()
        upload.Seller = New CompanyType() With {.TaxRegistrationNumber = "500000000", .BusinessName = "Loja Exemplo"}
        upload.Buyer = New BuyerType() With {.Name = "Jane Doe", .ResidenceCountryCode = "US",
            .IdentityDoc = New IdentityDocType() With {.Type = IdentityDocTypeType.PASSAPORTE, .Number = "X1234567", .CountryCode = "US"}}
        ' Item is given a String, so the invoice is written with an ATCUD element instead of an
        ' InvoiceIdentifiers element.
        upload.Invoice = New InvoiceType() With {.Item = "ABCD1234-42", .InvoiceType1 = "FT", .InvoiceDate = New Date(2026, 12, 15),
            .InvoiceLinesList = {
                New InvoiceLineType() With {.ProductClass = "A", .ProductDescription = "Watch", .Quantity = 1D, .TaxBaseTotal = 250D},
                New InvoiceLineType() With {.ProductClass = "B", .ProductDescription = "Scarf", .Quantity = 2D, .TaxBaseTotal = 40D}}}
        upload.Identifier = "UPLOAD-1"
        
        Dim serializer As New XmlSerializer(GetType(TaxFreeFileUploadType))
        Dim writer As New StringWriter()
        serializer.Serialize(writer, upload)
        Dim xml As String = writer.ToString()
        Console.WriteLine(xml)
        
        Dim read As TaxFreeFileUploadType = CType(serializer.Deserialize(New StringReader(xml)), TaxFreeFileUploadType)
        Console.WriteLine()
        Console.WriteLine("Seller: " & read.Seller.BusinessName)
        Console.WriteLine("Buyer: " & read.Buyer.Name)
        ' Item is loosely typed so it can hold either kind of invoice identifier, so it is
        ' converted before it is joined to the text.
        Console.WriteLine("ATCUD: " & CStr(read.Invoice.Item))
        Console.WriteLine("Invoice date: " & read.Invoice.InvoiceDate.ToString("yyyy-MM-dd"))
        Console.WriteLine("Lines: " & read.Invoice.InvoiceLinesList.Length)
    End Sub
End Module
