// The classes of the UBL 2.1 invoice schema (OASIS) that UblService fills, in the element order of
// the schema, serialised with XmlSerializer into the Invoice-2, cac and cbc namespaces.
using System;
using System.Xml.Serialization;

namespace UBL.Domain
{
    internal static class UblNamespaces
    {
        public const string Invoice = "urn:oasis:names:specification:ubl:schema:xsd:Invoice-2";
        public const string Cbc = "urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-2";
        public const string Cac = "urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-2";
    }

    public abstract class IdentifierType
    {
        [XmlAttribute(DataType = "normalizedString")] public string schemeID { get; set; }
        [XmlText(DataType = "normalizedString")] public string Value { get; set; }
    }

    public abstract class CodeType
    {
        [XmlAttribute(DataType = "normalizedString")] public string listID { get; set; }
        [XmlAttribute(DataType = "normalizedString")] public string listAgencyID { get; set; }
        [XmlText(DataType = "normalizedString")] public string Value { get; set; }
    }

    public abstract class TextType
    {
        [XmlText] public string Value { get; set; }
    }

    public abstract class NameType
    {
        [XmlText] public string Value { get; set; }
    }

    public abstract class DateType
    {
        [XmlText(DataType = "date")] public DateTime Value { get; set; }
    }

    public abstract class AmountType
    {
        [XmlAttribute(DataType = "normalizedString")] public string currencyID { get; set; }
        [XmlText] public decimal Value { get; set; }
    }

    public abstract class QuantityType
    {
        [XmlAttribute(DataType = "normalizedString")] public string unitCode { get; set; }
        [XmlText] public decimal Value { get; set; }
    }

    public abstract class IndicatorType
    {
        [XmlText] public bool Value { get; set; }
    }

    public abstract class NumericType
    {
        [XmlText] public decimal Value { get; set; }
    }

