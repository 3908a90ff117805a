namespace BRANODEX.SbrReportsClient.SbrReportsService
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public interface iSbrReportsSvcChannel : iSbrReportsSvc, System.ServiceModel.IClientChannel
    {
    }
}
