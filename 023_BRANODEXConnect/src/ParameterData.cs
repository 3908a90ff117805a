using System.Windows;
using System.Xml.Serialization;
namespace BRANODEX.Connect;

/// <summary>
/// Parameter object
/// </summary>
public class ParameterData
	{
		/// <summary>
		/// Gekoppelde ApplicatieId
		/// </summary>
		public int ApplicatieID;
		/// <summary>
		/// Nog te gebruiken
		/// </summary>
		public int RelatieID;
		/// <summary>
		/// Naam van Parameter
		/// </summary>
		public string Naam;
		/// <summary>
		/// Encryptie vlag
		/// </summary>
		public bool isEncrypted;
		/// <summary>
		/// De Waarde
		/// </summary>
		public string Waarde;
		/// <summary>
		/// Medewerker waarvoor de parameter geldt, of 0
		/// </summary>
		public int MedewerkerId;
	}