    public abstract class BinaryObjectType
    {
        [XmlAttribute(DataType = "normalizedString")] public string mimeCode { get; set; }
        [XmlAttribute(DataType = "normalizedString")] public string filename { get; set; }
        [XmlText(DataType = "base64Binary")] public byte[] Value { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class IDType : IdentifierType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class CustomizationIDType : IdentifierType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class ProfileIDType : IdentifierType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class CompanyIDType : IdentifierType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class InvoiceTypeCodeType : CodeType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class DocumentCurrencyCodeType : CodeType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class IdentificationCodeType : CodeType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class PaymentMeansCodeType : CodeType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class TaxExemptionReasonCodeType : CodeType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class BuyerReferenceType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class DocumentDescriptionType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class StreetNameType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class CityNameType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class PostalZoneType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class TelephoneType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class ElectronicMailType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class PostboxType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class AllowanceChargeReasonType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class NoteType : TextType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class NameType1 : NameType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class RegistrationNameType : NameType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class IssueDateType : DateType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class DueDateType : DateType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class StartDateType : DateType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class EndDateType : DateType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class AmountType2 : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class LineExtensionAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class TaxExclusiveAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class TaxInclusiveAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class AllowanceTotalAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class ChargeTotalAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class PayableAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class TaxAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class TaxableAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class PriceAmountType : AmountType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class InvoicedQuantityType : QuantityType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class BaseQuantityType : QuantityType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class ChargeIndicatorType : IndicatorType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class PercentType1 : NumericType { }

    [XmlType(Namespace = UblNamespaces.Cbc)]
    public class EmbeddedDocumentBinaryObjectType : BinaryObjectType { }

    [XmlType(Namespace = UblNamespaces.Invoice)]
    [XmlRoot("Invoice", Namespace = UblNamespaces.Invoice, IsNullable = false)]
    public class InvoiceType
    {
        [XmlElement("CustomizationID", Namespace = UblNamespaces.Cbc)] public CustomizationIDType CustomizationID { get; set; }
        [XmlElement("ProfileID", Namespace = UblNamespaces.Cbc)] public ProfileIDType ProfileID { get; set; }
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
        [XmlElement("IssueDate", Namespace = UblNamespaces.Cbc)] public IssueDateType IssueDate { get; set; }
        [XmlElement("DueDate", Namespace = UblNamespaces.Cbc)] public DueDateType DueDate { get; set; }
        [XmlElement("InvoiceTypeCode", Namespace = UblNamespaces.Cbc)] public InvoiceTypeCodeType InvoiceTypeCode { get; set; }
        [XmlElement("Note", Namespace = UblNamespaces.Cbc)] public NoteType[] Note { get; set; }
        [XmlElement("DocumentCurrencyCode", Namespace = UblNamespaces.Cbc)] public DocumentCurrencyCodeType DocumentCurrencyCode { get; set; }
        [XmlElement("BuyerReference", Namespace = UblNamespaces.Cbc)] public BuyerReferenceType BuyerReference { get; set; }
        [XmlElement("InvoicePeriod", Namespace = UblNamespaces.Cac)] public PeriodType[] InvoicePeriod { get; set; }
        [XmlElement("AdditionalDocumentReference", Namespace = UblNamespaces.Cac)] public DocumentReferenceType[] AdditionalDocumentReference { get; set; }
        [XmlElement("AccountingSupplierParty", Namespace = UblNamespaces.Cac)] public SupplierPartyType AccountingSupplierParty { get; set; }
        [XmlElement("AccountingCustomerParty", Namespace = UblNamespaces.Cac)] public CustomerPartyType AccountingCustomerParty { get; set; }
        [XmlElement("PaymentMeans", Namespace = UblNamespaces.Cac)] public PaymentMeansType[] PaymentMeans { get; set; }
        [XmlElement("PaymentTerms", Namespace = UblNamespaces.Cac)] public PaymentTermsType[] PaymentTerms { get; set; }
        [XmlElement("AllowanceCharge", Namespace = UblNamespaces.Cac)] public AllowanceChargeType[] AllowanceCharge { get; set; }
        [XmlElement("TaxTotal", Namespace = UblNamespaces.Cac)] public TaxTotalType[] TaxTotal { get; set; }
        [XmlElement("LegalMonetaryTotal", Namespace = UblNamespaces.Cac)] public MonetaryTotalType LegalMonetaryTotal { get; set; }
        [XmlElement("InvoiceLine", Namespace = UblNamespaces.Cac)] public InvoiceLineType[] InvoiceLine { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PeriodType
    {
        [XmlElement("StartDate", Namespace = UblNamespaces.Cbc)] public StartDateType StartDate { get; set; }
        [XmlElement("EndDate", Namespace = UblNamespaces.Cbc)] public EndDateType EndDate { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class DocumentReferenceType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
        [XmlElement("DocumentDescription", Namespace = UblNamespaces.Cbc)] public DocumentDescriptionType[] DocumentDescription { get; set; }
        [XmlElement("Attachment", Namespace = UblNamespaces.Cac)] public AttachmentType Attachment { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class AttachmentType
    {
        [XmlElement("EmbeddedDocumentBinaryObject", Namespace = UblNamespaces.Cbc)] public EmbeddedDocumentBinaryObjectType EmbeddedDocumentBinaryObject { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class SupplierPartyType
    {
        [XmlElement("Party", Namespace = UblNamespaces.Cac)] public PartyType Party { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class CustomerPartyType
    {
        [XmlElement("Party", Namespace = UblNamespaces.Cac)] public PartyType Party { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PartyType
    {
        [XmlElement("PartyIdentification", Namespace = UblNamespaces.Cac)] public PartyIdentificationType[] PartyIdentification { get; set; }
        [XmlElement("PartyName", Namespace = UblNamespaces.Cac)] public PartyNameType[] PartyName { get; set; }
        [XmlElement("PostalAddress", Namespace = UblNamespaces.Cac)] public AddressType PostalAddress { get; set; }
        [XmlElement("PartyTaxScheme", Namespace = UblNamespaces.Cac)] public PartyTaxSchemeType[] PartyTaxScheme { get; set; }
        [XmlElement("PartyLegalEntity", Namespace = UblNamespaces.Cac)] public PartyLegalEntityType[] PartyLegalEntity { get; set; }
        [XmlElement("Contact", Namespace = UblNamespaces.Cac)] public ContactType Contact { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PartyIdentificationType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PartyNameType
    {
        [XmlElement("Name", Namespace = UblNamespaces.Cbc)] public NameType1 Name { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class AddressType
    {
        [XmlElement("Postbox", Namespace = UblNamespaces.Cbc)] public PostboxType Postbox { get; set; }
        [XmlElement("StreetName", Namespace = UblNamespaces.Cbc)] public StreetNameType StreetName { get; set; }
        [XmlElement("CityName", Namespace = UblNamespaces.Cbc)] public CityNameType CityName { get; set; }
        [XmlElement("PostalZone", Namespace = UblNamespaces.Cbc)] public PostalZoneType PostalZone { get; set; }
        [XmlElement("Country", Namespace = UblNamespaces.Cac)] public CountryType Country { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class CountryType
    {
        [XmlElement("IdentificationCode", Namespace = UblNamespaces.Cbc)] public IdentificationCodeType IdentificationCode { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PartyTaxSchemeType
    {
        [XmlElement("CompanyID", Namespace = UblNamespaces.Cbc)] public CompanyIDType CompanyID { get; set; }
        [XmlElement("TaxScheme", Namespace = UblNamespaces.Cac)] public TaxSchemeType TaxScheme { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PartyLegalEntityType
    {
        [XmlElement("RegistrationName", Namespace = UblNamespaces.Cbc)] public RegistrationNameType RegistrationName { get; set; }
        [XmlElement("CompanyID", Namespace = UblNamespaces.Cbc)] public CompanyIDType CompanyID { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class ContactType
    {
        [XmlElement("Telephone", Namespace = UblNamespaces.Cbc)] public TelephoneType Telephone { get; set; }
        [XmlElement("ElectronicMail", Namespace = UblNamespaces.Cbc)] public ElectronicMailType ElectronicMail { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PaymentMeansType
    {
        [XmlElement("PaymentMeansCode", Namespace = UblNamespaces.Cbc)] public PaymentMeansCodeType PaymentMeansCode { get; set; }
        [XmlElement("PayeeFinancialAccount", Namespace = UblNamespaces.Cac)] public FinancialAccountType PayeeFinancialAccount { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class FinancialAccountType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
        [XmlElement("FinancialInstitutionBranch", Namespace = UblNamespaces.Cac)] public BranchType FinancialInstitutionBranch { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class BranchType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PaymentTermsType
    {
        [XmlElement("Note", Namespace = UblNamespaces.Cbc)] public NoteType[] Note { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class AllowanceChargeType
    {
        [XmlElement("ChargeIndicator", Namespace = UblNamespaces.Cbc)] public ChargeIndicatorType ChargeIndicator { get; set; }
        [XmlElement("AllowanceChargeReason", Namespace = UblNamespaces.Cbc)] public AllowanceChargeReasonType[] AllowanceChargeReason { get; set; }
        [XmlElement("Amount", Namespace = UblNamespaces.Cbc)] public AmountType2 Amount { get; set; }
        [XmlElement("TaxCategory", Namespace = UblNamespaces.Cac)] public TaxCategoryType[] TaxCategory { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class TaxCategoryType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
        [XmlElement("Percent", Namespace = UblNamespaces.Cbc)] public PercentType1 Percent { get; set; }
        [XmlElement("TaxExemptionReasonCode", Namespace = UblNamespaces.Cbc)] public TaxExemptionReasonCodeType TaxExemptionReasonCode { get; set; }
        [XmlElement("TaxScheme", Namespace = UblNamespaces.Cac)] public TaxSchemeType TaxScheme { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class TaxSchemeType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class MonetaryTotalType
    {
        [XmlElement("LineExtensionAmount", Namespace = UblNamespaces.Cbc)] public LineExtensionAmountType LineExtensionAmount { get; set; }
        [XmlElement("TaxExclusiveAmount", Namespace = UblNamespaces.Cbc)] public TaxExclusiveAmountType TaxExclusiveAmount { get; set; }
        [XmlElement("TaxInclusiveAmount", Namespace = UblNamespaces.Cbc)] public TaxInclusiveAmountType TaxInclusiveAmount { get; set; }
        [XmlElement("AllowanceTotalAmount", Namespace = UblNamespaces.Cbc)] public AllowanceTotalAmountType AllowanceTotalAmount { get; set; }
        [XmlElement("ChargeTotalAmount", Namespace = UblNamespaces.Cbc)] public ChargeTotalAmountType ChargeTotalAmount { get; set; }
        [XmlElement("PayableAmount", Namespace = UblNamespaces.Cbc)] public PayableAmountType PayableAmount { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class InvoiceLineType
    {
        [XmlElement("ID", Namespace = UblNamespaces.Cbc)] public IDType ID { get; set; }
        [XmlElement("Note", Namespace = UblNamespaces.Cbc)] public NoteType[] Note { get; set; }
        [XmlElement("InvoicedQuantity", Namespace = UblNamespaces.Cbc)] public InvoicedQuantityType InvoicedQuantity { get; set; }
        [XmlElement("LineExtensionAmount", Namespace = UblNamespaces.Cbc)] public LineExtensionAmountType LineExtensionAmount { get; set; }
        [XmlElement("Item", Namespace = UblNamespaces.Cac)] public ItemType Item { get; set; }
        [XmlElement("Price", Namespace = UblNamespaces.Cac)] public PriceType Price { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class ItemType
    {
        [XmlElement("Name", Namespace = UblNamespaces.Cbc)] public NameType1 Name { get; set; }
        [XmlElement("ClassifiedTaxCategory", Namespace = UblNamespaces.Cac)] public TaxCategoryType[] ClassifiedTaxCategory { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class PriceType
    {
        [XmlElement("PriceAmount", Namespace = UblNamespaces.Cbc)] public PriceAmountType PriceAmount { get; set; }
        [XmlElement("BaseQuantity", Namespace = UblNamespaces.Cbc)] public BaseQuantityType BaseQuantity { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class TaxTotalType
    {
        [XmlElement("TaxAmount", Namespace = UblNamespaces.Cbc)] public TaxAmountType TaxAmount { get; set; }
        [XmlElement("TaxSubtotal", Namespace = UblNamespaces.Cac)] public TaxSubtotalType[] TaxSubtotal { get; set; }
    }

    [XmlType(Namespace = UblNamespaces.Cac)]
    public class TaxSubtotalType
    {
        [XmlElement("TaxableAmount", Namespace = UblNamespaces.Cbc)] public TaxableAmountType TaxableAmount { get; set; }
        [XmlElement("TaxAmount", Namespace = UblNamespaces.Cbc)] public TaxAmountType TaxAmount { get; set; }
        [XmlElement("TaxCategory", Namespace = UblNamespaces.Cac)] public TaxCategoryType TaxCategory { get; set; }
    }
}
