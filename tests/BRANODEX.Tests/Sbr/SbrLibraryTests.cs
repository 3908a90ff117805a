using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Xml;
using BRANODEX.Domain;
using BRANODEX.SBR;
using Xunit;

namespace BRANODEX.Tests.Sbr
{
    public class SbrLibraryTests
    {
        private static string Signature(string policy, string formats, string references = "") =>
            "<Signature xmlns='http://www.w3.org/2000/09/xmldsig#' xmlns:x='http://uri.etsi.org/01903/v1.3.2/'><SignedInfo>" + references +
            "</SignedInfo><Object><x:QualifyingProperties><x:SignedProperties><x:SignedSignatureProperties><x:SignaturePolicyIdentifier><x:SignaturePolicyId><x:SigPolicyId><x:Identifier>" + policy +
            "</x:Identifier></x:SigPolicyId></x:SignaturePolicyId></x:SignaturePolicyIdentifier></x:SignedSignatureProperties><x:SignedDataObjectProperties>" + formats +
            Commitment("proof-of-integrity-of-the-object-for-which-the-practitioner-expresses-an-opinion", "#r-1") +
            Commitment("proof-of-intent-of-practitioner-to-add-a-copy-of-the-opinion", "#r-2") +
            "</x:SignedDataObjectProperties></x:SignedProperties></x:QualifyingProperties></Object></Signature>";

        private static string Commitment(string type, string reference) =>
            "<x:CommitmentTypeIndication><x:CommitmentTypeId><x:Identifier>urn:sbr:Signature-Policy:" + type + "</x:Identifier></x:CommitmentTypeId><x:ObjectReference>" + reference + "</x:ObjectReference></x:CommitmentTypeIndication>";

        private static string Format(string reference, string file) =>
            "<x:DataObjectFormat ObjectReference='" + reference + "'><x:ObjectIdentifier><x:Identifier>" + file + "</x:Identifier></x:ObjectIdentifier></x:DataObjectFormat>";

        [Fact]
        public void AssurancePackageSignatureNamesTheSignedFiles()
        {
            var checker = new DetachedSignatureChecker(Signature("urn:sbr:signature-policy:xml:2.0", Format("#r-1", "jaarrekening.xbrl") + Format("#r-2", "verklaring.xbrl")));

            Assert.True(checker.IsValid);
            Assert.Equal(DetachedSignatureChecker.SignaturePolicyVersion.V2, checker.PolicyVersion);
            Assert.Equal(("jaarrekening.xbrl", "verklaring.xbrl"), (checker.BestandsnaamJaarrekening, checker.BestandsnaamVerklaring));
        }

        [Fact]
        public void WithoutDataObjectFormatTheReferenceUriNamesTheFile()
        {
            var checker = new DetachedSignatureChecker(Signature("urn:sbr:signature-policy:xml:2.0", "",
                "<Reference Id='r-1' URI='a.xbrl'/><Reference Id='r-2' URI='b.xbrl'/>"));

            Assert.True(checker.IsValid);
            Assert.Equal(("a.xbrl", "b.xbrl"), (checker.BestandsnaamJaarrekening, checker.BestandsnaamVerklaring));
        }

        [Theory]
        [InlineData("<geen xml", ResponseCheckSetAssurancePackage.CheckFailedDetachedSignatureNotAvailable)]
        [InlineData("V1", ResponseCheckSetAssurancePackage.CheckFailedDetachedSignatureInvalidFilename)]
        public void UnusableSignaturesAreRefused(string signature, ResponseCheckSetAssurancePackage expected)
        {
            if (signature == "V1")
                signature = Signature("urn:sbr:signature-policy:xml:1.0", Format("#r-1", "a.xbrl") + Format("#r-2", "b.xbrl"));

            var checker = new DetachedSignatureChecker(signature);

            Assert.False(checker.IsValid);
            Assert.Equal(expected, checker.ResponseCheckAssurancePackage);
        }

