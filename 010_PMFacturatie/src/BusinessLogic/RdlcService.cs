/*
 * Builds the RDLC report definitions for one invoice, either the normal invoice or its
 * specification, by filling embedded XML templates from the invoice's report layout. The
 * constructor picks the layout. CreateReportRdlcData then builds five documents in a fixed order:
 * the main report, plus subreports for relation groups, invoice groups, invoice lines and totals.
 * Each builder loads its template into the shared _rdlcDocument and _xmlNamespaceManager fields.
 * It adds elements through the CreateNode helpers, which always create them in that current
 * document, and saves the result to a rewound MemoryStream. The main report links to the
 * subreports by name. The relation-group and invoice-group subreports link onward to the lines
 * subreport and pass on the RelatieParam and GroepParam values.
 */
namespace PM_Facturatie.BusinessLogic
{
    using System;
    using System.Collections.ObjectModel;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Xml;
    using BRANODEX.Facturatie.Domain;

    /// <summary>
    /// Holds per-build state (_rdlcDocument, _xmlNamespaceManager, _nameIndex) in fields, so calls
    /// on one instance run one after another; the stream builders swap the current document under
    /// each other's helpers.
    /// </summary>
    public class RdlcService
    {
        /// <summary>
        /// The invoice whose Opslagbedrag and Kortingsbedrag decide which total rows and
        /// row-hierarchy members are emitted.
        /// </summary>
        private readonly Factuur _factuur;
        /// <summary>
        /// True selects the specification layout, which also adds page breaks between relation
        /// groups.
        /// </summary>
        private readonly bool _isSpecificatie;
        /// <summary>
        /// Layout chosen in the constructor from a cloned report definition; when null, every
        /// stream builder returns null.
        /// </summary>
        private readonly FactuurReportBase _factuurReportBase;
        /// <summary>
        /// Turns report texts into text parts for TextRun values; built from the same invoice.
        /// </summary>
        private readonly VariableManager _variableManager;
        /// <summary>
        /// These names are written into Subreport/ReportName elements, so each must match the name
        /// under which its stream is offered to the report viewer.
        /// </summary>
        public const string RelatiegroepenReportName         = "RelatiegroepenReport";
        public const string FactuurgroepenReportName         = "FactuurgroepenReport";
        public const string FactuurregelsReportName          = "FactuurregelsReport";
        public const string FactuurtotaalReportName          = "FactuurtotaalReport";
        /// <summary>
        /// XML namespaces bound to the rdes and rd prefixes in LoadRdlcTemplate; every created
        /// element uses the report-definition one, and only the field TypeName uses the designer
        /// one.
        /// </summary>
        private const string ReportDesignerNamespace         = "http://schemas.microsoft.com/SQLServer/reporting/reportdesigner";
        private const string ReportDefinitionNamespace       = "http://schemas.microsoft.com/sqlserver/reporting/2008/01/reportdefinition";
        /// <summary>
        /// Z-order layers assigned in CreateReportElement: images at the bottom, rectangles in the
        /// middle, and texts, lines and subreports on top, so backgrounds never cover content.
        /// </summary>
        private const int BottomLayerZIndex                  = 10;
        private const int MiddleLayerZIndex                  = 20;
        private const int TopLayerZIndex                     = 30;
        /// <summary>
        /// Colour name that suppresses output: transparent lines are dropped, and transparent
        /// rectangle borders or backgrounds are left out.
        /// </summary>
        private const string TransparentColorName            = "Transparent";
        /// <summary>
        /// Counter behind the Element0, Element1, ... names; it is never reset, so names stay
        /// distinct within each document and across all five.
        /// </summary>
        private int _nameIndex;
        /// <summary>
        /// Document currently being built; replaced by each stream builder, and every
        /// CreateNode/CreateAttribute call creates its node in whichever document is current.
        /// </summary>
        private XmlDocument _rdlcDocument;
        /// <summary>
        /// Rebuilt for each loaded template so that XPath queries like "rd:Body" resolve against
        /// that document's name table.
        /// </summary>
        private XmlNamespaceManager _xmlNamespaceManager;

        /// <summary>
        /// Needs a non-null factuur with a ReportDefinition; no stream is produced here, only the
        /// layout and variable manager are prepared.
        /// </summary>
        public RdlcService(Factuur factuur, bool isSpecificatie)
        {
            _factuur          = factuur;
            _isSpecificatie   = isSpecificatie;

            // Make a copy of the ReportDefinition of the factuur
            var reportDefinition = factuur.ReportDefinition.Clone();

            // The cast gives both branches the common base type; either report may be null, which
            // later makes every stream null.
            _factuurReportBase = _isSpecificatie
                ? (FactuurReportBase)reportDefinition.FactuurspecificatieReport
                : reportDefinition.FactuurReport;

            // Created once and reused for every text node in all five documents.
            _variableManager = new VariableManager(factuur);
        }

        /// <summary>
        /// Builds all five streams for one invoice; any of them may be null when its template,
        /// layout or report element is missing, and the caller owns the returned MemoryStreams.
        /// </summary>
        public ReportRdlcData CreateReportRdlcData()
        {
            // Run strictly one after another: each builder replaces _rdlcDocument, so interleaving
            // them would put nodes into the wrong document.
            var factuurReport          = CreateFactuurReportStream();
            var relatiegroepenReport   = CreateRelatiegroepenStream();
            var factuurgroepenReport   = CreateFactuurgroepenStream();
            var factuurregelsReport    = CreateFactuurregelsReportStream();
            var factuurtotaalReport    = CreateFactuurtotaalStream();

            return new ReportRdlcData
            {
                FactuurReport            = factuurReport,
                RelatiegroepenReport     = relatiegroepenReport,
                FactuurgroepenReport     = factuurgroepenReport,
                FactuurregelsReport      = factuurregelsReport,
                FactuurtotaalReport      = factuurtotaalReport,
            };
        }

