using System;

namespace BRANODEX.Connect.SnelStart.AppLogic {
    /// <summary>
    /// The IPMConnector members of the connector: the saldi balance of the gateway is its audit file.
    /// </summary>
    public partial class SnelStartConnector {
        public void CreateWebclient() {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Writes the audit file from the start of the book year to the end of the period (a month) to
        /// outputFile; returns null, or the message when the gateway made no audit file.
        /// </summary>
        public string getSaldiBalans(int boekjaar, int periode) {
            var begin = new DateTime(boekjaar, 1, 1);
            responseGetAuditFile response = GetAuditFile(begin, begin.AddMonths(periode).AddDays(-1));
            return string.IsNullOrEmpty(response.FoutMelding) ? null : response.FoutMelding;
        }

        public string doTestConnector(int boekjaar, int periodeNummer = 0) {
            throw new NotSupportedException();
        }
    }
}
