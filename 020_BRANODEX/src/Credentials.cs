namespace BRANODEX.Base
{
  /// <summary>
  /// The signed-in employee: person id, employee code, user name and the password in plain text.
  /// </summary>
  public class Credentials
  {
    public int PersoonId { get; set; }
    public string PersoneelsId { get; set; }
    public string Gebruikersnaam { get; set; }
    public string Wachtwoord { get; set; }
  }
}