        /// <summary>
        /// Produces the main report: page margins, optional header and footer, body items and the
        /// embedded images that Image items refer to by name.
        /// </summary>
        private Stream CreateFactuurReportStream()
        {
            // No layout means no report; the other builders apply the same check.
            if (_factuurReportBase == null)
            {
                return null;
            }

            // The template has to be loaded first, because CreateNode and the namespace manager
            // depend on the document set here.
            _rdlcDocument = LoadRdlcTemplate("FactuurTemplate.rdlc");

            // A template that is not embedded yields null instead of an exception.
            if (_rdlcDocument?.DocumentElement == null)
            {
                return null;
            }

            // Page
            var pageNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:Page", _xmlNamespaceManager);

            // The template must already contain Page and Body; margins, header and footer are
            // added as children of that Page element.
            if (pageNode == null)
            {
                throw new InvalidOperationException("Page Node Not Found");
            }

            // Margins are layout values in centimetres, e.g. MarginLeft 2.5 becomes
            // <LeftMargin>2.5cm</LeftMargin>.
            pageNode.AppendChild(CreateCmMeasurementNode("LeftMargin", _factuurReportBase.MarginLeft));
            pageNode.AppendChild(CreateCmMeasurementNode("RightMargin", _factuurReportBase.MarginRight));
            pageNode.AppendChild(CreateCmMeasurementNode("TopMargin", _factuurReportBase.MarginTop));
            pageNode.AppendChild(CreateCmMeasurementNode("BottomMargin", _factuurReportBase.MarginBottom));

            // A header with height 0 or less is left out entirely, together with any elements it
            // holds.
            if ((_factuurReportBase.ReportHeader != null) && (_factuurReportBase.ReportHeader.Height > 0))
            {
                // PageHeader
                var pageHeaderNode = CreateNode("PageHeader");
                pageNode.AppendChild(pageHeaderNode);

                // The header flags map one-to-one onto lowercase RDL booleans, e.g.
                // PrintOnFirstPage false gives "false".
                pageHeaderNode.AppendChild(CreateCmMeasurementNode("Height", _factuurReportBase.ReportHeader.Height));
                pageHeaderNode.AppendChild(CreateBooleanNode("PrintOnFirstPage", _factuurReportBase.ReportHeader.PrintOnFirstPage));
                pageHeaderNode.AppendChild(CreateBooleanNode("PrintOnLastPage", _factuurReportBase.ReportHeader.PrintOnLastPage));

                // Only a non-empty element list adds ReportItems; CreateReportItemsNode always
                // returns a node, so the null check only guards against a later change.
                if (_factuurReportBase.ReportHeader.Elements != null && _factuurReportBase.ReportHeader.Elements.Count > 0)
                {
                    var reportItemsNode = CreateReportItemsNode(_factuurReportBase.ReportHeader.Elements);

                    if (reportItemsNode != null)
                    {
                        pageHeaderNode.AppendChild(reportItemsNode);
                    }
                }
            }

            // Footer follows the same rules as the header: it needs a positive height and gets
            // ReportItems only for a non-empty element list.
            if ((_factuurReportBase.ReportFooter != null) && (_factuurReportBase.ReportFooter.Height > 0))
            {
                // PageFooter
                var pageFooterNode = CreateNode("PageFooter");
                pageNode.AppendChild(pageFooterNode);

                pageFooterNode.AppendChild(CreateCmMeasurementNode("Height", _factuurReportBase.ReportFooter.Height));
                pageFooterNode.AppendChild(CreateBooleanNode("PrintOnFirstPage", _factuurReportBase.ReportFooter.PrintOnFirstPage));
                pageFooterNode.AppendChild(CreateBooleanNode("PrintOnLastPage", _factuurReportBase.ReportFooter.PrintOnLastPage));

                if (_factuurReportBase.ReportFooter.Elements != null && _factuurReportBase.ReportFooter.Elements.Count > 0)
                {
                    var reportItemsNode = CreateReportItemsNode(_factuurReportBase.ReportFooter.Elements);

                    if (reportItemsNode != null)
                    {
                        pageFooterNode.AppendChild(reportItemsNode);
                    }
                }
            }

            // Body
            var bodyNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:Body", _xmlNamespaceManager);

            if (bodyNode == null)
            {
                throw new InvalidOperationException("Body Node Not Found");
            }

            // Body items include Subreport elements that reference the other four streams by the
            // public report-name constants.
            if (_factuurReportBase.Elements != null && _factuurReportBase.Elements.Count > 0)
            {
                var reportItemsNode = CreateReportItemsNode(_factuurReportBase.Elements);

                if (reportItemsNode != null)
                {
                    bodyNode.AppendChild(reportItemsNode);
                }
            }

            // EmbeddedImages
            if (_factuurReportBase.EmbeddedImages != null && _factuurReportBase.EmbeddedImages.Count > 0)
            {
                // Image names come from the position in the EmbeddedImages list, so
                // CreateImageNode can find the same name again through IndexOf.
                var embeddedImagesNode = CreateNode("EmbeddedImages");
                _rdlcDocument.DocumentElement.AppendChild(embeddedImagesNode);

                // Index order must not change between here and CreateImageNode; for three images
                // the names are Image0, Image1 and Image2.
                for (var imageIndex = 0; imageIndex < _factuurReportBase.EmbeddedImages.Count; imageIndex++)
                {
                    var embeddedImage = _factuurReportBase.EmbeddedImages[imageIndex];

                    var embeddedImageNode = CreateNode("EmbeddedImage");
                    embeddedImagesNode.AppendChild(embeddedImageNode);

                    // Name is a plain attribute without a namespace, unlike the child elements.
                    embeddedImageNode.Attributes.Append(CreateAttribute("Name", CreateImageName(imageIndex)));
                    embeddedImageNode.AppendChild(CreateNode("MIMEType", embeddedImage.MimeType));
                    // RDL expects embedded image bytes as Base64 text inside ImageData.
                    embeddedImageNode.AppendChild(CreateNode("ImageData", Convert.ToBase64String(embeddedImage.Data)));
                }
            }

            // Saved while _rdlcDocument still points at the main report, before the next builder
            // replaces it.
            return SaveRdlcDocumentToStream();
        }

        /// <summary>
        /// Produces the subreport repeated per relation. Each row is a rectangle holding the
        /// relation-group header text plus a nested subreport for invoice groups or invoice lines.
        /// The next level gets the row's Naam field as RelatieParam.
        /// </summary>
        private Stream CreateRelatiegroepenStream()
        {
            if (_factuurReportBase == null)
            {
                return null;
            }

            _rdlcDocument = LoadRdlcTemplate("RelatiegroepenTemplate.rdlc");

            if (_rdlcDocument?.DocumentElement == null)
            {
                return null;
            }

            // SingleOrDefault yields null when the layout has no invoice-lines element and throws
            // when it has more than one.
            var factuurregelsReport = _factuurReportBase.Elements.SingleOrDefault(
                reportElement => reportElement is FactuurregelsReport) as FactuurregelsReport;

            // Without a relation-group header layout no relation-groups stream is produced, even
            // when the main report references it.
            if (factuurregelsReport?.RelatiegroepReport == null)
            {
                return null;
            }

            // Body
            var bodyNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:Body", _xmlNamespaceManager);

            if (bodyNode == null)
            {
                throw new InvalidOperationException("Body Node Not Found");
            }

            // ReportItems
            var reportItemsNode = CreateNode("ReportItems");
            // Single-cell tablix: one column, one row and one rectangle, repeated for each data
            // row by the Details group added below.
            bodyNode.AppendChild(reportItemsNode);

            // Tablix
            var tablixNode = CreateNode("Tablix");
            // Every named report item draws its name from the shared counter, so tablix, rectangle
            // and textbox names never collide.
            tablixNode.Attributes.Append(CreateUniqueNameAttribute());
            reportItemsNode.AppendChild(tablixNode);

            // TablixBody
            var tablixBodyNode = CreateNode("TablixBody");
            tablixNode.AppendChild(tablixBodyNode);

            // TablixColumns
            var tablixColumnsNode = CreateNode("TablixColumns");
            tablixBodyNode.AppendChild(tablixColumnsNode);

            // A 1 cm column and row act as a minimum cell size; the rectangle content sets the
            // actual size of the cell.
            var tablixColumnNode = CreateNode("TablixColumn");
            tablixColumnNode.AppendChild(CreateCmMeasurementNode("Width", 1));
            tablixColumnsNode.AppendChild(tablixColumnNode);

            // TablixRows
            var tablixRowsNode = CreateNode("TablixRows");
            tablixBodyNode.AppendChild(tablixRowsNode);

            var tablixRowNode = CreateNode("TablixRow");
            tablixRowNode.AppendChild(CreateCmMeasurementNode("Height", 1));
            tablixRowsNode.AppendChild(tablixRowNode);

            var tablixCellsNode = CreateNode("TablixCells");
            tablixRowNode.AppendChild(tablixCellsNode);

            var tablixCellNode = CreateNode("TablixCell");
            tablixCellsNode.AppendChild(tablixCellNode);

            var cellContentsNode = CreateNode("CellContents");
            tablixCellNode.AppendChild(cellContentsNode);

            // KeepTogether false lets a group that is taller than a page split across pages
            // instead of being pushed whole to the next page.
            var rectangleNode = CreateNode("Rectangle");
            rectangleNode.Attributes.Append(CreateUniqueNameAttribute());
            rectangleNode.AppendChild(CreateNode("KeepTogether", "false"));
            cellContentsNode.AppendChild(rectangleNode);

            // The rectangle and its border get no visible border style.
            var styleNode = CreateNode("Style", "None");
            rectangleNode.AppendChild(styleNode);

            var borderNode = CreateNode("Border");
            styleNode.AppendChild(borderNode);
            borderNode.AppendChild(CreateNode("Style", "None"));

            var rectangleReportItemsNode = CreateNode("ReportItems");
            rectangleNode.AppendChild(rectangleReportItemsNode);

            // Header text is placed inside the rectangle at its own Top/Left, and the nested
            // subreport is positioned directly below it.
            var reportTextNode = CreateTextNode(factuurregelsReport.RelatiegroepReport);
            rectangleReportItemsNode.AppendChild(reportTextNode);

            // FactuurgroepenReport or FactuurregelsReport
            if (_factuurReportBase.FactuurgroepniveauID > 0)
            {
                // FactuurgroepenReport
                var subreportNode = CreateNode("Subreport");
                // Same level choice as CreateReportElement: a positive FactuurgroepniveauID nests
                // invoice groups, otherwise invoice lines follow directly.
                subreportNode.Attributes.Append(CreateUniqueNameAttribute());
                subreportNode.AppendChild(CreateNode("ReportName", FactuurgroepenReportName));
                // Top equals the header height, e.g. a 1.2 cm header puts the subreport at 1.2cm
                // so it starts right under the text.
                subreportNode.AppendChild(CreateCmMeasurementNode("Top", factuurregelsReport.RelatiegroepReport.Height));
                rectangleReportItemsNode.AppendChild(subreportNode);

                var parametersNode = CreateNode("Parameters");
                subreportNode.AppendChild(parametersNode);

                var parameterNode = CreateNode("Parameter");
                parameterNode.Attributes.Append(CreateAttribute("Name", "RelatieParam"));
                // RelatieParam takes the current row's Naam field; the groups subreport passes it
                // on unchanged.
                parameterNode.AppendChild(CreateNode("Value", "=Fields!Naam.Value"));
                parametersNode.AppendChild(parameterNode);
            }
            else
            {
                // FactuurregelsReport
                var subreportNode = CreateNode("Subreport");
                subreportNode.Attributes.Append(CreateUniqueNameAttribute());
                subreportNode.AppendChild(CreateNode("ReportName", FactuurregelsReportName));
                subreportNode.AppendChild(CreateCmMeasurementNode("Top", factuurregelsReport.RelatiegroepReport.Height));
                rectangleReportItemsNode.AppendChild(subreportNode);

                var parametersNode = CreateNode("Parameters");
                subreportNode.AppendChild(parametersNode);

                var parameterNode = CreateNode("Parameter");
                parameterNode.Attributes.Append(CreateAttribute("Name", "RelatieParam"));
                parameterNode.AppendChild(CreateNode("Value", "=Fields!Naam.Value"));
                parametersNode.AppendChild(parameterNode);
            }

            // TablixColumnHierarchy
            var tablixColumnHierarchyNode = CreateNode("TablixColumnHierarchy");
            // One column member matches the single column; the row hierarchy below has one Details
            // member that repeats the only row.
            tablixNode.AppendChild(tablixColumnHierarchyNode);

            var tablixMembersNode = CreateNode("TablixMembers");
            tablixColumnHierarchyNode.AppendChild(tablixMembersNode);

            var tablixMemberNode = CreateNode("TablixMember");
            tablixMembersNode.AppendChild(tablixMemberNode);

            // TablixRowHierarchy
            var tablixRowHierarchyNode = CreateNode("TablixRowHierarchy");
            tablixNode.AppendChild(tablixRowHierarchyNode);

            tablixMembersNode = CreateNode("TablixMembers");
            tablixRowHierarchyNode.AppendChild(tablixMembersNode);

            tablixMemberNode = CreateNode("TablixMember");
            tablixMembersNode.AppendChild(tablixMemberNode);

            // A Details group without group expressions repeats the row once per data row of the
            // data set.
            var groupNode = CreateNode("Group");
            groupNode.Attributes.Append(CreateAttribute("Name", "Details"));
            tablixMemberNode.AppendChild(groupNode);

            // Only specifications start each relation on a new page; "Between" adds no break
            // before the first or after the last group.
            if (_isSpecificatie)
            {
                // PageBreak between the relatiegroepen
                var pageBreakNode = CreateNode("PageBreak");
                groupNode.AppendChild(pageBreakNode);

                pageBreakNode.AppendChild(CreateNode("BreakLocation", "Between"));
            }

            return SaveRdlcDocumentToStream();
        }

