using System;
using System.Data;
using System.Data.SqlClient;
using BRANODEX.Configuration;

namespace BRANODEX.Services
{
    public class InstellingenService
    {
        /// <summary>
        /// Setting names as stored in the Naam column of tblInstellingen.
        /// </summary>
        private const string IsDocTrefwoordenEditableParam = "IsDocTrefwoordenEditable";
        private const string FacturatieDatabaseversieParam = "FacturatieDatabaseversie";

        /// <summary>
        /// Singleton instantie
        /// </summary>
        public static InstellingenService Current { get; private set; }

        // Static constructor creates singleton instance on first call of this class
        static InstellingenService()
        {
            // Created when the type is first touched, which may be during the static constructor
            // of AuthorizationService.
            Current = new InstellingenService();
        }
        
        private InstellingenService()
        {
        }

        /// <summary>
        /// Haal de waarde op van "IsDocTrefwoordenEditable": geeft aan of de gebruiker doctrefwoorden mag toevoegen en wijzigen in de module 'Documentenbeheer'
        /// </summary>
        public bool GetIsDocTrefwoordenEditable()
        {
            bool isEditable;
            // A missing row (null) or text that is not a boolean both count as not set.
            if (!bool.TryParse(GetInstelling(IsDocTrefwoordenEditableParam), out isEditable))
            {
                // Default: op basis van het pm.exe.config
                isEditable = ConfigService.Current.GetVariable("VrijeDocTrefwoorden", true);

                // Stores the fallback from the config file, so later reads take it from the
                // database and not from the config.
                SetInstelling(IsDocTrefwoordenEditableParam, isEditable.ToString(), "Default waarde");
            }
            return isEditable;
        }

        /// <summary>
        /// Geeft de facturatie databaseversie terug.
        /// </summary>
        /// <returns>Een integer die het versienummer van de facturatie database weergeeft.
        /// Indien er geen databaseversie bekend is, dan wordt nul teruggeven.</returns>
        public int GetFacturatieDatabaseversie()
        {
            string versie = GetInstelling(FacturatieDatabaseversieParam);
            // Missing, empty or non-numeric values all mean version 0, which AuthorizationService
            // treats as the older setup.
            if (string.IsNullOrWhiteSpace(versie))
            {
                return 0;
            }

            int versieInt;
            if (!int.TryParse(versie, out versieInt))
            {
                return 0;
            }
            
            return versieInt;
        }

        /// <summary>
        /// Stel in of de gebruiker alle doctrefwoorden mag beheren
        /// </summary>
        public void SetIsDocTrefwoordenEditable(bool isEditable)
        {
            // Onthouden in de database voor gebruik door de document-module
            SetInstelling(IsDocTrefwoordenEditableParam, isEditable.ToString(), "Door gebruiker");
        }
        
        /// <summary>
        /// Haalt de waarde op van een instelling uit de database
        /// </summary>
        /// <param name="naam">De naam van de instelling</param>
        /// <returns>De waarde van de instelling of null indien niet gevonden</returns>
        public string GetInstelling(string naam)
        {
            string sql = "SELECT Waarde FROM tblInstellingen WHERE Naam = @Naam";

            // Opens a new connection on each call, so frequent reads each cost a database round
            // trip.
            using (SqlConnection conn = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                conn.Open();

                SqlCommand cmd = conn.CreateCommand();
                cmd.CommandType = CommandType.Text;
                cmd.CommandText = sql;
                cmd.Parameters.Add(new SqlParameter("@Naam", SqlDbType.VarChar, 256) { Value = naam });

                // ExecuteScalar returns null when no row exists and DBNull when Waarde is NULL;
                // the cast does not handle DBNull.
                object result = cmd.ExecuteScalar();

                // The cast requires Waarde to be a text column.
                return (string)result;
            }
        }

        /// <summary>
        /// Stelt een instelling in (schrijft naar de database)
        /// </summary>
        /// <param name="naam">De naam van de instelling</param>
        /// <param name="waarde">De te schrijven waarde</param>
        /// <param name="redenWijziging">De reden van wijziging: Geautomatiseerd of Door Gebruiker</param>
        public void SetInstelling(string naam, string waarde, string redenWijziging)
        {
            using (SqlConnection conn = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                conn.Open();

                SqlCommand cmd = conn.CreateCommand();
                cmd.CommandType = CommandType.Text;
                // Update or insert in one batch keeps a single row per name. Without a
                // transaction, two writers at once can both reach the insert.
                cmd.CommandText = @"
IF EXISTS (SELECT * FROM tblInstellingen WHERE Naam = @Naam)
    UPDATE tblInstellingen 
    SET 
        Waarde = @Waarde, 
        DatumWijziging = @DatumWijziging,
        RedenWijziging = @RedenWijziging 
    WHERE Naam = @Naam
ELSE
    INSERT INTO tblInstellingen (Naam, Waarde, DatumWijziging, RedenWijziging) 
    VALUES (@Naam, @Waarde, @DatumWijziging, @RedenWijziging)";

                cmd.Parameters.Add(new SqlParameter("@Naam", SqlDbType.VarChar, 256) { Value = naam });
                // Parameter sizes cap the name at 256 and the value at 1028 characters; longer
                // text is cut off or rejected.
                cmd.Parameters.Add(new SqlParameter("@Waarde", SqlDbType.VarChar, 1028) { Value = waarde });
                // Stores local time, not UTC.
                cmd.Parameters.Add(new SqlParameter("@DatumWijziging", SqlDbType.DateTime) { Value = DateTime.Now });
                cmd.Parameters.Add(new SqlParameter("@RedenWijziging", SqlDbType.VarChar, -1) { Value = redenWijziging });

                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Deleting a name that does not exist does nothing; later reads return null for it.
        /// </summary>
        public void VerwijderInstelling(string naam)
        {
            // An empty name is rejected too, but with ArgumentNullException.
            if (string.IsNullOrEmpty(naam))
            {
                throw new ArgumentNullException(nameof(naam));
            }

            using (SqlConnection conn = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                conn.Open();

                SqlCommand cmd = conn.CreateCommand();
                cmd.CommandType = CommandType.Text;
                cmd.CommandText = "DELETE FROM tblInstellingen WHERE Naam = @Naam;";

                SqlParameter param = new SqlParameter("@Naam", SqlDbType.VarChar, 256) { Value = naam };
                cmd.Parameters.Add(param);

                cmd.ExecuteNonQuery();
            }
        }
    }
}
