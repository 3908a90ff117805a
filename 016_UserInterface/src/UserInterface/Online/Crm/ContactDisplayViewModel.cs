using System;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Flat set of text fields showing one CRM contact in the match dialogs; the properties are set
    /// through ToDisplayModel and read only by binding.
    /// </summary>
    internal class ContactDisplayViewModel
    {
                // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public Guid Id { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string DisplayName { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string AccountDisplayName { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string Department { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string Position { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string Email { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string Gender { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string TitlesBefore { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string Salutation { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string Initials { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string FirstName { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string MiddleName { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string LastName { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string TitlesAfter { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string DateOfBirth { get; set; }

        // ReSharper disable once UnusedAutoPropertyAccessor.Global
        public string DateOfDeath { get; set; }
    }
}
