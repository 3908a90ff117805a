/*
 * Groups five report definition streams. Disposing this object disposes each stream that is set,
 * so an owner must not use the streams afterwards.
 */
using BRANODEX.Services;
using System;
using System.IO;

namespace PM_Facturatie.BusinessLogic
{
    public class ReportRdlcData : IDisposable
    {
        public Stream FactuurReport { get; set; }
        public Stream RelatiegroepenReport { get; set; }
        public Stream FactuurgroepenReport { get; set; }
        public Stream FactuurregelsReport { get; set; }
        public Stream FactuurtotaalReport { get; set; }

        public void Dispose()
        {
            FactuurReport?.Dispose();
            RelatiegroepenReport?.Dispose();
            FactuurgroepenReport?.Dispose();
            FactuurregelsReport?.Dispose();
            FactuurtotaalReport?.Dispose();
        }
    }
}
