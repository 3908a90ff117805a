using System.Runtime.Serialization;

namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
    // The data contracts of the e-Boekhouden.nl SOAP service that the client and the services use, with the
    // members they read and write (every result carries ErrorMsg); the element order follows the service.

    [DataContract(Name = "cError", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cError
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string LastErrorCode { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string LastErrorDescription { get; set; }

    }

    [DataContract(Name = "cResultOpenSession", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultOpenSession
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SessionID { get; set; }

    }

    [DataContract(Name = "cResultAutoLogin", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultAutoLogin
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

    }

    [DataContract(Name = "cAdministratie", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cAdministratie
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string Bedrijf { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string Plaats { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public string Guid { get; set; }

    }

    [DataContract(Name = "cResultGetAdministraties", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetAdministraties
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public ArrayOfCAdministratie Administraties { get; set; }

    }

    [DataContract(Name = "cGrootboekrekening", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cGrootboekrekening
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public long ID { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string Code { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public string Omschrijving { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 3)]
        public string Categorie { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 4)]
        public string Groep { get; set; }

    }

    [DataContract(Name = "cGrootboekrekeningFilter", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cGrootboekrekeningFilter
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public long ID { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string Code { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public string Categorie { get; set; }

    }

    [DataContract(Name = "cResultGetGrootboekrekeningen", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetGrootboekrekeningen
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public ArrayOfCGrootboekrekening Rekeningen { get; set; }

    }

    [DataContract(Name = "cResultAddGrootboekrekening", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultAddGrootboekrekening
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

    }

    [DataContract(Name = "cSaldoFilter", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cSaldoFilter
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string GbCode { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public int KostenPlaatsId { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public System.DateTime DatumVan { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 3)]
        public System.DateTime DatumTot { get; set; }

    }

    [DataContract(Name = "cResultGetSaldo", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetSaldo
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public double Saldo { get; set; }

    }

    [DataContract(Name = "cRelatie", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cRelatie
    {
    }

    [DataContract(Name = "cRelatieFilter", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cRelatieFilter
    {
    }

    [DataContract(Name = "cResultGetRelaties", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetRelaties
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public ArrayOfCRelatie Relaties { get; set; }

    }

    [DataContract(Name = "cResultAddRelatie", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultAddRelatie
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

    }

    [DataContract(Name = "cOpenPost", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cOpenPost
    {
    }

    [DataContract(Name = "cResultGetOpenPosten", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetOpenPosten
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public ArrayOfCOpenPost Openposten { get; set; }

    }

    [DataContract(Name = "cKostenplaats", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cKostenplaats
    {
    }

    [DataContract(Name = "cKostenplaatsFilter", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cKostenplaatsFilter
    {
    }

    [DataContract(Name = "cResultGetKostenplaatsen", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetKostenplaatsen
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public ArrayOfCKostenplaats Kostenplaatsen { get; set; }

    }

    [DataContract(Name = "cArtikel", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cArtikel
    {
    }

    [DataContract(Name = "cArtikelFilter", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cArtikelFilter
    {
    }

    [DataContract(Name = "cResultGetArtikelen", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cResultGetArtikelen
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError ErrorMsg { get; set; }

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public ArrayOfCArtikel Artikelen { get; set; }

    }

    [DataContract(Name = "cMutatieList", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cMutatieList
    {
    }

    [DataContract(Name = "cMutatieListRegel", Namespace = "http://www.e-boekhouden.nl/soap")]
    public class cMutatieListRegel
    {
    }

    [CollectionDataContract(Name = "ArrayOfCAdministratie", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cAdministratie")]
    public class ArrayOfCAdministratie : System.Collections.Generic.List<cAdministratie>
    {
    }

    [CollectionDataContract(Name = "ArrayOfCGrootboekrekening", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cGrootboekrekening")]
    public class ArrayOfCGrootboekrekening : System.Collections.Generic.List<cGrootboekrekening>
    {
    }

    [CollectionDataContract(Name = "ArrayOfCRelatie", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cRelatie")]
    public class ArrayOfCRelatie : System.Collections.Generic.List<cRelatie>
    {
    }

    [CollectionDataContract(Name = "ArrayOfCOpenPost", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cOpenPost")]
    public class ArrayOfCOpenPost : System.Collections.Generic.List<cOpenPost>
    {
    }

    [CollectionDataContract(Name = "ArrayOfCKostenplaats", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cKostenplaats")]
    public class ArrayOfCKostenplaats : System.Collections.Generic.List<cKostenplaats>
    {
    }

    [CollectionDataContract(Name = "ArrayOfCArtikel", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cArtikel")]
    public class ArrayOfCArtikel : System.Collections.Generic.List<cArtikel>
    {
    }

    [CollectionDataContract(Name = "ArrayOfCMutatieListRegel", Namespace = "http://www.e-boekhouden.nl/soap", ItemName = "cMutatieListRegel")]
    public class ArrayOfCMutatieListRegel : System.Collections.Generic.List<cMutatieListRegel>
    {
    }

}