        /// <summary>
        /// Produces the subreport repeated per invoice group within one relation, with the group
        /// header text followed by the invoice-lines subreport.
        /// </summary>
        private Stream CreateFactuurgroepenStream()
        {
            if (_factuurReportBase == null)
            {
                return null;
            }

            _rdlcDocument = LoadRdlcTemplate("FactuurgroepenTemplate.rdlc");

            if (_rdlcDocument.DocumentElement == null)
            {
                return null;
            }

            // Same single-element lookup as the relation-group builder, with the same throw on
            // duplicates.
            var factuurregelsReport = _factuurReportBase.Elements.SingleOrDefault(
                reportElement => reportElement is FactuurregelsReport) as FactuurregelsReport;

            // Without a current invoice-group layout no groups stream is produced.
            if (factuurregelsReport?.CurrentFactuurgroepReport == null)
            {
                return null;
            }

            // Body
            var bodyNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:Body", _xmlNamespaceManager);

            if (bodyNode == null)
            {
                throw new InvalidOperationException("Body Node Not Found");
            }

            // ReportItems
            var reportItemsNode = CreateNode("ReportItems");
            bodyNode.AppendChild(reportItemsNode);

            // Tablix
            var tablixNode = CreateNode("Tablix");
            tablixNode.Attributes.Append(CreateUniqueNameAttribute());
            reportItemsNode.AppendChild(tablixNode);

            // TablixBody
            var tablixBodyNode = CreateNode("TablixBody");
            tablixNode.AppendChild(tablixBodyNode);

            // TablixColumns
            var tablixColumnsNode = CreateNode("TablixColumns");
            tablixBodyNode.AppendChild(tablixColumnsNode);

            var tablixColumnNode = CreateNode("TablixColumn");
            tablixColumnNode.AppendChild(CreateCmMeasurementNode("Width", 1));
            tablixColumnsNode.AppendChild(tablixColumnNode);

            // TablixRows
            var tablixRowsNode = CreateNode("TablixRows");
            tablixBodyNode.AppendChild(tablixRowsNode);

            var tablixRowNode = CreateNode("TablixRow");
            tablixRowNode.AppendChild(CreateCmMeasurementNode("Height", 1));
            tablixRowsNode.AppendChild(tablixRowNode);

            var tablixCellsNode = CreateNode("TablixCells");
            tablixRowNode.AppendChild(tablixCellsNode);

            var tablixCellNode = CreateNode("TablixCell");
            tablixCellsNode.AppendChild(tablixCellNode);

            var cellContentsNode = CreateNode("CellContents");
            tablixCellNode.AppendChild(cellContentsNode);

            var rectangleNode = CreateNode("Rectangle");
            rectangleNode.Attributes.Append(CreateUniqueNameAttribute());
            rectangleNode.AppendChild(CreateNode("KeepTogether", "false"));
            cellContentsNode.AppendChild(rectangleNode);

            var styleNode = CreateNode("Style", "None");
            rectangleNode.AppendChild(styleNode);

            var borderNode = CreateNode("Border");
            styleNode.AppendChild(borderNode);
            borderNode.AppendChild(CreateNode("Style", "None"));

            var rectangleReportItemsNode = CreateNode("ReportItems");
            rectangleNode.AppendChild(rectangleReportItemsNode);

            // The group header text sits in the rectangle, and the lines subreport is placed
            // directly beneath it.
            var reportTextNode = CreateTextNode(factuurregelsReport.CurrentFactuurgroepReport);
            rectangleReportItemsNode.AppendChild(reportTextNode);

            var subreportNode = CreateNode("Subreport");
            subreportNode.Attributes.Append(CreateUniqueNameAttribute());
            subreportNode.AppendChild(CreateNode("ReportName", FactuurregelsReportName));

            // Offset equals the group header height so the lines start right after the header.
            subreportNode.AppendChild(CreateCmMeasurementNode(
                "Top", factuurregelsReport.CurrentFactuurgroepReport.Height));

            rectangleReportItemsNode.AppendChild(subreportNode);

            var parametersNode = CreateNode("Parameters");
            subreportNode.AppendChild(parametersNode);

            var parameterNode = CreateNode("Parameter");
            parameterNode.Attributes.Append(CreateAttribute("Name", "RelatieParam"));
            // Passes on the relation received from the parent subreport, so the lines subreport
            // can filter by both relation and group.
            parameterNode.AppendChild(CreateNode("Value", "=Parameters!RelatieParam.Value"));
            parametersNode.AppendChild(parameterNode);

            parameterNode = CreateNode("Parameter");
            // GroepParam takes the current group row's Naam field.
            parameterNode.Attributes.Append(CreateAttribute("Name", "GroepParam"));
            parameterNode.AppendChild(CreateNode("Value", "=Fields!Naam.Value"));
            parametersNode.AppendChild(parameterNode);

            // TablixColumnHierarchy
            var tablixColumnHierarchyNode = CreateNode("TablixColumnHierarchy");
            tablixNode.AppendChild(tablixColumnHierarchyNode);

            var tablixMembersNode = CreateNode("TablixMembers");
            tablixColumnHierarchyNode.AppendChild(tablixMembersNode);

            var tablixMemberNode = CreateNode("TablixMember");
            tablixMembersNode.AppendChild(tablixMemberNode);

            // TablixRowHierarchy
            var tablixRowHierarchyNode = CreateNode("TablixRowHierarchy");
            tablixNode.AppendChild(tablixRowHierarchyNode);

            tablixMembersNode = CreateNode("TablixMembers");
            tablixRowHierarchyNode.AppendChild(tablixMembersNode);

            tablixMemberNode = CreateNode("TablixMember");
            tablixMembersNode.AppendChild(tablixMemberNode);

            var groupNode = CreateNode("Group");
            groupNode.Attributes.Append(CreateAttribute("Name", "Details"));
            tablixMemberNode.AppendChild(groupNode);

            return SaveRdlcDocumentToStream();
        }

