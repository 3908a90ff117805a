namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
  using System.CodeDom.Compiler;
  using System.Runtime.Serialization;

  [GeneratedCode("System.Runtime.Serialization", "4.0.0.0")]
  [DataContract(Name = "enOpenpostenSoort", Namespace = "http://www.e-boekhouden.nl/soap")]
  public enum enOpenpostenSoort
  {

    [EnumMember()]
    Debiteuren = 0,

    [EnumMember()]
    Crediteuren = 1,
  }
}
