/*
 * Holds one person's details as nullable text fields, keyed by a Guid, for display. Dates of birth
 * and death are stored as strings rather than date types, so values are assigned already in the
 * form they should be shown.
 */
namespace UserInterface.Online.Crm;

internal class PersonDisplayViewModel
{
	public Guid Id { get; set; }

	public string? DisplayName { get; set; }

	public string? Gender { get; set; }

	public string? TitlesBefore { get; set; }

	public string? Salutation { get; set; }

	public string? Initials { get; set; }

	public string? FirstName { get; set; }

	public string? MiddleName { get; set; }

	public string? LastName { get; set; }

	public string? TitlesAfter { get; set; }

	public string? DateOfBirth { get; set; }

	public string? DateOfDeath { get; set; }

	public string? Email { get; set; }

	public string? MobilePhoneNumber { get; set; }

	public string? Bsn { get; set; }

	public string? LinkedIn { get; set; }

	public string? Instagram { get; set; }

	public string? Facebook { get; set; }

	public string? Twitter { get; set; }
}
