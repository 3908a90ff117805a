namespace BRANODEX.Connect.IMuisOnline.Service
{
    using System.ServiceModel;
    using System.CodeDom.Compiler;

    [GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [ServiceContractAttribute(Namespace = "https://cloudswitch.imuisonline.com/", ConfigurationName = "Service.ws1_xmlSoap")]
    public interface ws1_xmlSoap
    {
        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/Login", ReplyAction = "*")]
        LoginResponse Login(LoginRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/GetiMUISVersion", ReplyAction = "*")]
        GetiMUISVersionResponse GetiMUISVersion(GetiMUISVersionRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/KeepSession", ReplyAction = "*")]
        KeepSessionResponse KeepSession(KeepSessionRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/Logout", ReplyAction = "*")]
        LogoutResponse Logout(LogoutRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/GetStamtabelRecords", ReplyAction = "*")]
        GetStamtabelRecordsResponse GetStamtabelRecords(GetStamtabelRecordsRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/GetAdmInfo", ReplyAction = "*")]
        GetAdmInfoResponse GetAdmInfo(GetAdmInfoRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateJournaalpost", ReplyAction = "*")]
        CreateJournaalpostResponse CreateJournaalpost(CreateJournaalpostRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateStamTabelRecord", ReplyAction = "*")]
        CreateStamTabelRecordResponse CreateStamTabelRecord(CreateStamTabelRecordRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateJournaalpost", ReplyAction = "*")]
        UpdateJournaalpostResponse UpdateJournaalpost(UpdateJournaalpostRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteJournaalpost", ReplyAction = "*")]
        DeleteJournaalpostResponse DeleteJournaalpost(DeleteJournaalpostRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateStamtabelRecord", ReplyAction = "*")]
        UpdateStamtabelRecordResponse UpdateStamtabelRecord(UpdateStamtabelRecordRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteStamtabelRecord", ReplyAction = "*")]
        DeleteStamtabelRecordResponse DeleteStamtabelRecord(DeleteStamtabelRecordRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CheckConnection", ReplyAction = "*")]
        bool CheckConnection();

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateSpitsfactuur", ReplyAction = "*")]
        CreateSpitsfactuurResponse CreateSpitsfactuur(CreateSpitsfactuurRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateVerkoopOrder", ReplyAction = "*")]
        CreateVerkoopOrderResponse CreateVerkoopOrder(CreateVerkoopOrderRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateInkoopOrder", ReplyAction = "*")]
        CreateInkoopOrderResponse CreateInkoopOrder(CreateInkoopOrderRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateGoederenontvangst", ReplyAction = "*")]
        CreateGoederenontvangstResponse CreateGoederenontvangst(CreateGoederenontvangstRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/GetTimeStamp", ReplyAction = "*")]
        GetTimeStampResponse GetTimeStamp(GetTimeStampRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateInkoopfactuur", ReplyAction = "*")]
        CreateInkoopfactuurResponse CreateInkoopfactuur(CreateInkoopfactuurRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteVerkooporder", ReplyAction = "*")]
        DeleteVerkooporderResponse DeleteVerkooporder(DeleteVerkooporderRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteInkooporder", ReplyAction = "*")]
        DeleteInkooporderResponse DeleteInkooporder(DeleteInkooporderRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateVerkooporderRegel", ReplyAction = "*")]
        CreateVerkooporderRegelResponse CreateVerkooporderRegel(CreateVerkooporderRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateInkooporderRegel", ReplyAction = "*")]
        CreateInkooporderRegelResponse CreateInkooporderRegel(CreateInkooporderRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateVerkooporderRegel", ReplyAction = "*")]
        UpdateVerkooporderRegelResponse UpdateVerkooporderRegel(UpdateVerkooporderRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateInkooporderRegel", ReplyAction = "*")]
        UpdateInkooporderRegelResponse UpdateInkooporderRegel(UpdateInkooporderRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateVerkooporderPickbon", ReplyAction = "*")]
        CreateVerkooporderPickbonResponse CreateVerkooporderPickbon(CreateVerkooporderPickbonRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateVerkooporderPickBonGepakt", ReplyAction = "*")]
        UpdateVerkooporderPickBonGepaktResponse UpdateVerkooporderPickBonGepakt(UpdateVerkooporderPickBonGepaktRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateVerkooporderPickbonGereed", ReplyAction = "*")]
        UpdateVerkooporderPickbonGereedResponse UpdateVerkooporderPickbonGereed(UpdateVerkooporderPickbonGereedRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteVerkooporderRegel", ReplyAction = "*")]
        DeleteVerkooporderRegelResponse DeleteVerkooporderRegel(DeleteVerkooporderRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteInkooporderRegel", ReplyAction = "*")]
        DeleteInkooporderRegelResponse DeleteInkooporderRegel(DeleteInkooporderRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateVerkoopContract", ReplyAction = "*")]
        CreateVerkoopContractResponse CreateVerkoopContract(CreateVerkoopContractRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteVerkoopContract", ReplyAction = "*")]
        DeleteVerkoopContractResponse DeleteVerkoopContract(DeleteVerkoopContractRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/CreateVerkoopContractRegel", ReplyAction = "*")]
        CreateVerkoopContractRegelResponse CreateVerkoopContractRegel(CreateVerkoopContractRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/UpdateVerkoopContractRegel", ReplyAction = "*")]
        UpdateVerkoopContractRegelResponse UpdateVerkoopContractRegel(UpdateVerkoopContractRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/DeleteVerkoopContractRegel", ReplyAction = "*")]
        DeleteVerkoopContractRegelResponse DeleteVerkoopContractRegel(DeleteVerkoopContractRegelRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/GetLaatsteBoekingPeriode", ReplyAction = "*")]
        GetLaatsteBoekingPeriodeResponse GetLaatsteBoekingPeriode(GetLaatsteBoekingPeriodeRequest request);

        [OperationContractAttribute(Action = "https://cloudswitch.imuisonline.com/GetPredefindQuery", ReplyAction = "*")]
        GetPredefindQueryResponse GetPredefindQuery(GetPredefindQueryRequest request);
    }
}