        /// <summary>
        /// Produces the invoice-lines table. Dataset fields come from the variables in row 1, and
        /// there is one tablix column per visible column. Rows come from the layout, with an
        /// optional header row, and the tablix is bound to the Factuurregel data set.
        /// </summary>
        private Stream CreateFactuurregelsReportStream()
        {
            if (_factuurReportBase == null)
            {
                return null;
            }

            _rdlcDocument = LoadRdlcTemplate("FactuurregelsTemplate.rdlc");

            if (_rdlcDocument.DocumentElement == null)
            {
                return null;
            }

            // Fields are added to the template's first DataSet, so that data set must exist before
            // the layout is even looked at.
            var dataSetNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:DataSets/rd:DataSet", _xmlNamespaceManager);

            if (dataSetNode == null)
            {
                throw new InvalidOperationException("DataSet Node Not Found");
            }

            // The invoice-lines element carries the column and row layouts for each invoice level.
            var factuurregelsReport = _factuurReportBase.Elements.SingleOrDefault(
                reportElement => reportElement is FactuurregelsReport) as FactuurregelsReport;

            if (factuurregelsReport == null)
            {
                return null;
            }

            // Picks the layout for this report's invoice level; a second match makes
            // SingleOrDefault throw.
            var factuurniveauReport = factuurregelsReport.FactuurniveauReports.SingleOrDefault(
                r => r.FactuurniveauID == _factuurReportBase.FactuurniveauID);

            // With no layout for the level, the template is saved as loaded, without fields or
            // body items.
            if (factuurniveauReport != null)
            {
                // Fields
                var fieldsNode = CreateNode("Fields");
                dataSetNode.AppendChild(fieldsNode);

                // Fields are declared from the texts in row 1, ordered by column; a text that does
                // not parse as a variable still creates a nameless Field element.
                foreach (var reportText in factuurniveauReport.GetRowElements(1).OrderBy(reportText => reportText.ColumnIndex))
                {
                    var fieldNode = CreateNode("Field");
                    fieldsNode.AppendChild(fieldNode);

                    // A null result means the text holds no recognised variable.
                    var variable = VariableManager.ParseVariable(reportText.Text);

                    if (variable != null)
                    {
                        // Field names drop the "Regel_" prefix, e.g. a variable named Regel_X
                        // becomes field X with DataField X.
                        var variableName = variable.ToString().Replace("Regel_", "");
                        fieldNode.Attributes.Append(CreateAttribute("Name", variableName));
                        fieldNode.AppendChild(CreateNode("DataField", variableName));

                        // TypeName belongs to the designer namespace; every field is declared as
                        // System.String regardless of its content.
                        var typeName = _rdlcDocument.CreateElement("TypeName", ReportDesignerNamespace);
                        typeName.InnerText = "System.String";

                        fieldNode.AppendChild(typeName);
                    }
                }

                // Body
                var bodyNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:Body", _xmlNamespaceManager);

                if (bodyNode == null)
                {
                    throw new InvalidOperationException("Body Node Not Found");
                }

                // ReportItems
                var reportItemsNode = CreateNode("ReportItems");
                bodyNode.AppendChild(reportItemsNode);

                // Tablix
                var tablixNode = CreateNode("Tablix");
                tablixNode.Attributes.Append(CreateUniqueNameAttribute());
                reportItemsNode.AppendChild(tablixNode);

                // TablixBody
                var tablixBodyNode = CreateNode("TablixBody");
                tablixNode.AppendChild(tablixBodyNode);

                // TablixColumns
                var tablixColumnsNode = CreateNode("TablixColumns");
                tablixBodyNode.AppendChild(tablixColumnsNode);

                // Hidden columns are dropped here and from the column hierarchy, so the two lists
                // keep the same count.
                var visibleColumns = factuurniveauReport.Columns.Where(tableColumn => tableColumn.IsVisible).ToList();

                for (var columnIndex = 0; columnIndex < visibleColumns.Count; columnIndex++)
                {
                    var column = visibleColumns[columnIndex];

                    var tablixColumnNode = CreateNode("TablixColumn");
                    tablixColumnsNode.AppendChild(tablixColumnNode);

                    // The last visible column fills the rest of the report width, e.g. widths 3, 4
                    // and 5 in a 15 cm report give 3cm, 4cm and 15 − (3 + 4) = 8cm.
                    var width = (columnIndex < visibleColumns.Count - 1)
                        ? column.Width
                        : factuurregelsReport.Width - visibleColumns.Where(
                            tableColumn => tableColumn != column).Sum(tableColumn => tableColumn.Width);

                    tablixColumnNode.AppendChild(CreateCmMeasurementNode("Width", width));
                }

                // TablixRows
                var tablixRowsNode = CreateNode("TablixRows");
                tablixBodyNode.AppendChild(tablixRowsNode);

                // Row 0 holds the column headers; the rows after it are emitted in layout order.
                for (var rowIndex = 0; rowIndex < factuurniveauReport.Rows.Count; rowIndex++)
                {
                    // A hidden header drops row 0 here and its hierarchy member below, so rows and
                    // members stay paired.
                    if ((rowIndex == 0) && !factuurregelsReport.IsColumnHeaderVisible)
                    {
                        // Skip row
                        continue;
                    }

                    var row = factuurniveauReport.Rows[rowIndex];

                    // Cells follow column order, one TablixCell per text in the row.
                    var reportTexts = factuurniveauReport.GetRowElements(rowIndex).OrderBy(
                        reportText => reportText.ColumnIndex).ToList();

                    var tablixRowNode = CreateNode("TablixRow");
                    tablixRowsNode.AppendChild(tablixRowNode);

                    // The last row takes the remaining report height, e.g. rows of 0.5 and 0.5 in
                    // a 4 cm report make the last row 4 − 0.5 = 3.5cm when it is the third of
                    // three with heights 0.5, 0.5 and x.
                    var height = (rowIndex < factuurniveauReport.Rows.Count - 1)
                        ? row.Height
                        : factuurregelsReport.Height - factuurniveauReport.Rows.Where(
                            tableRow => tableRow != row).Sum(tableRow => tableRow.Height);

                    tablixRowNode.AppendChild(CreateCmMeasurementNode("Height", height));

                    var tablixCellsNode = CreateNode("TablixCells");
                    tablixRowNode.AppendChild(tablixCellsNode);

                    // Each text becomes a textbox inside its cell; the CreateTextNode positions
                    // are kept as given.
                    foreach (var reportText in reportTexts)
                    {
                        var tablixCellNode = CreateNode("TablixCell");
                        tablixCellsNode.AppendChild(tablixCellNode);

                        var cellContentsNode = CreateNode("CellContents");
                        tablixCellNode.AppendChild(cellContentsNode);

                        var textNode = CreateTextNode(reportText);
                        cellContentsNode.AppendChild(textNode);
                    }
                }

                // TablixColumnHierarchy
                var tablixColumnHierarchyNode = CreateNode("TablixColumnHierarchy");
                tablixNode.AppendChild(tablixColumnHierarchyNode);

                var tablixMembersNode = CreateNode("TablixMembers");
                tablixColumnHierarchyNode.AppendChild(tablixMembersNode);

                // One TablixMember per visible column, counted with the same IsVisible filter as
                // the columns above.
                var visibleColumnCount = factuurniveauReport.Columns.Where(tableColumn => tableColumn.IsVisible).ToArray().Length;

                for (var columnIndex = 0; columnIndex < visibleColumnCount; columnIndex++)
                {
                    var tablixMemberNode = CreateNode("TablixMember");
                    tablixMembersNode.AppendChild(tablixMemberNode);
                }

                // TablixRowHierarchy
                var tablixRowHierarchyNode = CreateNode("TablixRowHierarchy");
                tablixNode.AppendChild(tablixRowHierarchyNode);

                tablixMembersNode = CreateNode("TablixMembers");
                tablixRowHierarchyNode.AppendChild(tablixMembersNode);

                // Row with column headers
                if (factuurregelsReport.IsColumnHeaderVisible)
                {
                    // Static member for the header row, without a group, so it appears once above
                    // the details.
                    var tablixMemberNode = CreateNode("TablixMember");
                    tablixMembersNode.AppendChild(tablixMemberNode);
                }

                // Row with report items
                var detailsTablixMemberNode = CreateNode("TablixMember");
                // Member that repeats the detail rows for each Factuurregel record.
                tablixMembersNode.AppendChild(detailsTablixMemberNode);

                var groupNode = CreateNode("Group");
                groupNode.Attributes.Append(CreateAttribute("Name", "Details"));
                // After this member the tablix is bound to the Factuurregel data set, whose fields
                // were declared above.
                detailsTablixMemberNode.AppendChild(groupNode);

                // DataSetName
                tablixNode.AppendChild(CreateNode("DataSetName", "Factuurregel"));
            }

            // Reached both with a full table and with the untouched template when no level layout
            // exists.
            return SaveRdlcDocumentToStream();
        }

