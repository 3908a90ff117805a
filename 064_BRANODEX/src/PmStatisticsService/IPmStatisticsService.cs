using System.CodeDom.Compiler;
using System.ServiceModel;

namespace PmStatisticsService
{
    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [ServiceContractAttribute(ConfigurationName="PmStatisticsService.IPmStatisticsService")]
    public interface IPmStatisticsService
    {
        
        [OperationContractAttribute(Action="http://tempuri.org/IPmStatisticsService/SetBbUsageRecord", ReplyAction="http://tempuri.org/IPmStatisticsService/SetBbUsageRecordResponse")]
        void SetBbUsageRecord(string value);
        
        [OperationContractAttribute(Action="http://tempuri.org/IPmStatisticsService/SetUpdateManagerusageRecord", ReplyAction="http://tempuri.org/IPmStatisticsService/SetUpdateManagerusageRecordResponse")]
        void SetUpdateManagerusageRecord(string value);
        
        [OperationContractAttribute(Action="http://tempuri.org/IPmStatisticsService/SetRecordModuleUsage", ReplyAction="http://tempuri.org/IPmStatisticsService/SetRecordModuleUsageResponse")]
        void SetRecordModuleUsage(string value);
        
        [OperationContractAttribute(Action="http://tempuri.org/IPmStatisticsService/GetServerTimeToken", ReplyAction="http://tempuri.org/IPmStatisticsService/GetServerTimeTokenResponse")]
        string GetServerTimeToken(string value);
    }

    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    public interface IPmStatisticsServiceChannel : IPmStatisticsService, IClientChannel
    {
    }

}
