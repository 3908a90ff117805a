/*
 * Plain data holder for one scheduled activity. It records what the activity is attached to as an
 * id plus an integer type code, and both its planned and its actual times.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class Activity : IActivity
    {
        #region Properties

        public Guid Id { get; set; }

        public Guid RootId { get; set; }

        public int RootType { get; set; }

        public Guid RegardingId { get; set; }

        public int RegardingType { get; set; }

        public int ActivityType { get; set; }

        public string Title { get; set; }

        public string Description { get; set; }

        public DateTimeOffset ScheduledStart { get; set; }
        
        public DateTimeOffset ScheduledEnd { get; set; }
        
        /// <summary>
        /// The actual times are nullable, unlike the scheduled ones, so an activity that has not
        /// started or ended carries null here.
        /// </summary>
        public DateTimeOffset? ActualStart { get; set; }
        
        public DateTimeOffset? ActualEnd { get; set; }

        public int Priority { get; set; }

        public int State { get; set; }

        public DateTimeOffset Created { get; set; }
        
        public DateTimeOffset Modified { get; set; }

        #endregion
    }
}
