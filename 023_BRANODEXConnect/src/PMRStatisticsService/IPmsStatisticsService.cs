namespace BRANODEX.Connect.PMRStatisticsService
{
    using System.ServiceModel;


    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName = "PMRStatisticsService.IPmsStatisticsService")]
    public interface IPmsStatisticsService
    {

        [System.ServiceModel.OperationContractAttribute(Action = "http://tempuri.org/IPmsStatisticsService/SetBbUsageRecord", ReplyAction = "http://tempuri.org/IPmsStatisticsService/SetBbUsageRecordResponse")]
        void SetBbUsageRecord(string value);
    }
}