        /// <summary>
        /// Produces the totals table: fixed total rows, with discount and surcharge rows left out
        /// when the amount is zero. These are followed by repeated Details rows from the BtwRegel
        /// data set, two closing rows and a thin empty spacer row.
        /// </summary>
        private Stream CreateFactuurtotaalStream()
        {
            // Unlike the other builders, this one also returns null for a missing element list,
            // before loading the template.
            if (_factuurReportBase?.Elements == null)
            {
                return null;
            }

            _rdlcDocument = LoadRdlcTemplate("FactuurtotaalTemplate.rdlc");

            if (_rdlcDocument.DocumentElement == null)
            {
                return null;
            }

            // Only one totals element is allowed; a second one makes SingleOrDefault throw.
            var factuurtotaalReport = _factuurReportBase.Elements.SingleOrDefault(
                reportElement => reportElement is FactuurtotaalReport) as FactuurtotaalReport;

            if (factuurtotaalReport == null)
            {
                return null;
            }

            // Body
            var bodyNode = _rdlcDocument.DocumentElement.SelectSingleNode("rd:Body", _xmlNamespaceManager);

            if (bodyNode == null)
            {
                throw new InvalidOperationException("Body Node Not Found");
            }

            // ReportItems
            var reportItemsNode = CreateNode("ReportItems");
            bodyNode.AppendChild(reportItemsNode);

            // Tablix
            var tablixNode = CreateNode("Tablix");
            tablixNode.Attributes.Append(CreateUniqueNameAttribute());
            reportItemsNode.AppendChild(tablixNode);

            // TablixBody
            var tablixBodyNode = CreateNode("TablixBody");
            tablixNode.AppendChild(tablixBodyNode);

            // TablixColumns
            var tablixColumnsNode = CreateNode("TablixColumns");
            tablixBodyNode.AppendChild(tablixColumnsNode);

            // The same visible-column rule as the invoice-lines table; the empty row below uses
            // this list for its cell count.
            var visibleColumns = factuurtotaalReport.Columns.Where(tableColumn => tableColumn.IsVisible).ToList();

            for (var columnIndex = 0; columnIndex < visibleColumns.Count; columnIndex++)
            {
                var column = visibleColumns[columnIndex];

                var tablixColumnNode = CreateNode("TablixColumn");
                tablixColumnsNode.AppendChild(tablixColumnNode);

                // The last visible column takes the remaining width, e.g. widths 4 and 4 in a 12
                // cm total give 4cm and 8cm.
                var width = (columnIndex < visibleColumns.Count - 1)
                    ? column.Width
                    : factuurtotaalReport.Width - visibleColumns.Where(
                        tableColumn => tableColumn != column).Sum(tableColumn => tableColumn.Width);

                tablixColumnNode.AppendChild(CreateCmMeasurementNode("Width", width));
            }

            // TablixRows
            var tablixRowsNode = CreateNode("TablixRows");
            tablixBodyNode.AppendChild(tablixRowsNode);

            // Each layout row is checked for variables whose value may be zero, and left out when
            // it is.
            for (var rowIndex = 0; rowIndex < factuurtotaalReport.Rows.Count; rowIndex++)
            {
                var row = factuurtotaalReport.Rows[rowIndex];

                var reportTexts = factuurtotaalReport.GetRowElements(rowIndex).OrderBy(
                    reportText => reportText.ColumnIndex).ToList();

                // The flags record whether the row shows surcharge, discount or the combined
                // subtotal, found by parsing each cell's text.
                var hasOpslag        = reportTexts.Any(reportText => VariableManager.ParseVariable(reportText.Text) == ReportVariable.Totaalbedrag_opslag_excl_btw);
                var hasKorting       = reportTexts.Any(reportText => VariableManager.ParseVariable(reportText.Text) == ReportVariable.Totaalbedrag_korting_excl_btw);
                var hasOpslagKorting = reportTexts.Any(reportText => VariableManager.ParseVariable(reportText.Text) == ReportVariable.Totaalbedrag_opslag_korting_excl_btw);

                // Omit if relevant and amount is zero
                if ((!hasOpslag || (_factuur.Opslagbedrag != 0)) &&
                    (!hasKorting || (_factuur.Kortingsbedrag != 0)) &&
                    (!hasOpslagKorting || (_factuur.Kortingsbedrag != 0) || (_factuur.Opslagbedrag != 0)))
                {
                    // The row is kept unless it shows an amount that is zero, e.g. Opslagbedrag 0
                    // and Kortingsbedrag 5 drop a surcharge row but keep the discount row and the
                    // combined row.
                    var tablixRowNode = CreateNode("TablixRow");
                    tablixRowsNode.AppendChild(tablixRowNode);

                    // The remaining-height rule is based on the layout rows, including rows left
                    // out above, e.g. rows 0.5, 0.5 and 0.5 with height 2 give a last row of 1cm.
                    var height = (rowIndex < factuurtotaalReport.Rows.Count - 1)
                        ? row.Height
                        : factuurtotaalReport.Height - factuurtotaalReport.Rows.Where(
                            tableRow => tableRow != row).Sum(tableRow => tableRow.Height);

                    tablixRowNode.AppendChild(CreateCmMeasurementNode("Height", height));

                    var tablixCellsNode = CreateNode("TablixCells");
                    tablixRowNode.AppendChild(tablixCellsNode);

                    foreach (var reportText in reportTexts)
                    {
                        var tablixCellNode = CreateNode("TablixCell");
                        tablixCellsNode.AppendChild(tablixCellNode);

                        var cellContentsNode = CreateNode("CellContents");
                        tablixCellNode.AppendChild(cellContentsNode);

                        var textNode = CreateTextNode(reportText);
                        cellContentsNode.AppendChild(textNode);
                    }
                }
            }

            // Empty row
            var emptyRowNode = CreateNode("TablixRow");
            // Spacer row of 0.3 cm appended after all layout rows.
            tablixRowsNode.AppendChild(emptyRowNode);

            emptyRowNode.AppendChild(CreateCmMeasurementNode("Height", 0.3));

                var emptyTablixCellsNode = CreateNode("TablixCells");
                emptyRowNode.AppendChild(emptyTablixCellsNode);

                // The spacer needs one empty cell per visible column so its cell count matches the
                // columns.
                for (var columnIndex = 0; columnIndex < visibleColumns.Count; columnIndex++)
                {
                    var tablixCellNode = CreateNode("TablixCell");
                    emptyTablixCellsNode.AppendChild(tablixCellNode);

                    var cellContentsNode = CreateNode("CellContents");
                    tablixCellNode.AppendChild(cellContentsNode);
                }

            // TablixColumnHierarchy
            var tablixColumnHierarchyNode = CreateNode("TablixColumnHierarchy");
            tablixNode.AppendChild(tablixColumnHierarchyNode);

            var tablixMembersNode = CreateNode("TablixMembers");
            tablixColumnHierarchyNode.AppendChild(tablixMembersNode);

            // Column members use the same IsVisible filter as the column widths.
            var visibleColumnCount = factuurtotaalReport.Columns.Where(tableColumn => tableColumn.IsVisible).ToArray().Length;

            for (int i = 0; i < visibleColumnCount; i++)
            {
                var columnTablixMemberNode = CreateNode("TablixMember");
                tablixMembersNode.AppendChild(columnTablixMemberNode);
            }

            // TablixRowHierarchy
            var tablixRowHierarchyNode = CreateNode("TablixRowHierarchy");
            tablixNode.AppendChild(tablixRowHierarchyNode);

            tablixMembersNode = CreateNode("TablixMembers");
            tablixRowHierarchyNode.AppendChild(tablixMembersNode);

            // Totaalbedrag opdracht excl BTW
            var tablixMemberNode = CreateNode("TablixMember");
            // The first fixed total row stays on the same page as the following group.
            tablixMembersNode.AppendChild(tablixMemberNode);
            tablixMemberNode.AppendChild(CreateNode("KeepWithGroup", "After"));

            // The conditional members use the same zero tests as the row filter, so they follow
            // the same choices: with Opslagbedrag 0 and Kortingsbedrag 5 the member list is 1 + 0
            // + 1 + 1, then Details, then 2, six in all.
            if (_factuur.Opslagbedrag != 0)
            {            
                // Totaalbedrag opslag excl BTW
                tablixMemberNode = CreateNode("TablixMember");
                tablixMembersNode.AppendChild(tablixMemberNode);
                tablixMemberNode.AppendChild(CreateNode("KeepWithGroup", "After"));
            }

            if (_factuur.Kortingsbedrag != 0)
            {
                // Totaalbedrag korting excl BTW
                tablixMemberNode = CreateNode("TablixMember");
                tablixMembersNode.AppendChild(tablixMemberNode);
                tablixMemberNode.AppendChild(CreateNode("KeepWithGroup", "After"));
            }

            // The combined row's member appears when either amount is non-zero, matching the
            // hasOpslagKorting condition.
            if ((_factuur.Kortingsbedrag != 0) || (_factuur.Opslagbedrag != 0))
            {
                // Totaalbedrag excl BTW
                tablixMemberNode = CreateNode("TablixMember");
                tablixMembersNode.AppendChild(tablixMemberNode);
                tablixMemberNode.AppendChild(CreateNode("KeepWithGroup", "After"));
            }

            // Row with report items
            tablixMemberNode = CreateNode("TablixMember");
            // Repeats a row for each BtwRegel record.
            tablixMembersNode.AppendChild(tablixMemberNode);

            var groupNode = CreateNode("Group");
            groupNode.Attributes.Append(CreateAttribute("Name", "Details"));
            tablixMemberNode.AppendChild(groupNode);

            // Row with KeepWithGroup = Before
            for (int i=0; i<2; i++)
            {
                // The two members after the details keep the closing rows on the same page as the
                // group above them.
                tablixMemberNode = CreateNode("TablixMember");
                tablixMembersNode.AppendChild(tablixMemberNode);
                tablixMemberNode.AppendChild(CreateNode("KeepWithGroup", "Before"));
            }

            // DataSetName
            tablixNode.AppendChild(CreateNode("DataSetName", "BtwRegel"));

            // Saved with the BtwRegel data-set binding, the last element added to the tablix.
            return SaveRdlcDocumentToStream();
        }

