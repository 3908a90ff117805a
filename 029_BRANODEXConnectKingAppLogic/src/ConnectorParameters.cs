/*
 * Holds ODBC connection settings that raise change notifications for UI binding, and turns four of
 * them into one delimited text and back. ToString writes each field as a separator, a key, a value
 * separator and the value, and fromString splits that text to fill the matching properties.
 * getCurrentSettings loads the stored text for a customer, employee and application, falls back to
 * a serialized fresh instance when nothing is stored, and parses it.
 */
namespace BRANODEX.Connect.King.AppLogic
{
    using System;
    using System.ComponentModel;

    public class ConnectorParameters : INotifyPropertyChanged
    {
        private string userName;
        private string wachtwoord;
        private string odbcDriver;
        private string odbcDsnNaam;
        private string soortCijfers;

        /// <summary>
        /// Username and Wachtwoord raise notifications but are not written by ToString, so they are
        /// not kept in the saved text.
        /// </summary>
        public string Username
        {
            get { return userName; }
            set { userName = value; this.RaisePropertyChanged("Username"); }
        }

        public string Wachtwoord
        {
            get { return wachtwoord; }
            set { wachtwoord = value; this.RaisePropertyChanged("Wachtwoord"); }
        }
      
        public string OdbcDriver
        {
            get { return odbcDriver; }
            set { odbcDriver = value; this.RaisePropertyChanged("OdbcDriver"); }
        }

        public string OdbcDsnNaam
        {
            get { return odbcDsnNaam; }
            set { odbcDsnNaam = value; this.RaisePropertyChanged("OdbcDsnNaam"); }
        }

        public string SoortCijfers
        {
            get { return soortCijfers; }
            set { soortCijfers = value; this.RaisePropertyChanged("SoortCijfers"); }
        }

        /// <summary>
        /// Unlike the fields above, setting Dummy raises no PropertyChanged event.
        /// </summary>
        public string Dummy { set; get; }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// The two period values are also left out of the serialized text.
        /// </summary>
        public Int32 CurrentBoekjaar { set; get; }
        public Int32 CurrentPeriodeNummer { set; get; }


        public override string ToString()
        {
            // A null property adds only its key and the separator, because concatenating null
            // gives an empty string.
            string retVal = PmConnectHelperService.connFieldSep + "OdbcDsnNaam" + PmConnectHelperService.connValueSep + this.OdbcDsnNaam;            
            retVal += PmConnectHelperService.connFieldSep + "OdbcDriver" + PmConnectHelperService.connValueSep + this.OdbcDriver;
            retVal += PmConnectHelperService.connFieldSep + "SoortCijfers" + PmConnectHelperService.connValueSep + this.SoortCijfers;
            retVal += PmConnectHelperService.connFieldSep + "Dummy" + PmConnectHelperService.connValueSep + this.Dummy;
            return retVal;
        }

        public ConnectorParameters fromString(string savedConnParameters)
        {
            // Empty pieces are dropped, so the leading field separator produces no blank entry.
            string[] arrConnectorParameters = savedConnParameters.Split(new string[] { PmConnectHelperService.connFieldSep }, StringSplitOptions.RemoveEmptyEntries);
            int i = 0;

            foreach (string item in arrConnectorParameters)
            {
                string[] arrThisItem = arrConnectorParameters[i++].Split(new string[] { PmConnectHelperService.connValueSep }, StringSplitOptions.RemoveEmptyEntries);
                // A key with an empty value splits into a single piece and is skipped, leaving
                // that property unchanged; for example "OdbcDriver" with no value keeps the
                // current driver.
                if (arrThisItem.Length > 1)
                {
                    // Unknown keys are ignored.
                    switch (arrThisItem[0])
                    {
                        case "OdbcDsnNaam":
                            this.OdbcDsnNaam = arrThisItem[1];
                            break;

                        case "OdbcDriver":
                            this.OdbcDriver = arrThisItem[1];
                            break;

                        case "SoortCijfers":
                            this.SoortCijfers = arrThisItem[1];
                            break;

                        case "Dummy":
                            this.Dummy = arrThisItem[1];
                            break;

                    }
                }
            }

            // The current instance is changed and returned, which lets callers chain it after a
            // constructor.
            return this;
        }

        public static ConnectorParameters getCurrentSettings(int klantId, int medewekerId, bool AllUsers, BRANODEX.Connect.PMConnectApplicatieID localAppId)
        {
            ApplicatieParameters currentAppParameters = new ApplicatieParameters();            
            ApplicatieParametersService.Get(klantId, medewekerId, localAppId, out currentAppParameters);

            if (currentAppParameters.Parameters == null)
            {
                // With no stored text, a new instance's serialized form is parsed, which leaves
                // every property null.
                currentAppParameters.Parameters = (new ConnectorParameters()).ToString();
            }

            return new ConnectorParameters().fromString(currentAppParameters.Parameters);
        }
    }
}
