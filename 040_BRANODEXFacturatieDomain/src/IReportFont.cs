/*
 * Lets a caller read and replace an object's ReportFont.
 */
namespace BRANODEX.Facturatie.Domain
{
    public interface IReportFont
    {
        ReportFont GetFont();
        void SetFont(ReportFont font);
    }
}