        [Theory]
        [InlineData("<x:ObjectReference>#r-1</x:ObjectReference>", "<x:AllSignedDataObjects/>")]
        [InlineData("proof-of-integrity-of-the-object-for-which-the-practitioner-expresses-an-opinion", "other")]
        [InlineData("proof-of-intent-of-practitioner-to-add-a-copy-of-the-opinion", "other")]
        public void ASignatureThatPointsAtNoReferenceOfAFileIsRefused(string part, string replacement)
        {
            var checker = new DetachedSignatureChecker(Signature("urn:sbr:signature-policy:xml:2.0", "",
                "<Reference Id='r-1' URI='a.xbrl'/><Reference Id='r-2' URI='b.xbrl'/>").Replace(part, replacement));

            Assert.False(checker.IsValid);
            Assert.Equal(ResponseCheckSetAssurancePackage.CheckFailedDetachedSignatureInvalidFilename, checker.ResponseCheckAssurancePackage);
        }

        [Fact]
        public void WusStatusTableSeparatesFinalCodes()
        {
            List<string> final = WusStatus.GetWusStatussenBasedOnFlowEnd(true);

            Assert.Equal(new[] { "500", "0", "210" }, final.Take(3));
            Assert.DoesNotContain("420", final);
            Assert.Contains("420", WusStatus.GetWusStatussenBasedOnFlowEnd(false));
        }

        private static SbrReportParameters Parameters(UitvragendePartij partij) => new SbrReportParameters
        {
            UitvragendePartij = partij,
            KvkNummer = "12345678",
            Omzetbelastingnummer = "NL001B01",
            Begindatum = new DateTime(2023, 1, 1),
            Einddatum = new DateTime(2023, 12, 31),
            SbrEntrypoint = new SupportedSbrEntrypoint { Entrypoint = "http://ep.xsd", FriendlyName = "Jaarrekening", TaxonomieJaar = 2023 }
        };

        [Fact]
        public void DataTransportHoldsTheReportValuesPerPeriod()
        {
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("nl-NL");
            var adt = new AcceptDataTransportService(Parameters(UitvragendePartij.KvK));

            adt.GetCommonParent(1, new List<int>()).AppendChild(adt.CreateDataElement("bw2_Rate", "12,5", null, DataType.DataTypePercentages));
            adt.GetCommonParent(2, new List<int> { (int)ScenarioTypes.E }).AppendChild(adt.CreateDataElement("bw2_Equity", "1000,4", "2", DataType.DataTypeAmounts));
            Assert.Null(adt.CreateDataElement("bw2_Leeg", "", null, DataType.DataTypeAmounts));

            var ns = new XmlNamespaceManager(adt.AcceptDoc.NameTable);
            ns.AddNamespace("d", "http://www.acc-sbr.nl/sbr/dataTransport/v1.1/2019-06-01");
            ns.AddNamespace("c", "http://www.acc-sbr.nl/sbr/common/v1.1/2019-06-01");
            XmlElement root = adt.AcceptDoc.DocumentElement;
            Assert.Equal("http://ep.xsd", root.SelectSingleNode("c:header/c:entrypoint", ns).InnerText);
            XmlNodeList groups = root.SelectNodes("d:dataLink/d:dataGroup", ns);
            Assert.Equal(2, groups.Count);
            Assert.Equal("12345678", groups[0].SelectSingleNode("c:entity", ns).InnerText);
            Assert.Equal("0.1250", groups[0].SelectSingleNode("d:dataElement/d:elementValue", ns).InnerText);
            Assert.Equal(("PREVIOUS", "2022-12-31"), (groups[1].SelectSingleNode("d:periodFilter", ns).InnerText, groups[1].SelectSingleNode("c:period/c:endDate", ns).InnerText));
            Assert.Equal("1000.40", groups[1].SelectSingleNode("d:dataGroup/d:dataElement/d:elementValue", ns).InnerText);
        }

        [Fact]
        public void VatReportsIdentifyTheEntityByVatNumber()
        {
            var adt = new AcceptDataTransportService(Parameters(UitvragendePartij.Omzetbelasting));

            XmlNode entity = adt.GetCommonParent(1, new List<int>()).FirstChild;

            Assert.Equal("NL001B01", entity.InnerText);
            Assert.Equal("www.belastingdienst.nl/omzetbelastingnummer", entity.Attributes["scheme"].Value);
        }

