using System.Xml.Serialization;

namespace BRANODEX.Connect.Yuki.Services.AccountingInfo
{
    // The data types of the AccountingInfo web service that its operations take or return and that no
    // other file holds; the connector reads none of their members.

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class GlAccount
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class AdministrationPeriod
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class AccountStartBalance
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class TransactionInfo
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class TransactionDocument
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class Transaction
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class TransactionSearch
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class ProjectBalance
    {
    }

    [XmlType(Namespace = "http://www.theyukicompany.com/")]
    public class Project
    {
    }
}
