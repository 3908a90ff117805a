/*
 * Builds a read-only dialog model that turns the report definitions held by a ReportRdlcData
 * object into text. The constructor passes each of the five streams through ReadReport and stores
 * the results in the string properties, which stay null when the data object is null.
 */
using System;
using System.IO;
using System.Text;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
  public class FactuurRdlcViewModel : DialogViewModel
  {
    #region Properties

    public string FactuurRdlc { get; private set; }
    public string RelatiegroepenRdlc { get; private set; }
    public string FactuurgroepenRdlc { get; private set; }
    public string FactuurregelsRdlc { get; private set; }
    public string FactuurtotaalRdlc { get; private set; }

    #endregion

    #region Constructors

    public FactuurRdlcViewModel(Factuur factuur, ReportRdlcData reportRdlcData)
    {
      this.IsReadOnly = true;
      this.IsOkCancel = false;

      this.InitialWidth = 900;
      this.InitialHeight = 700;

      this.WindowTitle = factuur.WindowTitle;
      this.WindowSubTitle = "ReportViewer definities";

      if (reportRdlcData != null)
      {
        this.FactuurRdlc = this.ReadReport(reportRdlcData.FactuurReport);
        this.RelatiegroepenRdlc = this.ReadReport(reportRdlcData.RelatiegroepenReport);
        this.FactuurgroepenRdlc = this.ReadReport(reportRdlcData.FactuurgroepenReport);
        this.FactuurregelsRdlc = this.ReadReport(reportRdlcData.FactuurregelsReport);
        this.FactuurtotaalRdlc = this.ReadReport(reportRdlcData.FactuurtotaalReport);
      }
    }

    #endregion

    #region Event handlers & private methods

    /// <summary>
    /// Returns null for a null stream. Otherwise it rewinds the stream, so a position left at the
    /// end by an earlier read does not yield an empty string, copies it into memory and decodes the
    /// copy as ASCII.
    /// </summary>
    private String ReadReport(Stream stream)
    {
      if (stream == null)
      {
        return null;
      }

      stream.Seek(0, SeekOrigin.Begin);
      Stream newStream = new MemoryStream();
      stream.CopyTo(newStream);

      newStream.Seek(0, SeekOrigin.Begin);
      // Disposing the reader closes only the memory copy, so the caller's stream stays open for
      // later reads.
      using (StreamReader reader = new StreamReader(newStream, Encoding.ASCII))
      {
        return reader.ReadToEnd();
      }
    }

    #endregion
  }
}
