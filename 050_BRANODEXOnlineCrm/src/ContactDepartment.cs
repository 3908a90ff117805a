/*
 * Plain data holder for one entry of the department list that contacts refer to through
 * DepartmentId. It carries a name, a description, a disabled flag and a sort position.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    internal class ContactDepartment : IContactDepartment
    {
        #region Properties

        /// <summary>Gets or sets the department identifier.</summary>
        public Guid Id { get; set; }

        public string Name { get; set; }

        public string Description { get; set; }

        public bool Disabled { get; set; }

        /// <summary>
        /// Sort position of the entry within the department list.
        /// </summary>
        public int OrderNo { get; set; }

        public DateTimeOffset Created { get; set; }

        public DateTimeOffset Modified { get; set; }

        #endregion
    }
}
