/*
 * Parses a detached signature XML and, when its signature policy is version 2.0, extracts the file
 * names of the signed Jaarrekening instance and the Verklaring attachment. The constructor does
 * all the work. It loads the XML and reads the policy identifier. For each attachment it then
 * finds the object reference named in a CommitmentTypeIndication and maps that reference to a file
 * name, through DataObjectFormat or else the SignedInfo Reference elements. The references wait in
 * private fields between those steps, so they must be resolved before the file names. Callers read
 * the outcome from IsValid, BestandsNaamValide, the two Bestandsnaam properties and
 * ResponseCheckAssurancePackage.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Xml;

namespace BRANODEX.SBR
{

public class DetachedSignatureChecker
{
    /* Using enum with description attribute helps in a way that
     * it displays in UI and all languages w/o any changes in code everywhere*/
    public enum SignaturePolicyVersion
    {
        [Description("Invalid version")] None,
        [Description("urn:sbr:signature-policy:xml:1.0")] V1,
        [Description("urn:sbr:signature-policy:xml:2.0")] V2
    };
    /// <summary>
    /// The lookup methods handle only SignedInstance and VerklaringInstance; DetachedSignature
    /// reaches their default branches and changes nothing.
    /// </summary>
    public enum AssuranceBijlagen
    {
        [Description("proof-of-integrity")] SignedInstance,
        [Description("detachedSignature-ref")] DetachedSignature,
        [Description("proof-of-intent")] VerklaringInstance
    };

    private string sDetachedSignature { get; set; }

    public XmlDocument DetachedSignature { get; set; }
    public SignaturePolicyVersion PolicyVersion { get; set; }
    private XmlNamespaceManager nsm { get; set; }   

    /// <summary>
    /// Document element of the loaded XML, set only after a successful load; queries start from it,
    /// though paths beginning with '//' search the whole document regardless.
    /// </summary>
    private XmlElement root { get; set; }

    /// <summary>
    /// Raw ObjectReference text found for each attachment, for example "#ref-1"; null until a
    /// matching CommitmentTypeIndication is found, and later compared with DataObjectFormat
    /// attributes and Reference Id values.
    /// </summary>
    private string identifierVerklaring { get; set; }

    private string identifierJaarrekening { get; set; }

    public string BestandsnaamVerklaring { get; set; }

    public string BestandsnaamJaarrekening { get; set; }

    /// <summary>
    /// False by default; only checkIfFilenamesAreValid writes it.
    /// </summary>
    public bool BestandsNaamValide { get; set; }

    public bool IsValid { get; set; }

    /// <summary>
    /// Only assigned on a load failure or a missing file name, so a later failure overwrites an
    /// earlier reason.
    /// </summary>
    public ResponseCheckSetAssurancePackage ResponseCheckAssurancePackage { get; set; }

    public DetachedSignatureChecker(string detachedSignature)
    {
        // Starts true; only a load failure or the file-name check lowers it.
        this.IsValid = true;

        this.sDetachedSignature = detachedSignature;

        this.DetachedSignature = new XmlDocument();
        // Must follow creation of the XmlDocument because the namespace manager is built on its
        // NameTable.
        setNameSpaces();
        
        try
        {
            this.DetachedSignature.LoadXml(detachedSignature);

        }
        catch
        {

            // On unparsable input the constructor stops here, so root stays null, the file-name
            // check never runs and this not-available reason stays in place.
            this.IsValid = false;
            this.ResponseCheckAssurancePackage = ResponseCheckSetAssurancePackage.CheckFailedDetachedSignatureNotAvailable;
            return;
        }

        this.root = this.DetachedSignature.DocumentElement;

        // PolicyVersion stays None when no SigPolicyId/Identifier element exists.
        getSignaturePolicyVersion();

        switch (PolicyVersion)
        {
            case SignaturePolicyVersion.V2:
                // References come first because the file-name lookups compare against the
                // identifier fields filled here; SignedInstance runs before VerklaringInstance in
                // both steps.
                getObjectReferenceXadesV2(AssuranceBijlagen.SignedInstance);
                getObjectReferenceXadesV2(AssuranceBijlagen.VerklaringInstance);
                getFileNameSignedDocumentXadesV2(AssuranceBijlagen.SignedInstance);
                getFileNameSignedDocumentXadesV2(AssuranceBijlagen.VerklaringInstance);
                break;

            // For None and V1 nothing is extracted, so both names stay null and the check below
            // marks the checker invalid with the invalid-filename reason.
            case SignaturePolicyVersion.None:
                break;

            case SignaturePolicyVersion.V1:

                break;

            default:
                break;
        }

        this.checkIfFilenamesAreValid();
    }

    private void checkIfFilenamesAreValid()
    {
        // Either name null or empty clears both flags and records the invalid-filename reason.
        if (string.IsNullOrEmpty(this.BestandsnaamJaarrekening) || string.IsNullOrEmpty(this.BestandsnaamVerklaring))
        {
            this.BestandsNaamValide = false;
            this.IsValid = false;
            this.ResponseCheckAssurancePackage = ResponseCheckSetAssurancePackage.CheckFailedDetachedSignatureInvalidFilename;
        }

        // A null name counts as empty, giving 0 dots.
        var dotsVerklaring = (this.BestandsnaamVerklaring ?? "").Count(f => f == '.');
        var dotsJaarrekening = (this.BestandsnaamJaarrekening ?? "").Count(f => f == '.');

        // Either name with exactly one dot sets the flag, for example "rapport.pdf" counts 1 while
        // "rapport.v2.pdf" counts 2.
        if (dotsVerklaring == 1 || dotsJaarrekening == 1)
        {
            this.BestandsNaamValide = true;
        }
    }



    private void getSignaturePolicyVersion()
    {
        // local-name() matches the elements whatever namespace they use.
        var identifier = this.root.SelectSingleNode("//*[local-name()='SigPolicyId']/*[local-name()='Identifier']", this.nsm);

        if (identifier != null)
        {
            // Substring tests run in this order, so text containing both "1.0" and "2.0" ends as
            // V2, and text with neither leaves None.
            if (identifier.InnerText.Contains("1.0"))
            {
                this.PolicyVersion = SignaturePolicyVersion.V1;
            }

            if (identifier.InnerText.Contains("2.0"))
            {
                this.PolicyVersion = SignaturePolicyVersion.V2;
            }
        }
    }

    private void setNameSpaces()
    {
        this.nsm = new XmlNamespaceManager(this.DetachedSignature.NameTable);
        this.nsm.AddNamespace("ds", "http://www.w3.org/2000/09/xmldsig");
        this.nsm.AddNamespace("xades", "http://uri.etsi.org/01903/v1.3.2/");
    }

    /// <summary>
    /// Stores the ObjectReference of the first CommitmentTypeIndication whose
    /// CommitmentTypeId/Identifier contains one of the requested attachment's policy identifiers.
    /// </summary>
    private void getObjectReferenceXadesV2(AssuranceBijlagen assurancebijlage)
    {
        List<String> identifiers = new List<string>();

        // Verklaring accepts either of two identifiers; any other attachment gets an empty list,
        // so no indication can match.
        switch (assurancebijlage)
        {
            case AssuranceBijlagen.SignedInstance:
                identifiers.Add("signature-policy:proof-of-integrity-of-the-object-for-which-the-practitioner-expresses-an-opinion");
                break;
            case AssuranceBijlagen.VerklaringInstance:
                identifiers.Add("signature-policy:proof-of-intent-of-practitioner-to-express-an-opinion");
                identifiers.Add("signature-policy:proof-of-intent-of-practitioner-to-add-a-copy-of-the-opinion");
                break;
            default:
                break;
        }

        foreach (XmlNode commitmenttype in this.root.SelectNodes("//*[local-name()='CommitmentTypeIndication']"))
        {
            var foundReference = false;
            var identifier = commitmenttype.SelectSingleNode(".//*[local-name()='CommitmentTypeId']/*[local-name()='Identifier']");

            foreach (var item in identifiers)
            {
                // Only the document text is lowercased; the constants are already lowercase, so
                // mixed-case identifiers with extra prefixes still match.
                if (identifier.InnerText.ToLower().Contains(item))
                {
                    // An indication without ObjectReference still counts as found and sets the
                    // field to null.
                    var ofjectReference = commitmenttype.SelectSingleNode(".//*[local-name()='ObjectReference']");
                    switch (assurancebijlage)
                    {
                        case AssuranceBijlagen.SignedInstance:
                            this.identifierJaarrekening = ofjectReference?.InnerText;
                            foundReference = true;
                            break;
                        case AssuranceBijlagen.VerklaringInstance:
                            this.identifierVerklaring = ofjectReference?.InnerText;
                            foundReference = true;
                            break;
                        default:
                            break;
                    }
                }
            }

            // Stops at the first matching indication, so later ones for the same attachment are
            // ignored.
            if (foundReference)
            {
                return;
            }
        }
    }

    /// <summary>
    /// Resolves the file name in two passes: DataObjectFormat elements first, then the Reference
    /// elements under SignedInfo, but only if the first pass left the name blank.
    /// </summary>
    private void getFileNameSignedDocumentXadesV2(AssuranceBijlagen assuranceBijlage)
    {
        foreach (XmlNode dataObjectFormat in this.root.SelectNodes("//*[local-name()='DataObjectFormat']"))
        {
            // Every attribute is compared, whatever its name, and a later matching element
            // overwrites an earlier one.
            foreach (XmlAttribute attribuut in dataObjectFormat.Attributes)
            {

                // DataObjectFormat elements without ObjectIdentifier/Identifier never set a name.
                var filename = dataObjectFormat.SelectSingleNode(".//*[local-name()='ObjectIdentifier']/*[local-name()='Identifier']");

                if (filename != null)
                {
                    switch (assuranceBijlage)
                    {
                        case AssuranceBijlagen.SignedInstance:
                            // Compared as stored, including any leading '#'.
                            if (attribuut.Value == identifierJaarrekening)
                            {
                                BestandsnaamJaarrekening = filename.InnerText;
                            }
                            break;
                        case AssuranceBijlagen.VerklaringInstance:
                            if (attribuut.Value == identifierVerklaring)
                            {
                                BestandsnaamVerklaring = filename.InnerText;
                            }
                            break;
                        default:
                            break;
                    }
                }
            }
        }

        var isFound = false;
        switch (assuranceBijlage)
        {
            case AssuranceBijlagen.SignedInstance:
                if (!string.IsNullOrWhiteSpace(BestandsnaamJaarrekening))
                {
                    isFound = true;
                }
                break;
            case AssuranceBijlagen.VerklaringInstance:
                if (!string.IsNullOrWhiteSpace(BestandsnaamVerklaring))
                {
                    isFound = true;
                }
                break;
            default:
                break;
        }

        // A name that is null, empty or only whitespace counts as not found and triggers the
        // fallback.
        if (isFound)
        {
            return;
        }
        foreach (XmlNode listuri in this.root.SelectNodes("//*[local-name()='SignedInfo']//*[local-name()='Reference']"))
        {
            foreach (XmlAttribute attribuut in listuri.Attributes)
            {
                if (attribuut.Name == "Id")
                {
                    switch (assuranceBijlage)
                    {
                        case AssuranceBijlagen.SignedInstance:
                            // Here the leading '#' is stripped first: a stored "#ref-1" matches
                            // Id="ref-1", and that Reference's URI attribute becomes the file
                            // name.
                            if (attribuut.Value == identifierJaarrekening?.TrimStart('#'))
                            {
                                foreach (XmlAttribute attribuuturi in listuri.Attributes)
                                {
                                    if (attribuuturi.Name == "URI")
                                    {
                                        BestandsnaamJaarrekening = attribuuturi.Value;
                                    }
                                }
                            }
                            break;
                        case AssuranceBijlagen.VerklaringInstance:
                            if (attribuut.Value == identifierVerklaring?.TrimStart('#'))
                            {
                                foreach (XmlAttribute attribuuturi in listuri.Attributes)
                                {
                                    if (attribuuturi.Name == "URI")
                                    {
                                        BestandsnaamVerklaring = attribuuturi.Value;
                                    }
                                }
                            }
                            break;
                    }
                }
            }
        }
    }

}

}