        /// <summary>
        /// Collects the visible elements of one section into a ReportItems element; the result may
        /// have no children when nothing is visible or convertible.
        /// </summary>
        private XmlElement CreateReportItemsNode(ObservableCollection<ReportElement> reportElements)
        {
            if (reportElements == null)
            {
                throw new ArgumentNullException("reportElements");
            }

            var reportItemsNode = CreateNode("ReportItems");

            foreach (var reportElement in reportElements)
            {
                // Hidden elements are skipped without using up a name from the counter.
                if (reportElement.IsVisible)
                {
                    var childNode = CreateReportElement(reportElement);

                    // Null results (transparent lines, unknown types, missing level layout) are
                    // left out.
                    if (childNode != null)
                    {
                        reportItemsNode.AppendChild(childNode);
                    }
                }
            }

            return reportItemsNode;
        }

        /// <summary>
        /// Maps a layout element to its RDL item by runtime type and adds the ZIndex layer; the
        /// first matching case wins, and unknown types return null.
        /// </summary>
        private XmlElement CreateReportElement(ReportElement reportElement)
        {
            XmlElement reportNode;

            switch (reportElement)
            {
                case FactuurregelsReport factuurregelsReport:
                    // Invoice lines become a Subreport pointing at relation groups, invoice groups
                    // or plain lines, in that order of preference.
                    if (factuurregelsReport.IsRelatiegroepering)
                    {
                        reportNode = CreateRelatiegroepenReportNode(factuurregelsReport);
                    }
                    else if (_factuurReportBase.FactuurgroepniveauID > 0)
                    {
                        reportNode = CreateFactuurgroepenReportNode(factuurregelsReport);
                    }
                    else
                    {
                        reportNode = CreateFactuurregelsReportNode(factuurregelsReport);
                    }

                    if (reportNode != null)
                    {
                        // Subreports, texts and lines sit on the top layer.
                        reportNode.AppendChild(CreateNode("ZIndex", TopLayerZIndex.ToString()));
                    }

                    return reportNode;
                    
                case FactuurtotaalReport factuurtotaalReport:
                    reportNode = CreateFactuurtotaalReportNode(factuurtotaalReport);

                    if (reportNode != null)
                    {
                        reportNode.AppendChild(CreateNode("ZIndex", TopLayerZIndex.ToString()));
                    }
                
                    return reportNode;

                case ReportText reportText:
                    reportNode = CreateTextNode(reportText);

                    if (reportNode != null)
                    {
                        reportNode.AppendChild(CreateNode("ZIndex", TopLayerZIndex.ToString()));
                    }
                
                    return reportNode;

                case ReportLine reportLine:
                    reportNode = CreateLineNode(reportLine);

                    if (reportNode != null)
                    {
                        reportNode.AppendChild(CreateNode("ZIndex", TopLayerZIndex.ToString()));
                    }
                
                    return reportNode;

                case ReportVerticalLine reportVerticalLine:
                    reportNode = CreateVerticalLineNode(reportVerticalLine);

                    if (reportNode != null)
                    {
                        reportNode.AppendChild(CreateNode("ZIndex", TopLayerZIndex.ToString()));
                    }
                
                    return reportNode;

                case ReportRectangle reportRectangle:
                    reportNode = CreateRectangleNode(reportRectangle);

                    if (reportNode != null)
                    {
                        // Rectangles sit between images and content so their backgrounds stay
                        // behind the text.
                        reportNode.AppendChild(CreateNode("ZIndex", MiddleLayerZIndex.ToString()));
                    }
                
                    return reportNode;

                case ReportImage reportImage:
                    reportNode = CreateImageNode(reportImage);

                    if (reportNode != null)
                    {
                        // Images form the bottom layer, e.g. a logo under overlapping text.
                        reportNode.AppendChild(CreateNode("ZIndex", BottomLayerZIndex.ToString()));
                    }

                    return reportNode;
            }

            // Types without a case, such as other ReportElement subclasses, produce no item.
            return null;
        }

