namespace BRANODEX.Connect.IMuisOnline.Service {
    using System.ServiceModel;

    // The request and response messages of the iMUIS Online service operations: each wraps the body type of
    // the operation in the element that carries the operation's name, as the service's WSDL describes them.

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class LoginRequest {

        [MessageBodyMemberAttribute(Name="Login", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public LoginRequestBody Body;

        public LoginRequest() {
        }

        public LoginRequest(LoginRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class LoginResponse {

        [MessageBodyMemberAttribute(Name="LoginResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public LoginResponseBody Body;

        public LoginResponse() {
        }

        public LoginResponse(LoginResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetiMUISVersionRequest {

        [MessageBodyMemberAttribute(Name="GetiMUISVersion", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetiMUISVersionRequestBody Body;

        public GetiMUISVersionRequest() {
        }

        public GetiMUISVersionRequest(GetiMUISVersionRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetiMUISVersionResponse {

        [MessageBodyMemberAttribute(Name="GetiMUISVersionResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetiMUISVersionResponseBody Body;

        public GetiMUISVersionResponse() {
        }

        public GetiMUISVersionResponse(GetiMUISVersionResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class KeepSessionRequest {

        [MessageBodyMemberAttribute(Name="KeepSession", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public KeepSessionRequestBody Body;

        public KeepSessionRequest() {
        }

        public KeepSessionRequest(KeepSessionRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class KeepSessionResponse {

        [MessageBodyMemberAttribute(Name="KeepSessionResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public KeepSessionResponseBody Body;

        public KeepSessionResponse() {
        }

        public KeepSessionResponse(KeepSessionResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class LogoutRequest {

        [MessageBodyMemberAttribute(Name="Logout", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public LogoutRequestBody Body;

        public LogoutRequest() {
        }

        public LogoutRequest(LogoutRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class LogoutResponse {

        [MessageBodyMemberAttribute(Name="LogoutResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public LogoutResponseBody Body;

        public LogoutResponse() {
        }

        public LogoutResponse(LogoutResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetStamtabelRecordsRequest {

        [MessageBodyMemberAttribute(Name="GetStamtabelRecords", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetStamtabelRecordsRequestBody Body;

        public GetStamtabelRecordsRequest() {
        }

        public GetStamtabelRecordsRequest(GetStamtabelRecordsRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetStamtabelRecordsResponse {

        [MessageBodyMemberAttribute(Name="GetStamtabelRecordsResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetStamtabelRecordsResponseBody Body;

        public GetStamtabelRecordsResponse() {
        }

        public GetStamtabelRecordsResponse(GetStamtabelRecordsResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetAdmInfoRequest {

        [MessageBodyMemberAttribute(Name="GetAdmInfo", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetAdmInfoRequestBody Body;

        public GetAdmInfoRequest() {
        }

        public GetAdmInfoRequest(GetAdmInfoRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetAdmInfoResponse {

        [MessageBodyMemberAttribute(Name="GetAdmInfoResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetAdmInfoResponseBody Body;

        public GetAdmInfoResponse() {
        }

        public GetAdmInfoResponse(GetAdmInfoResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateJournaalpostRequest {

        [MessageBodyMemberAttribute(Name="CreateJournaalpost", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateJournaalpostRequestBody Body;

        public CreateJournaalpostRequest() {
        }

        public CreateJournaalpostRequest(CreateJournaalpostRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateJournaalpostResponse {

        [MessageBodyMemberAttribute(Name="CreateJournaalpostResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateJournaalpostResponseBody Body;

        public CreateJournaalpostResponse() {
        }

        public CreateJournaalpostResponse(CreateJournaalpostResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateStamTabelRecordRequest {

        [MessageBodyMemberAttribute(Name="CreateStamTabelRecord", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateStamTabelRecordRequestBody Body;

        public CreateStamTabelRecordRequest() {
        }

        public CreateStamTabelRecordRequest(CreateStamTabelRecordRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateStamTabelRecordResponse {

        [MessageBodyMemberAttribute(Name="CreateStamTabelRecordResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateStamTabelRecordResponseBody Body;

        public CreateStamTabelRecordResponse() {
        }

        public CreateStamTabelRecordResponse(CreateStamTabelRecordResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateJournaalpostRequest {

        [MessageBodyMemberAttribute(Name="UpdateJournaalpost", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateJournaalpostRequestBody Body;

        public UpdateJournaalpostRequest() {
        }

        public UpdateJournaalpostRequest(UpdateJournaalpostRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateJournaalpostResponse {

        [MessageBodyMemberAttribute(Name="UpdateJournaalpostResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateJournaalpostResponseBody Body;

        public UpdateJournaalpostResponse() {
        }

        public UpdateJournaalpostResponse(UpdateJournaalpostResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteJournaalpostRequest {

        [MessageBodyMemberAttribute(Name="DeleteJournaalpost", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteJournaalpostRequestBody Body;

        public DeleteJournaalpostRequest() {
        }

        public DeleteJournaalpostRequest(DeleteJournaalpostRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteJournaalpostResponse {

        [MessageBodyMemberAttribute(Name="DeleteJournaalpostResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteJournaalpostResponseBody Body;

        public DeleteJournaalpostResponse() {
        }

        public DeleteJournaalpostResponse(DeleteJournaalpostResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateStamtabelRecordRequest {

        [MessageBodyMemberAttribute(Name="UpdateStamtabelRecord", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateStamtabelRecordRequestBody Body;

        public UpdateStamtabelRecordRequest() {
        }

        public UpdateStamtabelRecordRequest(UpdateStamtabelRecordRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateStamtabelRecordResponse {

        [MessageBodyMemberAttribute(Name="UpdateStamtabelRecordResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateStamtabelRecordResponseBody Body;

        public UpdateStamtabelRecordResponse() {
        }

        public UpdateStamtabelRecordResponse(UpdateStamtabelRecordResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteStamtabelRecordRequest {

        [MessageBodyMemberAttribute(Name="DeleteStamtabelRecord", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteStamtabelRecordRequestBody Body;

        public DeleteStamtabelRecordRequest() {
        }

        public DeleteStamtabelRecordRequest(DeleteStamtabelRecordRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteStamtabelRecordResponse {

        [MessageBodyMemberAttribute(Name="DeleteStamtabelRecordResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteStamtabelRecordResponseBody Body;

        public DeleteStamtabelRecordResponse() {
        }

        public DeleteStamtabelRecordResponse(DeleteStamtabelRecordResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateSpitsfactuurRequest {

        [MessageBodyMemberAttribute(Name="CreateSpitsfactuur", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateSpitsfactuurRequestBody Body;

        public CreateSpitsfactuurRequest() {
        }

        public CreateSpitsfactuurRequest(CreateSpitsfactuurRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateSpitsfactuurResponse {

        [MessageBodyMemberAttribute(Name="CreateSpitsfactuurResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateSpitsfactuurResponseBody Body;

        public CreateSpitsfactuurResponse() {
        }

        public CreateSpitsfactuurResponse(CreateSpitsfactuurResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkoopOrderRequest {

        [MessageBodyMemberAttribute(Name="CreateVerkoopOrder", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkoopOrderRequestBody Body;

        public CreateVerkoopOrderRequest() {
        }

        public CreateVerkoopOrderRequest(CreateVerkoopOrderRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkoopOrderResponse {

        [MessageBodyMemberAttribute(Name="CreateVerkoopOrderResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkoopOrderResponseBody Body;

        public CreateVerkoopOrderResponse() {
        }

        public CreateVerkoopOrderResponse(CreateVerkoopOrderResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateInkoopOrderRequest {

        [MessageBodyMemberAttribute(Name="CreateInkoopOrder", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateInkoopOrderRequestBody Body;

        public CreateInkoopOrderRequest() {
        }

        public CreateInkoopOrderRequest(CreateInkoopOrderRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateInkoopOrderResponse {

        [MessageBodyMemberAttribute(Name="CreateInkoopOrderResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateInkoopOrderResponseBody Body;

        public CreateInkoopOrderResponse() {
        }

        public CreateInkoopOrderResponse(CreateInkoopOrderResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateGoederenontvangstRequest {

        [MessageBodyMemberAttribute(Name="CreateGoederenontvangst", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateGoederenontvangstRequestBody Body;

        public CreateGoederenontvangstRequest() {
        }

        public CreateGoederenontvangstRequest(CreateGoederenontvangstRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateGoederenontvangstResponse {

        [MessageBodyMemberAttribute(Name="CreateGoederenontvangstResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateGoederenontvangstResponseBody Body;

        public CreateGoederenontvangstResponse() {
        }

        public CreateGoederenontvangstResponse(CreateGoederenontvangstResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetTimeStampRequest {

        [MessageBodyMemberAttribute(Name="GetTimeStamp", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetTimeStampRequestBody Body;

        public GetTimeStampRequest() {
        }

        public GetTimeStampRequest(GetTimeStampRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetTimeStampResponse {

        [MessageBodyMemberAttribute(Name="GetTimeStampResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetTimeStampResponseBody Body;

        public GetTimeStampResponse() {
        }

        public GetTimeStampResponse(GetTimeStampResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateInkoopfactuurRequest {

        [MessageBodyMemberAttribute(Name="CreateInkoopfactuur", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateInkoopfactuurRequestBody Body;

        public CreateInkoopfactuurRequest() {
        }

        public CreateInkoopfactuurRequest(CreateInkoopfactuurRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateInkoopfactuurResponse {

        [MessageBodyMemberAttribute(Name="CreateInkoopfactuurResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateInkoopfactuurResponseBody Body;

        public CreateInkoopfactuurResponse() {
        }

        public CreateInkoopfactuurResponse(CreateInkoopfactuurResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkooporderRequest {

        [MessageBodyMemberAttribute(Name="DeleteVerkooporder", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkooporderRequestBody Body;

        public DeleteVerkooporderRequest() {
        }

        public DeleteVerkooporderRequest(DeleteVerkooporderRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkooporderResponse {

        [MessageBodyMemberAttribute(Name="DeleteVerkooporderResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkooporderResponseBody Body;

        public DeleteVerkooporderResponse() {
        }

        public DeleteVerkooporderResponse(DeleteVerkooporderResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteInkooporderRequest {

        [MessageBodyMemberAttribute(Name="DeleteInkooporder", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteInkooporderRequestBody Body;

        public DeleteInkooporderRequest() {
        }

        public DeleteInkooporderRequest(DeleteInkooporderRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteInkooporderResponse {

        [MessageBodyMemberAttribute(Name="DeleteInkooporderResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteInkooporderResponseBody Body;

        public DeleteInkooporderResponse() {
        }

        public DeleteInkooporderResponse(DeleteInkooporderResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkooporderRegelRequest {

        [MessageBodyMemberAttribute(Name="CreateVerkooporderRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkooporderRegelRequestBody Body;

        public CreateVerkooporderRegelRequest() {
        }

        public CreateVerkooporderRegelRequest(CreateVerkooporderRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkooporderRegelResponse {

        [MessageBodyMemberAttribute(Name="CreateVerkooporderRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkooporderRegelResponseBody Body;

        public CreateVerkooporderRegelResponse() {
        }

        public CreateVerkooporderRegelResponse(CreateVerkooporderRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateInkooporderRegelRequest {

        [MessageBodyMemberAttribute(Name="CreateInkooporderRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateInkooporderRegelRequestBody Body;

        public CreateInkooporderRegelRequest() {
        }

        public CreateInkooporderRegelRequest(CreateInkooporderRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateInkooporderRegelResponse {

        [MessageBodyMemberAttribute(Name="CreateInkooporderRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateInkooporderRegelResponseBody Body;

        public CreateInkooporderRegelResponse() {
        }

        public CreateInkooporderRegelResponse(CreateInkooporderRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkooporderRegelRequest {

        [MessageBodyMemberAttribute(Name="UpdateVerkooporderRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkooporderRegelRequestBody Body;

        public UpdateVerkooporderRegelRequest() {
        }

        public UpdateVerkooporderRegelRequest(UpdateVerkooporderRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkooporderRegelResponse {

        [MessageBodyMemberAttribute(Name="UpdateVerkooporderRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkooporderRegelResponseBody Body;

        public UpdateVerkooporderRegelResponse() {
        }

        public UpdateVerkooporderRegelResponse(UpdateVerkooporderRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateInkooporderRegelRequest {

        [MessageBodyMemberAttribute(Name="UpdateInkooporderRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateInkooporderRegelRequestBody Body;

        public UpdateInkooporderRegelRequest() {
        }

        public UpdateInkooporderRegelRequest(UpdateInkooporderRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateInkooporderRegelResponse {

        [MessageBodyMemberAttribute(Name="UpdateInkooporderRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateInkooporderRegelResponseBody Body;

        public UpdateInkooporderRegelResponse() {
        }

        public UpdateInkooporderRegelResponse(UpdateInkooporderRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkooporderPickbonRequest {

        [MessageBodyMemberAttribute(Name="CreateVerkooporderPickbon", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkooporderPickbonRequestBody Body;

        public CreateVerkooporderPickbonRequest() {
        }

        public CreateVerkooporderPickbonRequest(CreateVerkooporderPickbonRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkooporderPickbonResponse {

        [MessageBodyMemberAttribute(Name="CreateVerkooporderPickbonResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkooporderPickbonResponseBody Body;

        public CreateVerkooporderPickbonResponse() {
        }

        public CreateVerkooporderPickbonResponse(CreateVerkooporderPickbonResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkooporderPickBonGepaktRequest {

        [MessageBodyMemberAttribute(Name="UpdateVerkooporderPickBonGepakt", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkooporderPickBonGepaktRequestBody Body;

        public UpdateVerkooporderPickBonGepaktRequest() {
        }

        public UpdateVerkooporderPickBonGepaktRequest(UpdateVerkooporderPickBonGepaktRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkooporderPickBonGepaktResponse {

        [MessageBodyMemberAttribute(Name="UpdateVerkooporderPickBonGepaktResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkooporderPickBonGepaktResponseBody Body;

        public UpdateVerkooporderPickBonGepaktResponse() {
        }

        public UpdateVerkooporderPickBonGepaktResponse(UpdateVerkooporderPickBonGepaktResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkooporderPickbonGereedRequest {

        [MessageBodyMemberAttribute(Name="UpdateVerkooporderPickbonGereed", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkooporderPickbonGereedRequestBody Body;

        public UpdateVerkooporderPickbonGereedRequest() {
        }

        public UpdateVerkooporderPickbonGereedRequest(UpdateVerkooporderPickbonGereedRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkooporderPickbonGereedResponse {

        [MessageBodyMemberAttribute(Name="UpdateVerkooporderPickbonGereedResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkooporderPickbonGereedResponseBody Body;

        public UpdateVerkooporderPickbonGereedResponse() {
        }

        public UpdateVerkooporderPickbonGereedResponse(UpdateVerkooporderPickbonGereedResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkooporderRegelRequest {

        [MessageBodyMemberAttribute(Name="DeleteVerkooporderRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkooporderRegelRequestBody Body;

        public DeleteVerkooporderRegelRequest() {
        }

        public DeleteVerkooporderRegelRequest(DeleteVerkooporderRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkooporderRegelResponse {

        [MessageBodyMemberAttribute(Name="DeleteVerkooporderRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkooporderRegelResponseBody Body;

        public DeleteVerkooporderRegelResponse() {
        }

        public DeleteVerkooporderRegelResponse(DeleteVerkooporderRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteInkooporderRegelRequest {

        [MessageBodyMemberAttribute(Name="DeleteInkooporderRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteInkooporderRegelRequestBody Body;

        public DeleteInkooporderRegelRequest() {
        }

        public DeleteInkooporderRegelRequest(DeleteInkooporderRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteInkooporderRegelResponse {

        [MessageBodyMemberAttribute(Name="DeleteInkooporderRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteInkooporderRegelResponseBody Body;

        public DeleteInkooporderRegelResponse() {
        }

        public DeleteInkooporderRegelResponse(DeleteInkooporderRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkoopContractRequest {

        [MessageBodyMemberAttribute(Name="CreateVerkoopContract", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkoopContractRequestBody Body;

        public CreateVerkoopContractRequest() {
        }

        public CreateVerkoopContractRequest(CreateVerkoopContractRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkoopContractResponse {

        [MessageBodyMemberAttribute(Name="CreateVerkoopContractResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkoopContractResponseBody Body;

        public CreateVerkoopContractResponse() {
        }

        public CreateVerkoopContractResponse(CreateVerkoopContractResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkoopContractRequest {

        [MessageBodyMemberAttribute(Name="DeleteVerkoopContract", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkoopContractRequestBody Body;

        public DeleteVerkoopContractRequest() {
        }

        public DeleteVerkoopContractRequest(DeleteVerkoopContractRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkoopContractResponse {

        [MessageBodyMemberAttribute(Name="DeleteVerkoopContractResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkoopContractResponseBody Body;

        public DeleteVerkoopContractResponse() {
        }

        public DeleteVerkoopContractResponse(DeleteVerkoopContractResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkoopContractRegelRequest {

        [MessageBodyMemberAttribute(Name="CreateVerkoopContractRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkoopContractRegelRequestBody Body;

        public CreateVerkoopContractRegelRequest() {
        }

        public CreateVerkoopContractRegelRequest(CreateVerkoopContractRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class CreateVerkoopContractRegelResponse {

        [MessageBodyMemberAttribute(Name="CreateVerkoopContractRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public CreateVerkoopContractRegelResponseBody Body;

        public CreateVerkoopContractRegelResponse() {
        }

        public CreateVerkoopContractRegelResponse(CreateVerkoopContractRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkoopContractRegelRequest {

        [MessageBodyMemberAttribute(Name="UpdateVerkoopContractRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkoopContractRegelRequestBody Body;

        public UpdateVerkoopContractRegelRequest() {
        }

        public UpdateVerkoopContractRegelRequest(UpdateVerkoopContractRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class UpdateVerkoopContractRegelResponse {

        [MessageBodyMemberAttribute(Name="UpdateVerkoopContractRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public UpdateVerkoopContractRegelResponseBody Body;

        public UpdateVerkoopContractRegelResponse() {
        }

        public UpdateVerkoopContractRegelResponse(UpdateVerkoopContractRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkoopContractRegelRequest {

        [MessageBodyMemberAttribute(Name="DeleteVerkoopContractRegel", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkoopContractRegelRequestBody Body;

        public DeleteVerkoopContractRegelRequest() {
        }

        public DeleteVerkoopContractRegelRequest(DeleteVerkoopContractRegelRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class DeleteVerkoopContractRegelResponse {

        [MessageBodyMemberAttribute(Name="DeleteVerkoopContractRegelResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public DeleteVerkoopContractRegelResponseBody Body;

        public DeleteVerkoopContractRegelResponse() {
        }

        public DeleteVerkoopContractRegelResponse(DeleteVerkoopContractRegelResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetLaatsteBoekingPeriodeRequest {

        [MessageBodyMemberAttribute(Name="GetLaatsteBoekingPeriode", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetLaatsteBoekingPeriodeRequestBody Body;

        public GetLaatsteBoekingPeriodeRequest() {
        }

        public GetLaatsteBoekingPeriodeRequest(GetLaatsteBoekingPeriodeRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetLaatsteBoekingPeriodeResponse {

        [MessageBodyMemberAttribute(Name="GetLaatsteBoekingPeriodeResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetLaatsteBoekingPeriodeResponseBody Body;

        public GetLaatsteBoekingPeriodeResponse() {
        }

        public GetLaatsteBoekingPeriodeResponse(GetLaatsteBoekingPeriodeResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetPredefindQueryRequest {

        [MessageBodyMemberAttribute(Name="GetPredefindQuery", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetPredefindQueryRequestBody Body;

        public GetPredefindQueryRequest() {
        }

        public GetPredefindQueryRequest(GetPredefindQueryRequestBody Body) {
            this.Body = Body;
        }
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [MessageContractAttribute(IsWrapped=false)]
    public partial class GetPredefindQueryResponse {

        [MessageBodyMemberAttribute(Name="GetPredefindQueryResponse", Namespace="https://cloudswitch.imuisonline.com/", Order=0)]
        public GetPredefindQueryResponseBody Body;

        public GetPredefindQueryResponse() {
        }

        public GetPredefindQueryResponse(GetPredefindQueryResponseBody Body) {
            this.Body = Body;
        }
    }

    [System.Runtime.Serialization.CollectionDataContractAttribute(Name="ArrayOfString", Namespace="https://cloudswitch.imuisonline.com/", ItemName="string")]
    public class ArrayOfString : System.Collections.Generic.List<string> {
    }

    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class LoginRequestBody {

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
    }
}
