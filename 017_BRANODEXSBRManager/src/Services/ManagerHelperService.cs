/*
 * Shows two kinds of modal notice to the user. The first reports that an SBR message was delivered
 * and picks its text and picture from the destination. The second says that tax details are
 * missing, then opens the customer window so they can be filled in. Both methods fill a dialog and
 * block on ShowDialog, so the caller continues only after the user closes the window.
 */
using BRANODEX.CompositeControls;
using BRANODEX.SBRManager.UserControls;
using BRANODEX.SBRManager.ViewModels;
using System;
using System.Windows;
using System.Windows.Media.Imaging;

namespace BRANODEX.SBRManager.Services
{
    public static class ManagerHelperService
    {
        #region Enums
        /// <summary>
        /// Destination of a delivered message; the value picks the text and image shown in the
        /// delivery notice.
        /// </summary>
        public enum AfleveringsAfbeeldingen
        {
            KVK,
            Belastingdienst,
            Banken,
            Digipoort,
            Control
        }
        #endregion
        #region Functions
        public static void showBerichtAflevering(AfleveringsAfbeeldingen afb)
        {
            var diag = new MeldingAflevering();
            // An owned window stays in front of its owner, so the notice cannot end up hidden
            // behind the window that triggered it.
            diag.Owner = App.GetActiveWindow();

            switch (afb)
            {
                // Belastingdienst and Digipoort share one branch with the same text and the
                // tax-office image; every enum value has a case here, and a value without one
                // would show the dialog with no text or image set by this method.
                case AfleveringsAfbeeldingen.Belastingdienst:
                case AfleveringsAfbeeldingen.Digipoort:
                    diag.txtBericht.Text = "Het SBR-bericht is met succes afgeleverd bij Digipoort. Digipoort heeft het bericht doorgestuurd naar de uitvragende partij. " +
                                           "Deze heeft nog geen terugkoppeling gegeven. Dit kan maximaal 72 uur duren, maar meestal is deze terugkoppeling binnen enkele minuten beschikbaar.";
                    diag.AfbeeldingMelding.Source = new BitmapImage(new Uri("..\\Images\\sbr-progress-belastingdienst.jpg", UriKind.Relative));
                    break;
                // KVK gets the same text as the Digipoort branch; only the image differs.
                case AfleveringsAfbeeldingen.KVK:
                    diag.txtBericht.Text = "Het SBR-bericht is met succes afgeleverd bij Digipoort. Digipoort heeft het bericht doorgestuurd naar de uitvragende partij. " +
                                           "Deze heeft nog geen terugkoppeling gegeven. Dit kan maximaal 72 uur duren, maar meestal is deze terugkoppeling binnen enkele minuten beschikbaar.";
                    diag.AfbeeldingMelding.Source = new BitmapImage(new Uri("..\\Images\\sbr-progress-kvk.jpg", UriKind.Relative));
                    break;
                case AfleveringsAfbeeldingen.Banken:
                    diag.txtBericht.Text = "Het SBR-bericht is met succes afgeleverd bij de SBR-bankenpoort. De SBR-bankenpoort heeft het bericht doorgestuurd naar de uitvragende bank. " +
                                           "Deze heeft nog geen terugkoppeling gegeven. Dit kan maximaal 72 uur duren, maar meestal is deze terugkoppeling binnen enkele minuten beschikbaar.";
                    diag.AfbeeldingMelding.Source = new BitmapImage(new Uri("..\\Images\\sbr-progress-banken.jpg", UriKind.Relative));
                    break;
                // Control gets its own text because approval and sending to the requesting party
                // continue there, not at Digipoort.
                case AfleveringsAfbeeldingen.Control:
                    diag.txtBericht.Text = "Het SBR-bericht is met succes afgeleverd bij Control. De fiattering en verzending naar de uitvragende partij verloopt verder via Control.";
                    diag.AfbeeldingMelding.Source = new BitmapImage(new Uri("..\\Images\\sbr-progress-control.jpg", UriKind.Relative));
                    break;
            }


            diag.ShowDialog();

        }
        #endregion
        /// <summary>
        /// IsIntermediair picks the message: true means the missing details belong to the user's
        /// own office, false to a customer; in both cases the window opened afterwards is for
        /// Klantnummer.
        /// </summary>
        public static void MuteerKlant(string Klantnummer, bool IsIntermediair)
        {
            var msg = "Nog niet al uw gegevens betreffende de belastingdienst zijn bekend in de SBR Manager. Zonder deze gegevens kunt u geen machtigingen aanvragen voor uw klant. Nu wordt het klantenscherm geopend om de ontbrekende gegevens van uw eigen kantoor alsnog aan te vullen. Het gaat hierbij om het Omzetbelastingnummer en het RSIN.";
            if (!IsIntermediair)
            {
                msg = "Nog niet al de gegevens van uw klant betreffende de belastingdienst zijn bekend in de SBR Manager. Zonder deze gegevens kunt u geen machtigingen aanvragen voor deze klant. Nu wordt het klantenscherm geopend om de ontbrekende gegevens van uw klant alsnog aan te vullen. Het gaat hierbij om het Omzetbelastingnummer en het RSIN.";
            }
            // Shown before the customer window is created, so that window opens only after the
            // user has acknowledged the message.
            Show.Dialog.Information(msg, null);
            var klantWindow = new KlantWindow(Klantnummer, false);
            // For the own office the window title is changed to say office details are being
            // edited; this assumes the window's DataContext is a KlantWindowViewModel.
            if (IsIntermediair)
            {
                (klantWindow.DataContext as KlantWindowViewModel).Titel = "Wijzigen van uw kantoorgegevens";
            }
            // Modal; MuteerKlant returns only when the customer window is closed.
            klantWindow.ShowDialog();
        }

    }
}
