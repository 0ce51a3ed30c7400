' Defines the object graph that XmlSerializer writes as, or reads from, a TaxFreeFileUpload
' document in the eTaxFree namespace of the Portuguese tax portal. A caller builds a
' TaxFreeFileUploadType and attaches a CompanyType seller, a BuyerType, a RefundType and an
' InvoiceType to it, with IdentityDocType, RefundCompanyType, CalculatedTaxType and
' InvoiceLineType nested below those. Every accessor only stores or returns its backing field.
' Element names, their order and the namespace come from the attributes and from member
' declaration order. Optional value-type members are gated by paired Specified flags, which the
' caller must set before serializing.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload"),  _
 System.Xml.Serialization.XmlRootAttribute("TaxFreeFileUpload", [Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload", IsNullable:=false)>  _
Partial Public Class TaxFreeFileUploadType
    
    ''' <summary>
    ''' Children of the root are written in member declaration order (Seller, Buyer, Refund,
    ''' Invoice, Identifier), so moving a property moves its element. A member left as Nothing is
    ''' omitted, not written as nil.
    ''' </summary>
    Private sellerField As CompanyType
    
    Private buyerField As BuyerType
    
    Private refundField As RefundType
    
    Private invoiceField As InvoiceType
    
    ''' <summary>
    ''' Identifier has no XmlAttribute marker, so it becomes a child element written after Invoice
    ''' rather than an attribute of the root.
    ''' </summary>
    Private identifierField As String
    
    Public Property Seller() As CompanyType
        Get
            Return Me.sellerField
        End Get
        Set
            Me.sellerField = value
        End Set
    End Property
    
    Public Property Buyer() As BuyerType
        Get
            Return Me.buyerField
        End Get
        Set
            Me.buyerField = value
        End Set
    End Property
    
    Public Property Refund() As RefundType
        Get
            Return Me.refundField
        End Get
        Set
            Me.refundField = value
        End Set
    End Property
    
    Public Property Invoice() As InvoiceType
        Get
            Return Me.invoiceField
        End Get
        Set
            Me.invoiceField = value
        End Set
    End Property
    
    Public Property Identifier() As String
        Get
            Return Me.identifierField
        End Get
        Set
            Me.identifierField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class CompanyType
    
    ''' <summary>
    ''' Seller identity: the tax number comes first, then BusinessName, and either one is dropped
    ''' from the XML when it is Nothing.
    ''' </summary>
    Private taxRegistrationNumberField As String
    
    Private businessNameField As String
    
    ''' <summary>
    ''' The String is typed as xs:integer in the output, so it should hold only an integer literal;
    ''' as a String it can hold any number of digits without the range limit of Long.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property TaxRegistrationNumber() As String
        Get
            Return Me.taxRegistrationNumberField
        End Get
        Set
            Me.taxRegistrationNumberField = value
        End Set
    End Property
    
    Public Property BusinessName() As String
        Get
            Return Me.businessNameField
        End Get
        Set
            Me.businessNameField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class InvoiceLineType
    
    ''' <summary>
    ''' One invoice line, written in the order ProductClass, ProductDescription, Quantity,
    ''' TaxBaseTotal, SerialNumbersList.
    ''' </summary>
    Private productClassField As String
    
    Private productDescriptionField As String
    
    ''' <summary>
    ''' Quantity and TaxBaseTotal have no Specified partner, so they are always written, and a line
    ''' left unset emits 0 for both. Decimals are formatted with the invariant culture, so 12.5 is
    ''' written as 12.5 whatever the machine locale is.
    ''' </summary>
    Private quantityField As Decimal
    
    Private taxBaseTotalField As Decimal
    
    Private serialNumbersListField() As String
    
    Public Property ProductClass() As String
        Get
            Return Me.productClassField
        End Get
        Set
            Me.productClassField = value
        End Set
    End Property
    
    Public Property ProductDescription() As String
        Get
            Return Me.productDescriptionField
        End Get
        Set
            Me.productDescriptionField = value
        End Set
    End Property
    
    Public Property Quantity() As Decimal
        Get
            Return Me.quantityField
        End Get
        Set
            Me.quantityField = value
        End Set
    End Property
    
    Public Property TaxBaseTotal() As Decimal
        Get
            Return Me.taxBaseTotalField
        End Get
        Set
            Me.taxBaseTotalField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This produces a SerialNumbersList wrapper with one SerialNumber child per string. A Nothing
    ''' array omits the wrapper, an empty array writes an empty wrapper, and Nothing entries are
    ''' skipped because IsNullable is False.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("SerialNumber", IsNullable:=false)>  _
    Public Property SerialNumbersList() As String()
        Get
            Return Me.serialNumbersListField
        End Get
        Set
            Me.serialNumbersListField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class CalculatedTaxType
    
    ''' <summary>
    ''' A percentage and amount pair. Both are Decimal without Specified flags, so both are always
    ''' written, 0 when unset.
    ''' </summary>
    Private taxPercentageField As Decimal
    
    Private taxAmountField As Decimal
    
    Public Property TaxPercentage() As Decimal
        Get
            Return Me.taxPercentageField
        End Get
        Set
            Me.taxPercentageField = value
        End Set
    End Property
    
    Public Property TaxAmount() As Decimal
        Get
            Return Me.taxAmountField
        End Get
        Set
            Me.taxAmountField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class InvoiceIdentifiersType
    
    ''' <summary>
    ''' Written only when an instance is assigned to InvoiceType.Item, which then emits an
    ''' InvoiceIdentifiers element holding InvoiceNo followed by HashTermination.
    ''' </summary>
    Private invoiceNoField As String
    
    Private hashTerminationField As String
    
    Public Property InvoiceNo() As String
        Get
            Return Me.invoiceNoField
        End Get
        Set
            Me.invoiceNoField = value
        End Set
    End Property
    
    Public Property HashTermination() As String
        Get
            Return Me.hashTerminationField
        End Get
        Set
            Me.hashTerminationField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class InvoiceType
    
    ''' <summary>
    ''' Typed as Object so that it can hold either of the two element choices declared on Item.
    ''' </summary>
    Private itemField As Object
    
    Private invoiceType1Field As String
    
    Private invoiceDateField As Date
    
    Private calculatedTaxesField() As CalculatedTaxType
    
    Private invoiceLinesListField() As InvoiceLineType
    
    ''' <summary>
    ''' The runtime type of the assigned object picks the element name: an
    ''' InvoiceIdentifiersType is written as InvoiceIdentifiers and a String as ATCUD. Any other
    ''' type makes serialization fail. When the value is Nothing, no element is written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceIdentifiers", GetType(InvoiceIdentifiersType)),  _
     System.Xml.Serialization.XmlElementAttribute("ATCUD", GetType(String))>  _
    Public Property Item() As Object
        Get
            Return Me.itemField
        End Get
        Set
            Me.itemField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The XML element is named InvoiceType, taken from the attribute and not from the property
    ''' name, so renaming the property leaves the output unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("InvoiceType")>  _
    Public Property InvoiceType1() As String
        Get
            Return Me.invoiceType1Field
        End Get
        Set
            Me.invoiceType1Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' The date data type writes only the year, month and day. Any time of day is dropped, and
    ''' reading the value back yields midnight. There is no Specified flag, so an unset field writes
    ''' the default Date value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property InvoiceDate() As Date
        Get
            Return Me.invoiceDateField
        End Get
        Set
            Me.invoiceDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This produces a CalculatedTaxes wrapper with one CalculatedTax child per entry, following
    ''' the same Nothing, empty and null-entry rules as the serial numbers list.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("CalculatedTax", IsNullable:=false)>  _
    Public Property CalculatedTaxes() As CalculatedTaxType()
        Get
            Return Me.calculatedTaxesField
        End Get
        Set
            Me.calculatedTaxesField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each InvoiceLineType becomes an InvoiceLine child of InvoiceLinesList. Because this is the
    ''' last member, the lines appear after the taxes.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("InvoiceLine", IsNullable:=false)>  _
    Public Property InvoiceLinesList() As InvoiceLineType()
        Get
            Return Me.invoiceLinesListField
        End Get
        Set
            Me.invoiceLinesListField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class RefundCompanyType
    
    ''' <summary>
    ''' The refund intermediary: a tax number typed as xs:integer plus an optional authorization
    ''' value.
    ''' </summary>
    Private taxRegistrationNumberField As String
    
    Private refundCompanyAutorizationField As RefundCompanyTypeRefundCompanyAutorization
    
    ''' <summary>
    ''' While this flag is False (its default), the RefundCompanyAutorization element is omitted
    ''' whatever the field holds. The enum has one member, so the field's default already equals
    ''' that member, and setting the flag to True is enough to emit it.
    ''' </summary>
    Private refundCompanyAutorizationFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property TaxRegistrationNumber() As String
        Get
            Return Me.taxRegistrationNumberField
        End Get
        Set
            Me.taxRegistrationNumberField = value
        End Set
    End Property
    
    Public Property RefundCompanyAutorization() As RefundCompanyTypeRefundCompanyAutorization
        Get
            Return Me.refundCompanyAutorizationField
        End Get
        Set
            Me.refundCompanyAutorizationField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with its value by
    ''' the name pattern PropertyNameSpecified, so renaming either one breaks the pairing. On
    ''' reading, the serializer sets the flag to True when the element is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RefundCompanyAutorizationSpecified() As Boolean
        Get
            Return Me.refundCompanyAutorizationFieldSpecified
        End Get
        Set
            Me.refundCompanyAutorizationFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class RefundType
    
    ''' <summary>
    ''' An enum field defaults to its first member, ComPagamentodeCaução, so an unset value cannot
    ''' be told apart from that choice. The Specified flag decides whether the element is written at
    ''' all.
    ''' </summary>
    Private transactionTypeField As RefundTypeTransactionType
    
    Private transactionTypeFieldSpecified As Boolean
    
    Private refundableAmountField As Decimal
    
    ''' <summary>
    ''' With RefundableAmount set to 15.30 but this flag left False, no RefundableAmount element is
    ''' written. Both must be set together.
    ''' </summary>
    Private refundableAmountFieldSpecified As Boolean
    
    ''' <summary>
    ''' RefundCompany is a reference type, so it is simply omitted when Nothing and needs no
    ''' Specified flag.
    ''' </summary>
    Private refundCompanyField As RefundCompanyType
    
    Public Property TransactionType() As RefundTypeTransactionType
        Get
            Return Me.transactionTypeField
        End Get
        Set
            Me.transactionTypeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property TransactionTypeSpecified() As Boolean
        Get
            Return Me.transactionTypeFieldSpecified
        End Get
        Set
            Me.transactionTypeFieldSpecified = value
        End Set
    End Property
    
    Public Property RefundableAmount() As Decimal
        Get
            Return Me.refundableAmountField
        End Get
        Set
            Me.refundableAmountField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property RefundableAmountSpecified() As Boolean
        Get
            Return Me.refundableAmountFieldSpecified
        End Get
        Set
            Me.refundableAmountFieldSpecified = value
        End Set
    End Property
    
    Public Property RefundCompany() As RefundCompanyType
        Get
            Return Me.refundCompanyField
        End Get
        Set
            Me.refundCompanyField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class IdentityDocType
    
    ''' <summary>
    ''' Type is an enum with no Specified flag, so it is always written and defaults to PASSAPORTE
    ''' when never assigned.
    ''' </summary>
    Private typeField As IdentityDocTypeType
    
    Private numberField As String
    
    Private countryCodeField As String
    
    Public Property Type() As IdentityDocTypeType
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    Public Property Number() As String
        Get
            Return Me.numberField
        End Get
        Set
            Me.numberField = value
        End Set
    End Property
    
    Public Property CountryCode() As String
        Get
            Return Me.countryCodeField
        End Get
        Set
            Me.countryCodeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Partial Public Class BuyerType
    
    ''' <summary>
    ''' Buyer data, written in the order Name, IdentityDoc, ResidenceCountryCode,
    ''' TaxRegistrationNumber, BirthDate. Strings and IdentityDoc are omitted when Nothing.
    ''' </summary>
    Private nameField As String
    
    Private identityDocField As IdentityDocType
    
    Private residenceCountryCodeField As String
    
    Private taxRegistrationNumberField As String
    
    Private birthDateField As Date
    
    Private birthDateFieldSpecified As Boolean
    
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    Public Property IdentityDoc() As IdentityDocType
        Get
            Return Me.identityDocField
        End Get
        Set
            Me.identityDocField = value
        End Set
    End Property
    
    Public Property ResidenceCountryCode() As String
        Get
            Return Me.residenceCountryCodeField
        End Get
        Set
            Me.residenceCountryCodeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same xs:integer typing as the seller and refund-company tax numbers: digits only, kept as
    ''' text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property TaxRegistrationNumber() As String
        Get
            Return Me.taxRegistrationNumberField
        End Get
        Set
            Me.taxRegistrationNumberField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as a date only, with no time part, and only when BirthDateSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property BirthDate() As Date
        Get
            Return Me.birthDateField
        End Get
        Set
            Me.birthDateField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Defaults to False, so a buyer whose BirthDate was assigned but whose flag was not set has no
    ''' BirthDate element in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property BirthDateSpecified() As Boolean
        Get
            Return Me.birthDateFieldSpecified
        End Get
        Set
            Me.birthDateFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' AnonymousType marks this enum as defined inline in the schema. Its members carry no XmlEnum
''' text, so their identifiers PASSAPORTE and OUTRO are the exact strings written and expected.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Public Enum IdentityDocTypeType
    
    PASSAPORTE
    
    OUTRO
End Enum

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Public Enum RefundCompanyTypeRefundCompanyAutorization
    
    ''' <summary>
    ''' The single member's XML text is the full sentence in the attribute, joined from three
    ''' literal pieces with &amp; _. Only the joined text matters. Reading XML whose text differs by
    ''' even an accent or a space fails with InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("Declaro que autorizo a Autoridade Tributária e Aduaneira a disponibilizar ao Intermediár"& _ 
        "io Financeiro identificado na presente comunicação, o montante exato a restitui"& _ 
        "r ao Viajante")>  _
    DeclaroqueautorizoaAutoridadeTributáriaeAduaneiraadisponibilizaraoIntermediárioFinanceiroidentificadonapresentecomunicaçãoomontanteexatoarestituiraoViajante
End Enum

''' <summary>
''' Each member maps to XmlEnum text containing spaces and accented letters, and that text, not the
''' identifier, is what appears in the XML. Unknown text makes deserialization fail.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://servicos.portaldasfinancas.gov.pt/eTaxFree/TaxFreeFileUpload")>  _
Public Enum RefundTypeTransactionType
    
    ''' <summary>
    ''' The identifier is the XML text with its spaces removed. Editing the attribute string changes
    ''' the output even if the identifier stays the same.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("Com Pagamento de Caução")>  _
    ComPagamentodeCaução
    
    <System.Xml.Serialization.XmlEnumAttribute("Com Liquidação de IVA")>  _
    ComLiquidaçãodeIVA
    
    ''' <summary>
    ''' This is the third transaction choice, and it is emitted only when
    ''' RefundType.TransactionTypeSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlEnumAttribute("Sem Pagamento de Caução nem Liquidação de IVA")>  _
    SemPagamentodeCauçãonemLiquidaçãodeIVA
End Enum
