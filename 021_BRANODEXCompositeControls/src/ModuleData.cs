using System;
using System.Linq;
using BRANODEX.Domain;

namespace BRANODEX.CompositeControls
{
	/// <summary>
	/// Describes one module: its command id, licence link, version, start screen and the database
	/// schema range it supports.
	/// </summary>
	[Serializable]
	public class ModuleData
	{
		#region Public Properties

		/// <summary>
		/// Get or sets the moduleID
		/// </summary>
        public ModuleCommandID ModuleID { get; set; }

        /// <summary>
        /// Link met de faktura tabel van BIS
        /// </summary>
        public LicentieID LicenseID { get; set; }

		/// <summary>
		/// Get or sets the majorversion
		/// </summary>
		public int Major { get; set; }

		/// <summary>
		/// Get or sets the minor version number
		/// </summary>
		public int Minor { get; set; }

		/// <summary>
		/// Get or sets build nummer
		/// </summary>
		public int Build { get; set; }

		/// <summary>
		/// True for direct start won 1 scherm
		/// </summary>
		public bool DirectStart { get; set; }

		/// <summary>
		/// Get or sets the program name ( scherm controller )
		/// </summary>
		public string ProgramName { get; set; }

		/// <summary>
		/// Get or sets the interface ( scherm name )
		/// </summary>
		public string ScreenName { get; set; }

        /// <summary>
        /// DB Schema version from
        /// </summary>
        public int DBVersionFrom { get; set; }

        /// <summary>
        /// DB Schema version Till
        /// </summary>
        public int DBVersionTill { get; set; }

		#endregion
	}
}
