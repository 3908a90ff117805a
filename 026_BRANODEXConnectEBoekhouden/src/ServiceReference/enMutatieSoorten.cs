namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
  using System.CodeDom.Compiler;
  using System.Runtime.Serialization;

  [GeneratedCode("System.Runtime.Serialization", "4.0.0.0")]
  [DataContract(Name = "enMutatieSoorten", Namespace = "http://www.e-boekhouden.nl/soap")]
  public enum enMutatieSoorten
  {

    [EnumMember()]
    OpeningsSaldo = 0,

    [EnumMember()]
    FactuurOntvangen = 1,

    [EnumMember()]
    FactuurVerstuurd = 2,

    [EnumMember()]
    FactuurbetalingOntvangen = 3,

    [EnumMember()]
    FactuurbetalingVerstuurd = 4,

    [EnumMember()]
    GeldOntvangen = 5,

    [EnumMember()]
    GeldUitgegeven = 6,

    [EnumMember()]
    Memoriaal = 7,
  }
}