        /// <summary>
        /// Places the relation-groups subreport with the lines element's own position and size.
        /// </summary>
        private XmlElement CreateRelatiegroepenReportNode(FactuurregelsReport factuurregelsReport)
        {
            if (factuurregelsReport == null)
            {
                throw new ArgumentNullException("factuurregelsReport");
            }

            // factuurregelsReport.RelatiegroepReport
            var subreportNode = CreateNode("Subreport");
            subreportNode.Attributes.Append(CreateUniqueNameAttribute());
            // Negative coordinates are clamped to zero, e.g. Top −0.3 becomes 0cm; width and
            // height are not clamped.
            subreportNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(factuurregelsReport.Top, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(factuurregelsReport.Left, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Width", factuurregelsReport.Width));
            subreportNode.AppendChild(CreateCmMeasurementNode("Height", factuurregelsReport.Height));
            // Must match the name under which CreateRelatiegroepenStream's output is offered.
            subreportNode.AppendChild(CreateNode("ReportName", RelatiegroepenReportName));

            return subreportNode;
        }

        /// <summary>
        /// Same placement as the relation subreport, pointing at the invoice-groups stream.
        /// </summary>
        private XmlElement CreateFactuurgroepenReportNode(FactuurregelsReport factuurregelsReport)
        {
            if (factuurregelsReport == null)
            {
                throw new ArgumentNullException("factuurregelsReport");
            }

            // factuurregelsReport.FactuurgroepenReport
            var subreportNode = CreateNode("Subreport");
            subreportNode.Attributes.Append(CreateUniqueNameAttribute());
            subreportNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(factuurregelsReport.Top, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(factuurregelsReport.Left, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Width", factuurregelsReport.Width));
            subreportNode.AppendChild(CreateCmMeasurementNode("Height", factuurregelsReport.Height));
            subreportNode.AppendChild(CreateNode("ReportName", FactuurgroepenReportName));

            return subreportNode;
        }

        /// <summary>
        /// Places the lines subreport only when a layout exists for this invoice level, matching
        /// the check in CreateFactuurregelsReportStream.
        /// </summary>
        private XmlElement CreateFactuurregelsReportNode(FactuurregelsReport factuurregelsReport)
        {
            if (factuurregelsReport == null)
            {
                throw new ArgumentNullException("factuurregelsReport");
            }

            // Uses the same level lookup as the stream builder, so the two agree on whether the
            // lines appear.
            var factuurniveauReport = factuurregelsReport.FactuurniveauReports.SingleOrDefault(
                report => report.FactuurniveauID == _factuurReportBase.FactuurniveauID);

            // Without a level layout the element produces no item, and the caller drops it.
            if (factuurniveauReport == null)
            {
                return null;
            }

            var subreportNode = CreateNode("Subreport");
            subreportNode.Attributes.Append(CreateUniqueNameAttribute());
            subreportNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(factuurregelsReport.Top, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(factuurregelsReport.Left, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Width", factuurregelsReport.Width));
            subreportNode.AppendChild(CreateCmMeasurementNode("Height", factuurregelsReport.Height));
            subreportNode.AppendChild(CreateNode("ReportName", FactuurregelsReportName));

            return subreportNode;
        }

        /// <summary>
        /// Places the totals subreport at the element's position and size.
        /// </summary>
        private XmlElement CreateFactuurtotaalReportNode(FactuurtotaalReport factuurtotaalReport)
        {
            if (factuurtotaalReport == null)
            {
                throw new ArgumentNullException("factuurtotaalReport");
            }

            var subreportNode = CreateNode("Subreport");
            subreportNode.Attributes.Append(CreateUniqueNameAttribute());
            // KeepTogether keeps the totals block on a single page where it fits.
            subreportNode.AppendChild(CreateNode("KeepTogether", "true"));
            subreportNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(factuurtotaalReport.Top, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(factuurtotaalReport.Left, 0)));
            subreportNode.AppendChild(CreateCmMeasurementNode("Width", factuurtotaalReport.Width));
            subreportNode.AppendChild(CreateCmMeasurementNode("Height", factuurtotaalReport.Height));
            subreportNode.AppendChild(CreateNode("ReportName", FactuurtotaalReportName));

            return subreportNode;
        }

        /// <summary>
        /// Builds a Textbox with one paragraph. It has a TextRun per text part from the
        /// VariableManager, each carrying the same font style, then paragraph alignment, padding,
        /// vertical alignment and optional top and bottom borders.
        /// </summary>
        private XmlElement CreateTextNode(ReportText reportText)
        {
            if (reportText == null)
            {
                throw new ArgumentNullException("reportText");
            }

            var textboxNode = CreateNode("Textbox");
            textboxNode.Attributes.Append(CreateUniqueNameAttribute());
            textboxNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(reportText.Top, 0)));
            textboxNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(reportText.Left, 0)));
            textboxNode.AppendChild(CreateCmMeasurementNode("Width", reportText.Width));
            textboxNode.AppendChild(CreateCmMeasurementNode("Height", reportText.Height));
            // CanGrow and CanShrink let the box adjust its height to the resolved variable text.
            textboxNode.AppendChild(CreateNode("CanGrow", "true"));
            textboxNode.AppendChild(CreateNode("CanShrink", "true"));
            textboxNode.AppendChild(CreateNode("KeepTogether", "true"));

            // Paragraphs
            var paragraphsNode = CreateNode("Paragraphs");
            textboxNode.AppendChild(paragraphsNode);

            // Paragraph
            var paragraphNode = CreateNode("Paragraph");
            paragraphsNode.AppendChild(paragraphNode);

            // TextRuns
            var textRunsNode = CreateNode("TextRuns");
            paragraphNode.AppendChild(textRunsNode);

            // TextRun
            XmlElement styleNode;
            // Text parts come from resolving the text's variables for this invoice.
            var textParts = _variableManager.CreateTextparts(reportText);

            // A single space stands in for empty text so the paragraph still has a TextRun with a
            // value.
            if (textParts == null || textParts.Length == 0)
            {
                textParts = new[] { " " };
            }

            // Each part becomes its own run with identical styling.
            foreach (var textPart in textParts)
            {
                var textRunNode = CreateNode("TextRun");
                textRunsNode.AppendChild(textRunNode);

                textRunNode.AppendChild(CreateNode("Value", textPart));

                // Style
                styleNode = CreateNode("Style");
                textRunNode.AppendChild(styleNode);

                styleNode.AppendChild(CreateNode("FontFamily", reportText.FontFamily));
                // Invariant culture keeps the decimal point, e.g. 10.5 becomes "10.5pt" even under
                // a comma-decimal culture.
                styleNode.AppendChild(CreateNode("FontSize", reportText.FontSize.ToString(CultureInfo.InvariantCulture) + "pt"));
                styleNode.AppendChild(CreateNode("FontWeight", reportText.FontWeight));
                styleNode.AppendChild(CreateNode("FontStyle", reportText.FontStyle));
                styleNode.AppendChild(CreateNode("Color", reportText.FontColor));
            }

            // Style
            styleNode = CreateNode("Style");
            paragraphNode.AppendChild(styleNode);
            // Alignment enum names are written as they are, so they must match RDL TextAlign
            // values.
            styleNode.AppendChild(CreateNode("TextAlign", reportText.TextAlign.ToString()));

            // Style
            styleNode = CreateNode("Style");
            textboxNode.AppendChild(styleNode);
            // Padding values are in points, unlike positions and sizes, which are in centimetres.
            styleNode.AppendChild(CreatePtMeasurementNode("PaddingLeft", reportText.PaddingLeft));
            styleNode.AppendChild(CreatePtMeasurementNode("PaddingRight", reportText.PaddingRight));
            styleNode.AppendChild(CreatePtMeasurementNode("PaddingTop", reportText.PaddingTop));
            styleNode.AppendChild(CreatePtMeasurementNode("PaddingBottom", reportText.PaddingBottom));
            styleNode.AppendChild(CreateNode("VerticalAlign", reportText.VerticalAlign.ToString()));

            // Style / Border
            var borderNode = CreateNode("Border");
            // Sets the default border to none; the Top and Bottom borders below override it per
            // side.
            styleNode.AppendChild(borderNode);
            borderNode.AppendChild(CreateNode("Style", "None"));

            // Only top and bottom borders are supported; BorderNotSet leaves that side on the
            // default.
            if ((reportText.TopBorder != null) && (reportText.TopBorder.Style != BorderStyle.BorderNotSet))
            {
                // Style / TopBorder
                var topBorder = CreateNode("TopBorder");
                styleNode.AppendChild(topBorder);
                topBorder.AppendChild(CreateNode("Style", reportText.TopBorder.Style.ToString()));
                topBorder.AppendChild(CreatePtMeasurementNode("Width", reportText.TopBorder.Width));
                topBorder.AppendChild(CreateNode("Color", reportText.TopBorder.Color));
            }

            if ((reportText.BottomBorder != null) && (reportText.BottomBorder.Style != BorderStyle.BorderNotSet))
            {
                // Style / BottomBorder
                var bottomBorder = CreateNode("BottomBorder");
                styleNode.AppendChild(bottomBorder);
                bottomBorder.AppendChild(CreateNode("Style", reportText.BottomBorder.Style.ToString()));
                bottomBorder.AppendChild(CreatePtMeasurementNode("Width", reportText.BottomBorder.Width));
                bottomBorder.AppendChild(CreateNode("Color", reportText.BottomBorder.Color));
            }

            return textboxNode;
        }

        /// <summary>
        /// Horizontal line: zero height, width from the layout, and a solid border as the stroke.
        /// </summary>
        private XmlElement CreateLineNode(ReportLine reportLine)
        {
            if (reportLine.Color == TransparentColorName)
            {
                return null;
            }

            var lineNode = CreateNode("Line");
            lineNode.Attributes.Append(CreateUniqueNameAttribute());
            lineNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(reportLine.Top, 0)));
            lineNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(reportLine.Left, 0)));
            lineNode.AppendChild(CreateCmMeasurementNode("Width", reportLine.Width));
            // A height of zero makes the line horizontal.
            lineNode.AppendChild(CreateCmMeasurementNode("Height", 0));

            // Style
            var styleNode = CreateNode("Style");
            lineNode.AppendChild(styleNode);

            // Style - Border
            var borderNode = CreateNode("Border");
            styleNode.AppendChild(borderNode);
            borderNode.AppendChild(CreateNode("Style", "Solid"));
            borderNode.AppendChild(CreatePtMeasurementNode("Width", reportLine.Thickness));
            borderNode.AppendChild(CreateNode("Color", reportLine.Color));

            return lineNode;
        }

        /// <summary>
        /// Vertical line: zero width, height from the layout.
        /// </summary>
        private XmlElement CreateVerticalLineNode(ReportVerticalLine reportVerticalLine)
        {
            if (reportVerticalLine.Color == TransparentColorName)
            {
                return null;
            }

            var lineNode = CreateNode("Line");
            lineNode.Attributes.Append(CreateUniqueNameAttribute());
            lineNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(reportVerticalLine.Top, 0)));
            lineNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(reportVerticalLine.Left, 0)));
            // A width of zero makes the line vertical.
            lineNode.AppendChild(CreateCmMeasurementNode("Width", 0));
            lineNode.AppendChild(CreateCmMeasurementNode("Height", reportVerticalLine.Height));

            // Style
            var styleNode = CreateNode("Style");
            lineNode.AppendChild(styleNode);

            // Style - Border
            var borderNode = CreateNode("Border");
            styleNode.AppendChild(borderNode);
            borderNode.AppendChild(CreateNode("Style", "Solid"));
            borderNode.AppendChild(CreatePtMeasurementNode("Width", reportVerticalLine.Thickness));
            borderNode.AppendChild(CreateNode("Color", reportVerticalLine.Color));

            return lineNode;
        }

        /// <summary>
        /// Rectangle with an optional solid border and background; a transparent colour leaves that
        /// property out.
        /// </summary>
        private XmlElement CreateRectangleNode(ReportRectangle reportRectangle)
        {
            var rectangleNode = CreateNode("Rectangle");
            rectangleNode.Attributes.Append(CreateUniqueNameAttribute());
            rectangleNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(reportRectangle.Top, 0)));
            rectangleNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(reportRectangle.Left, 0)));
            rectangleNode.AppendChild(CreateCmMeasurementNode("Width", reportRectangle.Width));
            rectangleNode.AppendChild(CreateCmMeasurementNode("Height", reportRectangle.Height));

            // Style
            var styleNode = CreateNode("Style");
            rectangleNode.AppendChild(styleNode);

            // Style - Border
            var borderNode = CreateNode("Border");
            styleNode.AppendChild(borderNode);
            // The border width is always written; without a Style element the border keeps its
            // default.
            borderNode.AppendChild(CreatePtMeasurementNode("Width", reportRectangle.BorderThickness));

            // A visible border needs a Style and a Color.
            if (reportRectangle.BorderColor != TransparentColorName)
            {
                borderNode.AppendChild(CreateNode("Style", "Solid"));
                borderNode.AppendChild(CreateNode("Color", reportRectangle.BorderColor));
            }

            // A transparent background leaves the rectangle see-through.
            if (reportRectangle.BackgroundColor != TransparentColorName)
            {
                styleNode.AppendChild(CreateNode("BackgroundColor", reportRectangle.BackgroundColor));
            }

            return rectangleNode;
        }

        /// <summary>
        /// Embedded image item. Its Value must match an EmbeddedImage name written by
        /// CreateFactuurReportStream.
        /// </summary>
        private XmlElement CreateImageNode(ReportImage reportImage)
        {
            var reportImageNode = CreateNode("Image");
            reportImageNode.Attributes.Append(CreateUniqueNameAttribute());
            reportImageNode.AppendChild(CreateCmMeasurementNode("Top", Math.Max(reportImage.Top, 0)));
            reportImageNode.AppendChild(CreateCmMeasurementNode("Left", Math.Max(reportImage.Left, 0)));
            reportImageNode.AppendChild(CreateCmMeasurementNode("Width", reportImage.Width));
            reportImageNode.AppendChild(CreateCmMeasurementNode("Height", reportImage.Height));
            reportImageNode.AppendChild(CreateNode("Sizing", "Fit"));
            reportImageNode.AppendChild(CreateNode("Source", "Embedded"));

            // IndexOf finds the same position that produced the image names.
            var index = _factuurReportBase.EmbeddedImages.IndexOf(reportImage.EmbeddedImage);

            // An image not in the list gets no Value element.
            if (index != -1)
            {
                reportImageNode.AppendChild(CreateNode("Value", CreateImageName(index)));
            }

            return reportImageNode;
        }

        /// <summary>
        /// Each call uses up one number, e.g. the first three calls give Element0, Element1 and
        /// Element2.
        /// </summary>
        private XmlAttribute CreateUniqueNameAttribute()
        {
            var name = $"Element{_nameIndex++}";
            return CreateAttribute("Name", name);
        }

        /// <summary>
        /// Creates a namespace-less attribute in the current document.
        /// </summary>
        private XmlAttribute CreateAttribute(string name, string value)
        {
            var xmlAttribute = _rdlcDocument.CreateAttribute(name);
            xmlAttribute.Value = value;

            return xmlAttribute;
        }

        /// <summary>
        /// Centimetre measure with invariant formatting, e.g. 2.54 becomes "2.54cm".
        /// </summary>
        private XmlElement CreateCmMeasurementNode(string name, double value)
        {
            var text = value.ToString(CultureInfo.InvariantCulture);
            return CreateNode(name, text + "cm");
        }

        /// <summary>
        /// Point measure, e.g. 0.75 becomes "0.75pt".
        /// </summary>
        private XmlElement CreatePtMeasurementNode(string name, double value)
        {
            var text = value.ToString(CultureInfo.InvariantCulture);
            return CreateNode(name, text + "pt");
        }

        /// <summary>
        /// Lowercases the .NET boolean text, giving "true" or "false" as RDL expects.
        /// </summary>
        private XmlElement CreateBooleanNode(string name, bool value)
        {
            var text = value.ToString().ToLower();
            return CreateNode(name, text);
        }

        /// <summary>
        /// Elements go into the report-definition namespace, the same one the rd prefix addresses.
        /// </summary>
        private XmlElement CreateNode(string name)
        {
            return _rdlcDocument.CreateElement(name, ReportDefinitionNamespace);
        }

        /// <summary>
        /// Sets the text content; InnerText escapes characters such as &amp; and &lt; for XML.
        /// </summary>
        private XmlElement CreateNode(string name, string value)
        {
            var xmlElement = _rdlcDocument.CreateElement(name, ReportDefinitionNamespace);
            xmlElement.InnerText = value;

            return xmlElement;
        }

        /// <summary>
        /// Index to image name, shared by the EmbeddedImage names and the Image values.
        /// </summary>
        private string CreateImageName(int index)
        {
            return $"Image{index}";
        }

        /// <summary>
        /// Loads a template from the assembly's embedded resources and resets the namespace manager
        /// for it. The caller assigns the result to _rdlcDocument.
        /// </summary>
        private XmlDocument LoadRdlcTemplate(string templateName)
        {
            const string templateBaseName = "PM_Facturatie.Reports.Factuursjabloon.";
            var templateFullName = templateBaseName + templateName;

            // The resource name is the base plus the file name, e.g.
            // "PM_Facturatie.Reports.Factuursjabloon.FactuurTemplate.rdlc".
            var stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(templateFullName);

            // A missing resource gives a null stream, which is passed on as a null document.
            if (stream == null)
            {
                return null;
            }

            var rdlcDocument = new XmlDocument();
            rdlcDocument.Load(stream);

            // The manager is bound to this document's name table, so it is replaced along with
            // each new template.
            _xmlNamespaceManager = new XmlNamespaceManager(rdlcDocument.NameTable);
            _xmlNamespaceManager.AddNamespace("rdes", ReportDesignerNamespace);
            _xmlNamespaceManager.AddNamespace("rd", ReportDefinitionNamespace);

            return rdlcDocument;
        }

        /// <summary>
        /// Serialises the current document to a new MemoryStream that the caller owns.
        /// </summary>
        private Stream SaveRdlcDocumentToStream()
        {
            var stream = new MemoryStream();
            _rdlcDocument.Save(stream);
            stream.Flush();
            // Rewinding lets the reader start at the beginning instead of at the end of the
            // written XML.
            stream.Position = 0;

            return stream;
        }
    }
}
