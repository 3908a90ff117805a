/*
 * Plain data holder for a note. It keeps the same description both as HTML and as plain text.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class Note : INote
    {
        #region Properties

        public Guid Id { get; set; }

        public string Title { get; set; }

        public string DescriptionHtml { get; set; }

        public string DescriptionText { get; set; }

        public DateTimeOffset Created { get; set; }

        #endregion
    }
}
