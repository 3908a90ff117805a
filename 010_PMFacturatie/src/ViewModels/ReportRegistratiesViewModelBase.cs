/*
 * Holds the report resource name, the dataset and the parameters in one object that a report
 * viewer can load. The base class fixes the dialog's size and title and remembers the report
 * resource and title. GetReportConfiguration asks the subclass for the data through the abstract
 * CreateDataSource, then for the parameters through the overridable CreateParameters. Subclasses
 * append their own flags to the three base parameters.
 */
using PM_Facturatie.BusinessLogic;
using Microsoft.Reporting.WinForms;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.Threading;

namespace PM_Facturatie.ViewModels
{
    using System.Windows.Forms;

    public class ReportConfiguration
    {
        public string ReportResourceName;
        public ReportDataSource DataSource;
        public List<ReportParameter> Parameters;
    }


    public abstract class ReportRegistratiesViewModelBase : DialogViewModel
    {
        #region Members

        string reportResourceName;
        string reportTitle;

        #endregion


        /// <summary>
        /// Default returns no data for subreports. Neither registrations subclass overrides it.
        /// </summary>
        public virtual object CreateSubreportDataSource(SubreportProcessingEventArgs e, string hoofdgroep, Subgroepering subgroep)
        {
            return null;
        }


        protected virtual System.Collections.Generic.List<ReportParameter> CreateParameters(string hoofdgroep)
        {
            // ParamLanguage uses the calling thread's UI culture name, such as "nl-BE". This must
            // be called on the thread whose culture the report should follow.
            return new System.Collections.Generic.List<ReportParameter>()
            {
                new ReportParameter("ParamLanguage", Thread.CurrentThread.CurrentUICulture.Name),
                new ReportParameter("ParamTitle", reportTitle),
                new ReportParameter("ParamHoofdgroep", hoofdgroep)
            };
        }


        /// <summary>
        /// Returns the rows for the chosen grouping, or null when the subclass has none for that
        /// subgroup.
        /// </summary>
        protected abstract object CreateDataSource(string hoofdgroep, Subgroepering subgroep);


        public ReportConfiguration GetReportConfiguration(string hoofdgroep, Subgroepering subgroep)
        {
            return new ReportConfiguration()
            {
                ReportResourceName = reportResourceName,
                DataSource = new ReportDataSource()
                {
                    Name = "DataSet",
                    Value = CreateDataSource(hoofdgroep, subgroep)
                },
                Parameters = CreateParameters(hoofdgroep)
            };
        }


        public ReportRegistratiesViewModelBase(string reportResourceName, string reportTitle)
        {
            IsReadOnly = true;
            IsOkCancel = false;
            InitialWidth = 900;
            InitialHeight = 720;
            WindowTitle = "Overzicht";
            this.reportTitle = reportTitle;
            this.reportResourceName = reportResourceName;
        }
    }
}
