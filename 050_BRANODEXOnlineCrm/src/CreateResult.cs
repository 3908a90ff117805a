namespace BRANODEX.Online.Crm
{
    using System;

    /// <summary>
    /// Result returned by a create call, carrying the identifier of the new record.
    /// </summary>
    public class CreateResult : ICreateResult
    {
        #region Properties

        /// <summary>Gets or sets the identifier.</summary>
        public Guid Id { get; set; }

        #endregion

        #region Overrides

        /// <summary>Returns a string that represents the current object.</summary>
        public override string ToString()
        {
            // Returns the Guid in its default "D" format.
            return this.Id.ToString();
        }

        #endregion
    }
}
