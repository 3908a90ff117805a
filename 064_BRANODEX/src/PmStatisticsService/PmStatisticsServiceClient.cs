namespace PmStatisticsService {
    /// <summary>
    /// PmStatisticsService client wrapper
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")] 
    public class PmStatisticsServiceClient : System.ServiceModel.ClientBase<IPmStatisticsService>, IPmStatisticsService {
        /// <summary>
        /// PmStatisticsService client wrapper constructor
        /// </summary>
        public PmStatisticsServiceClient() {}
        
        /// <summary>
        /// PmStatisticsService client wrapper constructor
        /// </summary>
        public PmStatisticsServiceClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        /// <summary>
        /// PmStatisticsService client wrapper constructor
        /// </summary>
        public PmStatisticsServiceClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        /// <summary>
        /// PmStatisticsService client wrapper constructor
        /// </summary>
        public PmStatisticsServiceClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        /// <summary>
        /// PmStatisticsService client wrapper constructor
        /// </summary>
        public PmStatisticsServiceClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        /// <summary>
        /// SetBbUsageRecord value
        /// </summary>
        public void SetBbUsageRecord(string value) {
            Channel.SetBbUsageRecord(value);
        }
        
        /// <summary>
        /// SetUpdateManagerusageRecord value
        /// </summary>
        public void SetUpdateManagerusageRecord(string value) {
            Channel.SetUpdateManagerusageRecord(value);
        }
        
        /// <summary>
        /// SetRecordModuleUsage value
        /// </summary>
        public void SetRecordModuleUsage(string value) {
            Channel.SetRecordModuleUsage(value);
        }
        
        /// <summary>
        /// GetServerTimeToken value
        /// </summary>
        public string GetServerTimeToken(string value) {
            return Channel.GetServerTimeToken(value);
        }
    }
}
