namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
	[System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	[System.ServiceModel.ServiceContractAttribute(Namespace = "http://www.e-boekhouden.nl/soap", ConfigurationName = "ServiceReference.soapAppSoap")]
	public interface soapAppSoap
	{
		// CODEGEN: Generating message contract since the wrapper name (GetAdministratiesRequest) of message GetAdministratiesRequest does not match the default value (GetAdministraties)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetAdministraties", ReplyAction = "*")]
		GetAdministratiesResponse GetAdministraties(GetAdministratiesRequest request);

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetSaldo", ReplyAction = "*")]
		GetSaldoResponse GetSaldo(GetSaldoRequest request);

		// CODEGEN: Generating message contract since the wrapper name (AddFactuurRequest) of message AddFactuurRequest does not match the default value (AddFactuur)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/AddFactuur", ReplyAction = "*")]
		AddFactuurResponse AddFactuur(AddFactuurRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetFacturenRequest) of message GetFacturenRequest does not match the default value (GetFacturen)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetFacturen", ReplyAction = "*")]
		GetFacturenResponse GetFacturen(GetFacturenRequest request);

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/AddMutatie", ReplyAction = "*")]
		AddMutatieResponse AddMutatie(AddMutatieRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetMutatiesRequest) of message GetMutatiesRequest does not match the default value (GetMutaties)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetMutaties", ReplyAction = "*")]
		GetMutatiesResponse GetMutaties(GetMutatiesRequest request);

		// CODEGEN: Generating message contract since the wrapper name (AddGrootboekrekeningRequest) of message AddGrootboekrekeningRequest does not match the default value (AddGrootboekrekening)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/AddGrootboekrekening", ReplyAction = "*")]
		AddGrootboekrekeningResponse AddGrootboekrekening(AddGrootboekrekeningRequest request);

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/UpdateGrootboekrekening", ReplyAction = "*")]
		UpdateGrootboekrekeningResponse UpdateGrootboekrekening(UpdateGrootboekrekeningRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetGrootboekrekeningenRequest) of message GetGrootboekrekeningenRequest does not match the default value (GetGrootboekrekeningen)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetGrootboekrekeningen", ReplyAction = "*")]
		GetGrootboekrekeningenResponse GetGrootboekrekeningen(GetGrootboekrekeningenRequest request);

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/AddRelatie", ReplyAction = "*")]
		AddRelatieResponse AddRelatie(AddRelatieRequest request);

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/UpdateRelatie", ReplyAction = "*")]
		UpdateRelatieResponse UpdateRelatie(UpdateRelatieRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetRelatiesRequest) of message GetRelatiesRequest does not match the default value (GetRelaties)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetRelaties", ReplyAction = "*")]
		GetRelatiesResponse GetRelaties(GetRelatiesRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetOpenPostenRequest) of message GetOpenPostenRequest does not match the default value (GetOpenPosten)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetOpenPosten", ReplyAction = "*")]
		GetOpenPostenResponse GetOpenPosten(GetOpenPostenRequest request);

		// CODEGEN: Generating message contract since the wrapper name (OpenSessionRequest) of message OpenSessionRequest does not match the default value (OpenSession)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/OpenSession", ReplyAction = "*")]
		OpenSessionResponse OpenSession(OpenSessionRequest request);

		// CODEGEN: Generating message contract since the wrapper name (CloseSessionRequest) of message CloseSessionRequest does not match the default value (CloseSession)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/CloseSession", ReplyAction = "*")]
		CloseSessionResponse CloseSession(CloseSessionRequest request);

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/AutoLogin", ReplyAction = "*")]
		AutoLoginResponse AutoLogin(AutoLoginRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetKostenplaatsenRequest) of message GetKostenplaatsenRequest does not match the default value (GetKostenplaatsen)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetKostenplaatsen", ReplyAction = "*")]
		GetKostenplaatsenResponse GetKostenplaatsen(GetKostenplaatsenRequest request);

		// CODEGEN: Generating message contract since the wrapper name (GetArtikelenRequest) of message GetArtikelenRequest does not match the default value (GetArtikelen)

		[System.ServiceModel.OperationContractAttribute(Action = "http://www.e-boekhouden.nl/soap/GetArtikelen", ReplyAction = "*")]
		GetArtikelenResponse GetArtikelen(GetArtikelenRequest request);
	}
}
