using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace BRANODEX.SBR
{
    /// <summary>
    /// Eén element uit de SBR rapport datadefinitie: wat het element is (naam, type, scenario) en waar
    /// de waarde vandaan komt (de *Parameters). De ValuePeriode waarden worden door SbrDataService gevuld.
    /// </summary>
    [Serializable]
    [DataContract]
    public class PmSbrElement
    {
        /// <summary>
        /// Versie van de datadefinitie die deze client begrijpt; de SbrReportsService weigert een andere versie.
        /// </summary>
        public static int Version = 1;

        public PmSbrElement()
        {
        }

        /// <summary>
        /// Kopie van de definitie van het element, zonder waarden en zonder kinderen.
        /// </summary>
        public PmSbrElement(PmSbrElement pmSbrElement)
        {
            this.ID = pmSbrElement.ID;
            this.ParentID = pmSbrElement.ParentID;
            this.ElementName = pmSbrElement.ElementName;
            this.Prefix = pmSbrElement.Prefix;
            this.SbrType = pmSbrElement.SbrType;
            this.PmType = pmSbrElement.PmType;
            this.DataType = pmSbrElement.DataType;
            this.Decimals = pmSbrElement.Decimals;
            this.FixedValue = pmSbrElement.FixedValue;
            this.HasPeriod2 = pmSbrElement.HasPeriod2;
            this.HasPeriod3 = pmSbrElement.HasPeriod3;
            this.IsSubScenarioPeriod2 = pmSbrElement.IsSubScenarioPeriod2;
            this.IsSeparateOnlyWhenConsolidated = pmSbrElement.IsSeparateOnlyWhenConsolidated;
            this.IsConsolidatedOnlyWhenConsolidated = pmSbrElement.IsConsolidatedOnlyWhenConsolidated;
            this.IsDataKey = pmSbrElement.IsDataKey;
            this.ScenarioTypes = pmSbrElement.ScenarioTypes;
            this.GrondslagTypes = pmSbrElement.GrondslagTypes;
            this.JaarrekeningTypes = pmSbrElement.JaarrekeningTypes;
            this.RechtsvormTypes = pmSbrElement.RechtsvormTypes;
            this.SubScenario = pmSbrElement.SubScenario;
            this.ValueConverters = pmSbrElement.ValueConverters;
            this.EntityParameters = pmSbrElement.EntityParameters;
            this.TordeLixParameters = pmSbrElement.TordeLixParameters;
            this.LeningParameters = pmSbrElement.LeningParameters;
            this.SqlQueryParameters = pmSbrElement.SqlQueryParameters;
            this.SamengesteldeTekstParameters = pmSbrElement.SamengesteldeTekstParameters;
            this.PmReportSpecificatiesParameters = pmSbrElement.PmReportSpecificatiesParameters;
            this.SbrSpecificatieParameters = pmSbrElement.SbrSpecificatieParameters;
            this.ContactpersoonFunctieParameters = pmSbrElement.ContactpersoonFunctieParameters;
            this.OverigParameters = pmSbrElement.OverigParameters;
        }

        [DataMember] public int ID { get; set; }
        [DataMember] public int? ParentID { get; set; }
        [DataMember] public string ElementName { get; set; }
        [DataMember] public string Prefix { get; set; }
        [DataMember] public SbrType SbrType { get; set; }
        [DataMember] public PmType PmType { get; set; }
        [DataMember] public DataType DataType { get; set; }
        [DataMember] public string Decimals { get; set; }
        [DataMember] public string FixedValue { get; set; }
        [DataMember] public bool HasPeriod2 { get; set; }
        [DataMember] public bool HasPeriod3 { get; set; }
        [DataMember] public bool IsSubScenarioPeriod2 { get; set; }
        [DataMember] public bool IsSeparateOnlyWhenConsolidated { get; set; }
        [DataMember] public bool IsConsolidatedOnlyWhenConsolidated { get; set; }
        [DataMember] public bool IsDataKey { get; set; }
        [DataMember] public List<int> ScenarioTypes { get; set; } = new List<int>();
        [DataMember] public List<int> GrondslagTypes { get; set; } = new List<int>();
        [DataMember] public List<int> JaarrekeningTypes { get; set; } = new List<int>();
        [DataMember] public List<int> RechtsvormTypes { get; set; } = new List<int>();
        [DataMember] public List<PmSbrSubScenario> SubScenario { get; set; }
        [DataMember] public List<ValueConverter> ValueConverters { get; set; }
        [DataMember] public EntityParameters EntityParameters { get; set; }
        [DataMember] public TordeLixParameters TordeLixParameters { get; set; }
        [DataMember] public LeningParameters LeningParameters { get; set; }
        [DataMember] public SqlQueryParameters SqlQueryParameters { get; set; }
        [DataMember] public SamengesteldeTekstParameters SamengesteldeTekstParameters { get; set; }
        [DataMember] public List<PmReportSpecificatieParameters> PmReportSpecificatiesParameters { get; set; }
        [DataMember] public SbrSpecificatieParameters SbrSpecificatieParameters { get; set; }
        [DataMember] public ContactpersoonFunctieParameters ContactpersoonFunctieParameters { get; set; }
        [DataMember] public OverigParameters OverigParameters { get; set; }

        public List<PmSbrElement> Children { get; set; }
        public string ValuePeriod1 { get; set; }
        public string ValuePeriod2 { get; set; }
        public string ValuePeriod3 { get; set; }

        /// <summary>
        /// Zet de platte lijst om naar de elementen zonder ouder, elk met zijn kinderen (ParentID) in Children.
        /// </summary>
        public static List<PmSbrElement> GetPmSbrElementenParentsWithChildren(List<PmSbrElement> pmSbrElementen)
        {
            List<PmSbrElement> parents = pmSbrElementen.Where(p => p.ParentID == null).ToList();
            foreach (PmSbrElement parent in parents)
            {
                List<PmSbrElement> children = pmSbrElementen.Where(c => c.ParentID == parent.ID).ToList();
                parent.Children = children.Count == 0 ? null : children;
            }
            return parents;
        }
    }

    [Serializable]
    [DataContract]
    public class PmSbrSubScenario
    {
        [DataMember] public string DimensionName { get; set; }
        [DataMember] public string DimensionPrefix { get; set; }
        [DataMember] public string MemberName { get; set; }
        [DataMember] public string MemberPrefix { get; set; }
    }

    [Serializable]
    [DataContract]
    public class ValueConverter
    {
        [DataMember] public string Input { get; set; }
        [DataMember] public string Output { get; set; }
    }

    [Serializable]
    [DataContract]
    public class EntityParameters
    {
        [DataMember] public string PropertyName { get; set; }
    }

    [Serializable]
    [DataContract]
    public class TordeLixParameters
    {
        [DataMember] public string Subcodes { get; set; }
        [DataMember] public string SubcodesNegeren { get; set; }
        [DataMember] public bool IsCredit { get; set; }
        [DataMember] public TordeLixType TordeLixType { get; set; }
    }

    [Serializable]
    [DataContract]
    public class LeningParameters
    {
        [DataMember] public List<int> CategorieIDs { get; set; } = new List<int>();
        [DataMember] public LeningOnderdeel LeningOnderdeel { get; set; }
    }

    [Serializable]
    [DataContract]
    public class SqlQueryParameters
    {
        [DataMember] public string Tabel { get; set; }
        [DataMember] public string Kolom { get; set; }
        [DataMember] public string Tabel2 { get; set; }
        [DataMember] public string Kolom2 { get; set; }
        [DataMember] public string ForeignKey { get; set; }
        [DataMember] public string ExtraWhere { get; set; }
    }

    [Serializable]
    [DataContract]
    public class SamengesteldeTekstParameters
    {
        [DataMember] public SamengesteldeTekstType SamengesteldeTekstType { get; set; }
    }

    [Serializable]
    [DataContract]
    public class PmReportSpecificatieParameters
    {
        [DataMember] public int TenBehoeveVanID { get; set; }
        [DataMember] public int SubID { get; set; }
    }

    [Serializable]
    [DataContract]
    public class SbrSpecificatieParameters
    {
        [DataMember] public int TypeID { get; set; }
        [DataMember] public int SubID { get; set; }
    }

    [Serializable]
    [DataContract]
    public class ContactpersoonFunctieParameters
    {
        [DataMember] public List<int> FunctieIDs { get; set; }
    }

    [Serializable]
    [DataContract]
    public class OverigParameters
    {
        [DataMember] public int OverigID { get; set; }
    }
}
