/*
 * Plain data holder for a label definition: name, description, background colour and the integer
 * resource types the label applies to.
 */
namespace BRANODEX.Online.Crm
{
    using System;
    using System.Collections.Generic;

    public class Label : ILabel
    {
        #region Properties

        public Guid Id { get; set; }

        public string Name { get; set; }

        public string Description { get; set; }

        public string BackgroundColor { get; set; }

        /// <summary>
        /// The setter is internal, so only this assembly can replace the list. Callers outside it
        /// can still change the list's contents.
        /// </summary>
        public List<int> ResourceTypes { get; internal set; }
        
        public DateTimeOffset Created { get; set; }
        
        #endregion
    }
}
