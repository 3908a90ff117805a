/*
 * Plain data holder for one selectable legal form, with a disabled flag and a sort position. Its
 * text form is just its name.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class LegalForm : ILegalForm
    {
        #region Properties

        public Guid Id { get; set; }

        public string Name { get; set; }

        public string Description { get; set; }

        public bool Disabled { get; set; }

        public int OrderNo { get; set; }

        public DateTimeOffset Created { get; set; }

        public DateTimeOffset Modified { get; set; }

        #endregion

        #region Overrides

        public override string ToString()
        {
            // Returns Name unchanged, so an unnamed legal form yields null.
            return Name;
        }

        #endregion
    }
}
