/*
 * Designer view model for one FactuurReportBase that copies the header or footer band from the
 * paired report in the same ReportDefinition. When the current report is not a specificatie, the
 * paired report is the specificatie; otherwise it is the factuur. Each copy command is enabled
 * only when the paired band has elements. Running a copy asks for confirmation and copies the band
 * settings. It then removes the target band's elements, dropping embedded images that are no
 * longer shown, and adds the elements of a cloned source band. Finally it relinks their images by
 * name, taking missing images from the source report.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class FactuurDesignerViewModel : SubViewModel
    {
        #region Properties

        private FactuurReportBase _factuurReportBase;
        public FactuurReportBase FactuurReportBase
        {
            get { return _factuurReportBase; }
            set { SetProperty(ref _factuurReportBase, value, "FactuurReportBase"); }
        }

        /// <summary>
        /// Returns null when there is no current report or it has no ReportDefinition. Otherwise it
        /// returns FactuurspecificatieReport when the current report is not a specificatie, and
        /// FactuurReport when it is.
        /// </summary>
        public FactuurReportBase OtherFactuurReportBase
        {
            get
            {
                if (FactuurReportBase == null)
                    return null;

                var reportDefinition = FactuurReportBase.ReportDefinition;

                if (reportDefinition == null)
                    return null;

                return !FactuurReportBase.IsSpecificatie
                    ? reportDefinition.FactuurspecificatieReport
                    : reportDefinition.FactuurReport;
            }
        }

        /// <summary>
        /// Builds the button label from the paired report. For example, when the paired report has
        /// IsSpecificatie true, the text is "Kopieer kop van specificatie".
        /// </summary>
        public string CopyHeaderText
        {
            get { return "Kopieer kop van " + (OtherFactuurReportBase.IsSpecificatie ? "specificatie" : "factuur"); }
        }

        public string CopyFooterText
        {
            get { return "Kopieer voet van " + (OtherFactuurReportBase.IsSpecificatie ? "specificatie" : "factuur"); }
        }

        public ICommand CopyHeaderCommand { get; private set; }

        public ICommand CopyFooterCommand { get; private set; }

        #endregion

        #region Overrides

        protected override void CreateCommands()
        {
            // CanExecute needs the paired report's header with at least one element, so an empty
            // source header can never replace the target's content.
            CopyHeaderCommand = new RelayCommand((param) =>
            {
                CopyHeader();

            }, (param) =>
            {
                return OtherFactuurReportBase != null &&
                       OtherFactuurReportBase.ReportHeader != null &&
                       OtherFactuurReportBase.ReportHeader.Elements != null &&
                       OtherFactuurReportBase.ReportHeader.Elements.Any();
            });

            // Same rule for the footer band: the command runs only when the paired report's footer
            // has at least one element.
            CopyFooterCommand = new RelayCommand((param) =>
            {
                CopyFooter();

            }, (param) =>
            {
                return OtherFactuurReportBase != null &&
                       OtherFactuurReportBase.ReportFooter != null &&
                       OtherFactuurReportBase.ReportFooter.Elements != null &&
                       OtherFactuurReportBase.ReportFooter.Elements.Any();
            });
        }

        #endregion

        #region Private methods

        private void CopyHeader()
        {
            // The source is the paired report and the target is the report being designed. Only
            // their header bands are passed on.
            var sourceReport = OtherFactuurReportBase;
            var targetReport = FactuurReportBase;

            CopyHeaderFooter(CreateConfirmation(sourceReport, false),
                sourceReport,
                sourceReport.ReportHeader,
                targetReport,
                targetReport.ReportHeader);
        }

        private void CopyFooter()
        {
            // Same as CopyHeader but with the footer bands, and with isFooter true so the question
            // says "voet".
            var sourceReport = OtherFactuurReportBase;
            var targetReport = FactuurReportBase;

            CopyHeaderFooter(CreateConfirmation(sourceReport, true),
                sourceReport,
                sourceReport.ReportFooter,
                targetReport,
                targetReport.ReportFooter);
        }

        /// <summary>
        /// Fills {0} with "voet" or "kop" and {1} with the kind of the source report. For example,
        /// a footer from a specificatie reads "de voet van de specificatie".
        /// </summary>
        private static string CreateConfirmation(FactuurReportBase sourceReport, bool isFooter)
        {
            return string.Format(
                "Weet u zeker dat u de {0} van de {1} over wilt nemen? \r\n\r\nAls u Ja kiest, dan wordt de huidige {0} geheel vervangen door de {0} van de {1}. Dit betreft zowel de inhoud als de instellingen van de {0}.",
                isFooter ? "voet" : "kop",
                sourceReport.IsSpecificatie ? "specificatie" : "factuur");
        }

        private static void CopyHeaderFooter(string confirmation, FactuurReportBase sourceReport,
            ReportHeaderFooterBase sourceHeaderFooter, FactuurReportBase targetReport,
            ReportHeaderFooterBase targetHeaderFooter)
        {
            // A missing report or band ends the copy silently, before the user is asked anything.
            if(
                sourceReport == null ||
                sourceHeaderFooter == null ||
                targetReport == null ||
                targetHeaderFooter == null)
            {
                return;
            }

            // Only a true result continues; any other result leaves the target unchanged.
            if(WindowService.Current.ShowConfirmationDialog(confirmation) != true)
                return;

            // The band settings are copied before the elements. They stay overwritten even if the
            // clone check below ends the copy.
            targetHeaderFooter.Height = sourceHeaderFooter.Height;
            targetHeaderFooter.IsVisible = sourceHeaderFooter.IsVisible;
            targetHeaderFooter.PrintOnFirstPage = sourceHeaderFooter.PrintOnFirstPage;
            targetHeaderFooter.PrintOnLastPage = sourceHeaderFooter.PrintOnLastPage;

            // The elements added to the target come from this Clone result, not from the source
            // band's own collection.
            sourceHeaderFooter = sourceHeaderFooter.Clone();

            if (sourceHeaderFooter == null ||
                sourceHeaderFooter.Elements == null)
            {
                return;
            }

            // Removing first makes the target hold only the copied elements afterwards, not a mix
            // of old and new.
            RemoveHeaderFooterElements(targetReport, targetHeaderFooter);
            CopyHeaderFooterElements(sourceReport, sourceHeaderFooter, targetReport, targetHeaderFooter);
        }

        private static void RemoveHeaderFooterElements(FactuurReportBase report,
            ReportHeaderFooterBase headerFooter)
        {
            // Iterates over a ToList snapshot because elements are removed from the same
            // collection inside the loop.
            foreach (ReportElement element in headerFooter.Elements.ToList())
            {
                headerFooter.Elements.Remove(element);

                var reportImage = element as ReportImage;
                if (reportImage != null)
                {
                    // Drops the embedded images of removed image elements from the target report,
                    // so images used only by the old layout don't stay behind. An image that another
                    // element of the report (body, other band) still shows is kept.
                    if (report.EmbeddedImages.Contains(reportImage.EmbeddedImage) &&
                        !report.GetAllElements().OfType<ReportImage>().Any(i => i.EmbeddedImage == reportImage.EmbeddedImage))
                    {
                        report.EmbeddedImages.Remove(reportImage.EmbeddedImage);
                    }
                }
            }
        }

        private static void CopyHeaderFooterElements(FactuurReportBase sourceReport,
            ReportHeaderFooterBase sourceHeaderFooter, FactuurReportBase targetReport,
            ReportHeaderFooterBase targetHeaderFooter)
        {
            // Every copied element is added to the target band and marked selected.
            foreach (var element in sourceHeaderFooter.Elements)
            {
                targetHeaderFooter.Elements.Add(element);
                element.IsSelected = true;
            }

            // Image elements are linked by EmbeddedImageName, and the target report's own image is
            // preferred. SingleOrDefault throws if either report holds two images with the same
            // name.
            foreach (var reportImage in targetHeaderFooter.Elements.OfType<ReportImage>())
            {
                var embeddedImage = targetReport.EmbeddedImages.SingleOrDefault(
                    e => e.Name == reportImage.EmbeddedImageName);

                if (embeddedImage == null)
                {
                    embeddedImage = sourceReport.EmbeddedImages.SingleOrDefault(
                        e => e.Name == reportImage.EmbeddedImageName);

                    // If the source has no image with that name either, null is assigned to the
                    // element and nothing is added to the target collection.
                    if (embeddedImage != null)
                        targetReport.EmbeddedImages.Add(embeddedImage);
                }

                reportImage.EmbeddedImage = embeddedImage;
            }
         }

        #endregion
    }
}