        [Fact]
        public void ASpecificationGivesItsTotalRuleAsANumber()
        {
            // The relation's data as SbrDataService.Create loads it, without the database: one valid specification of
            // work in progress (type 13) whose name is rule 1 and whose total (Telling) is rule 4.
            var specificatie = new SbrSpecificatie { TypeID = 13, Volgnummer = 1 };
            specificatie.SbrSpecificatieRegels.Add(new SbrSpecificatieRegel { SbrSpecificatie = specificatie, SubID = 1, Tekst = "Project A" });
            specificatie.SbrSpecificatieRegels.Add(new SbrSpecificatieRegel { SbrSpecificatie = specificatie, SubID = 4, Numeriek = 1234.5m });
            const BindingFlags Intern = BindingFlags.NonPublic | BindingFlags.Instance;
            var gegevens = typeof(SbrDataService).GetNestedType("SbrDataServiceParameters", BindingFlags.NonPublic).GetConstructors(Intern).Single();
            var waarden = gegevens.GetParameters().Select(p =>
                p.Name == "sbrReportParameters" ? Parameters(UitvragendePartij.KvK) :
                p.Name == "relatie" ? new Relatie() :
                p.Name == "sbrSpecificaties" ? new List<SbrSpecificatie> { specificatie } :
                p.ParameterType.IsValueType || p.ParameterType.IsGenericType ? Activator.CreateInstance(p.ParameterType) : null).ToArray();
            var service = (SbrDataService)typeof(SbrDataService).GetConstructors(Intern).Single().Invoke(new[] { gegevens.Invoke(waarden) });
            PmSbrElement Regel(int subID) => new PmSbrElement { ElementName = "Regel" + subID, PmType = PmType.SbrSpecificatie, SbrSpecificatieParameters = new SbrSpecificatieParameters { TypeID = 13, SubID = subID } };

            var tuple = service.GetPmSbrElementenInstance(new List<PmSbrElement> { new PmSbrElement
            {
                SbrType = SbrType.Tuple, PmType = PmType.SbrSpecificatie, SbrSpecificatieParameters = new SbrSpecificatieParameters { TypeID = 13 },
                Children = new List<PmSbrElement> { Regel(1), Regel(4) }
            } }).Single();

            Assert.Equal("Project A", tuple.ValuePeriod1);
            Assert.Equal(new[] { ("Regel1", "Project A"), ("Regel4", 1234.5m.ToString("0.00")) }, tuple.Children.Select(c => (c.ElementName, c.ValuePeriod1)));
        }

        [Fact]
        public void TheNumberOfSpecificationsCountsOnlyThoseValidInTheReportYear()
        {
            // Two specifications of type 13; the second ended before the report year 2023.
            var specificaties = new List<SbrSpecificatie> { new SbrSpecificatie { TypeID = 13, Volgnummer = 1 }, new SbrSpecificatie { TypeID = 13, Volgnummer = 2, Einddatum = new DateTime(2022, 12, 31) } };
            const BindingFlags Intern = BindingFlags.NonPublic | BindingFlags.Instance;
            var gegevens = typeof(SbrDataService).GetNestedType("SbrDataServiceParameters", BindingFlags.NonPublic).GetConstructors(Intern).Single();
            var waarden = gegevens.GetParameters().Select(p =>
                p.Name == "sbrReportParameters" ? Parameters(UitvragendePartij.KvK) :
                p.Name == "relatie" ? new Relatie() :
                p.Name == "sbrSpecificaties" ? specificaties :
                p.ParameterType.IsValueType || p.ParameterType.IsGenericType ? Activator.CreateInstance(p.ParameterType) : null).ToArray();
            var service = (SbrDataService)typeof(SbrDataService).GetConstructors(Intern).Single().Invoke(new[] { gegevens.Invoke(waarden) });

            var aantal = service.GetPmSbrElementenInstance(new List<PmSbrElement> { new PmSbrElement
            {
                SbrType = SbrType.Element, PmType = PmType.Overige, OverigParameters = new OverigParameters { OverigID = 1 },
                SbrSpecificatieParameters = new SbrSpecificatieParameters { TypeID = 13 }
            } }).Single();

            Assert.Equal("1", aantal.ValuePeriod1);
        }

        [Fact]
        public void SwitchingConsolidationOffClearsTheCombinedFlag()
        {
            var parameters = new SbrReportParameters { IsGeconsolideerd = true, IsGeconsolideerdEnEnkelvoudig = true };
            Assert.Equal(2, parameters.JaarrekeningType);

            parameters.IsGeconsolideerd = false;

            Assert.False(parameters.IsGeconsolideerdEnEnkelvoudig);
            Assert.Equal(1, parameters.JaarrekeningType);
        }
    }
}
