namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	using System;
	using System.Diagnostics;
	using System.Xml.Serialization;
	using System.Xml.Schema;
	using System.ComponentModel;
	using System.Diagnostics.CodeAnalysis;
	using System.ServiceModel;
	using System.Xml;
	using System.CodeDom.Compiler;

    #region Web Service Messages

	/// <summary>
	/// Bericht om CheckAssurancePackage te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="CheckAssurancePackage", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class CheckAssurancePackageRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int ident;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
		public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAanleverDetail serviceAanleverDetail;
		
		public CheckAssurancePackageRequest()
		{
		}
		
		public CheckAssurancePackageRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAanleverDetail serviceAanleverDetail)
		{
			this.Authenticate = Authenticate;
			this.ident = ident;
			this.serviceAanleverDetail = serviceAanleverDetail;
		}
	}
	/// <summary>
	/// Bericht om GetAdtUsedForAanlevering te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="GetAdtUsedForAanlevering", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class GetAdtUsedForAanleveringRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int ident;
		
		public GetAdtUsedForAanleveringRequest()
		{
		}
		
		public GetAdtUsedForAanleveringRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident)
		{
			this.Authenticate = Authenticate;
			this.ident = ident;
		}
	}
	/// <summary>
	/// Bericht om SendNewAccountActiviationMail te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="SendNewAccountActiviationMail", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class SendNewAccountActiviationMailRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int persoonId;
		
		public SendNewAccountActiviationMailRequest()
		{
		}
		
		public SendNewAccountActiviationMailRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int persoonId)
		{
			this.Authenticate = Authenticate;
			this.persoonId = persoonId;
		}
	}
	/// <summary>
	/// Bericht om SetAanleveringVaststellingsDatum te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="SetAanleveringVaststellingsDatum", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class SetAanleveringVaststellingsDatumRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int ident;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
		public System.DateTime VaststellingsDatum;
		
		public SetAanleveringVaststellingsDatumRequest()
		{
		}
		
		public SetAanleveringVaststellingsDatumRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, System.DateTime VaststellingsDatum)
		{
			this.Authenticate = Authenticate;
			this.ident = ident;
			this.VaststellingsDatum = VaststellingsDatum;
		}
	}
	/// <summary>
	/// Bericht om SetAssurancePackage te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="SetAssurancePackage", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class SetAssurancePackageRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int ident;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
		public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAanleverDetail aanleveringDetails;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
		public bool isApproved;
		
		public SetAssurancePackageRequest()
		{
		}
		
		public SetAssurancePackageRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int ident, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceAanleverDetail aanleveringDetails, bool isApproved)
		{
			this.Authenticate = Authenticate;
			this.ident = ident;
			this.aanleveringDetails = aanleveringDetails;
			this.isApproved = isApproved;
		}
	}
	/// <summary>
	/// Bericht om SubmitSbrReport te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="SubmitSbrReport", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class SubmitSbrReportRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int aanleverId;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
		public int SbrReportId;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
		[XmlElement(IsNullable=true)]
		public System.Nullable<System.DateTime> deadline;
		
		public SubmitSbrReportRequest()
		{
		}
		
		public SubmitSbrReportRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int aanleverId, int SbrReportId, System.Nullable<System.DateTime> deadline)
		{
			this.Authenticate = Authenticate;
			this.aanleverId = aanleverId;
			this.SbrReportId = SbrReportId;
			this.deadline = deadline;
		}
	}
	/// <summary>
	/// Bericht om GetSbrManagerMelding te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="GetSbrManagerMelding", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class GetSbrManagerMeldingRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public BRANODEX.SBR.Manager.Domain.SBRServices.SbrManagerMeldingen sbrManagerMelding;
		
		public GetSbrManagerMeldingRequest()
		{
		}
		
		public GetSbrManagerMeldingRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.SbrManagerMeldingen sbrManagerMelding)
		{
			this.Authenticate = Authenticate;
			this.sbrManagerMelding = sbrManagerMelding;
		}
	}
	/// <summary>
	/// Bericht om sendFiatNotificationIfNeeded te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="sendFiatNotificationIfNeeded", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class sendFiatNotificationIfNeededRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int IDENT;
		
		public sendFiatNotificationIfNeededRequest()
		{
		}
		
		public sendFiatNotificationIfNeededRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int IDENT)
		{
			this.Authenticate = Authenticate;
			this.IDENT = IDENT;
		}
	}
	/// <summary>
	/// Bericht om DeleteFiatBerichtstroomDefault te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="DeleteFiatBerichtstroomDefault", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class DeleteFiatBerichtstroomDefaultRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public BRANODEX.SBR.Manager.Domain.SBRServices.ServiceFiatBerichtstroomDefault FiatBerichtstroomDefault;
		
		public DeleteFiatBerichtstroomDefaultRequest()
		{
		}
		
		public DeleteFiatBerichtstroomDefaultRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, BRANODEX.SBR.Manager.Domain.SBRServices.ServiceFiatBerichtstroomDefault FiatBerichtstroomDefault)
		{
			this.Authenticate = Authenticate;
			this.FiatBerichtstroomDefault = FiatBerichtstroomDefault;
		}
	}
	
	/// <summary>
	/// Bericht om GetDeadlineByXBRL te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="GetDeadlineByXBRL", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class GetDeadlineByXBRLRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public string xbrl;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
		public BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort;
		
		public GetDeadlineByXBRLRequest()
		{
		}
		
		public GetDeadlineByXBRLRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, string xbrl, BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort berichtSoort)
		{
			this.Authenticate = Authenticate;
			this.xbrl = xbrl;
			this.berichtSoort = berichtSoort;
		}
	}
	
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="GetDeadlineByXBRLResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class GetDeadlineByXBRLResponse
	{
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		[XmlElement(IsNullable=true)]
		public System.Nullable<System.DateTime> GetDeadlineByXBRLResult;
		
		public GetDeadlineByXBRLResponse()
		{
		}
		
		public GetDeadlineByXBRLResponse(System.Nullable<System.DateTime> GetDeadlineByXBRLResult)
		{
			this.GetDeadlineByXBRLResult = GetDeadlineByXBRLResult;
		}
	}
	
	/// <summary>
	/// Bericht om GetUserActivaties te doen
	/// </summary>
	[DebuggerStepThrough]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[MessageContract(WrapperName="GetUserActivaties", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
	[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class GetUserActivatiesRequest
	{
		
		[MessageHeaderAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
		public BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate;
		
		[MessageBodyMember(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
		public int PersoonId;
		
		public GetUserActivatiesRequest()
		{
		}
		
		public GetUserActivatiesRequest(BRANODEX.SBR.Manager.Domain.SBRServices.Authenticate Authenticate, int PersoonId)
		{
			this.Authenticate = Authenticate;
			this.PersoonId = PersoonId;
		}
	}
    #endregion
}
