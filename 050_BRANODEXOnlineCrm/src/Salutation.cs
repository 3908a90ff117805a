/*
 * Plain data holder for one salutation choice. Its text form is just its name.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class Salutation : ISalutation
    {
        #region Properties

        public Guid Id { get; set; }

        public string Name { get; set; }

        public string Description { get; set; }

        public DateTimeOffset Created { get; set; }

        #endregion

        #region Overrides

        public override string ToString()
        {
            // Returns Name unchanged, so an unnamed salutation yields null.
            return Name;
        }

        #endregion
    }
}
