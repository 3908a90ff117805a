namespace BRANODEX.Connect.IMuisOnline.Service {
	using System.Diagnostics;
	using System.ServiceModel;

	/// <summary>
	/// LoginResponseBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class LoginResponseBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(Order=0)]
		public bool LoginResult;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string Foutmelding;
		
		public LoginResponseBody() {
		}

		public LoginResponseBody(bool LoginResult, string SessionId, string Foutmelding) {
			this.LoginResult = LoginResult;
			this.SessionId = SessionId;
			this.Foutmelding = Foutmelding;
		}
	}
	
	
	/// <summary>
	/// GetiMUISVersionRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class GetiMUISVersionRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string iMUISVersion;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Foutmelding;
		
		public GetiMUISVersionRequestBody() {
		}

		public GetiMUISVersionRequestBody(string PartnerKey, string Omgevingscode, string iMUISVersion, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.iMUISVersion = iMUISVersion;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// GetiMUISVersionResponseBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class GetiMUISVersionResponseBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(Order=0)]
		public bool GetiMUISVersionResult;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string iMUISVersion;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string Foutmelding;
		
		public GetiMUISVersionResponseBody() {
		}
        public GetiMUISVersionResponseBody(bool GetiMUISVersionResult, string iMUISVersion, string Foutmelding) {
			this.GetiMUISVersionResult = GetiMUISVersionResult;
			this.iMUISVersion = iMUISVersion;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// KeepSessionRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class KeepSessionRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Foutmelding;
		
		public KeepSessionRequestBody() {
		}

		public KeepSessionRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.SessionId = SessionId;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// LogoutRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class LogoutRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Foutmelding;
		
		public LogoutRequestBody() {
		}

		public LogoutRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.SessionId = SessionId;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// GetStamtabelRecordsRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class GetStamtabelRecordsRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Selectie;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
		public string Records;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
		public string Foutmelding;
		
		public GetStamtabelRecordsRequestBody() {
		}

		public GetStamtabelRecordsRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, string Records, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.SessionId = SessionId;
			this.Selectie = Selectie;
			this.Records = Records;
			this.Foutmelding = Foutmelding;
		}
	}
	
	/// <summary>
	/// GetStamtabelRecordsResponseBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class GetStamtabelRecordsResponseBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(Order=0)]
		public bool GetStamtabelRecordsResult;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Records;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string Foutmelding;
		
		public GetStamtabelRecordsResponseBody() {
		}

		public GetStamtabelRecordsResponseBody(bool GetStamtabelRecordsResult, string Records, string Foutmelding) {
			this.GetStamtabelRecordsResult = GetStamtabelRecordsResult;
			this.Records = Records;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// GetAdmInfoRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class GetAdmInfoRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Selectie;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
		public string Records;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
		public string Foutmelding;
		
		public GetAdmInfoRequestBody() {
		}

		public GetAdmInfoRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, string Records, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.SessionId = SessionId;
			this.Selectie = Selectie;
			this.Records = Records;
			this.Foutmelding = Foutmelding;
		}
	}
	
	/// <summary>
	/// GetAdmInfoResponseBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class GetAdmInfoResponseBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(Order=0)]
		public bool GetAdmInfoResult;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Records;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string Foutmelding;
		
		public GetAdmInfoResponseBody() {
		}

		public GetAdmInfoResponseBody(bool GetAdmInfoResult, string Records, string Foutmelding) {
			this.GetAdmInfoResult = GetAdmInfoResult;
			this.Records = Records;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// CreateJournaalpostRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class CreateJournaalpostRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Journaalpost;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
		public ArrayOfString Primarykey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
		public string Foutmelding;
		
		public CreateJournaalpostRequestBody() {
		}

		public CreateJournaalpostRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Journaalpost, ArrayOfString Primarykey, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.SessionId = SessionId;
			this.Journaalpost = Journaalpost;
			this.Primarykey = Primarykey;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// CreateJournaalpostResponseBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class CreateJournaalpostResponseBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(Order=0)]
		public bool CreateJournaalpostResult;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Journaalpost;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public ArrayOfString Primarykey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Foutmelding;
		
		public CreateJournaalpostResponseBody() {
		}

		public CreateJournaalpostResponseBody(bool CreateJournaalpostResult, string Journaalpost, ArrayOfString Primarykey, string Foutmelding) {
			this.CreateJournaalpostResult = CreateJournaalpostResult;
			this.Journaalpost = Journaalpost;
			this.Primarykey = Primarykey;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// CreateStamTabelRecordRequestBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class CreateStamTabelRecordRequestBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
		public string PartnerKey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Omgevingscode;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string SessionId;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
		public string Stamtabel;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
		public string Primarykey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
		public string Foutmelding;
		
		public CreateStamTabelRecordRequestBody() {
		}

		public CreateStamTabelRecordRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Stamtabel, string Primarykey, string Foutmelding) {
			this.PartnerKey = PartnerKey;
			this.Omgevingscode = Omgevingscode;
			this.SessionId = SessionId;
			this.Stamtabel = Stamtabel;
			this.Primarykey = Primarykey;
			this.Foutmelding = Foutmelding;
		}
	}

	/// <summary>
	/// CreateStamTabelRecordResponseBody
	/// </summary>
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.Diagnostics.DebuggerStepThroughAttribute()]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
	public class CreateStamTabelRecordResponseBody {
		
		[System.Runtime.Serialization.DataMemberAttribute(Order=0)]
		public bool CreateStamTabelRecordResult;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
		public string Primarykey;
		
		[System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
		public string Foutmelding;
		
		public CreateStamTabelRecordResponseBody() {
		}

		public CreateStamTabelRecordResponseBody(bool CreateStamTabelRecordResult, string Primarykey, string Foutmelding) {
			this.CreateStamTabelRecordResult = CreateStamTabelRecordResult;
			this.Primarykey = Primarykey;
			this.Foutmelding = Foutmelding;
		}
	}
}
