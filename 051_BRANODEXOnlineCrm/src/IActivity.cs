using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an activity.
    /// </summary>
    public interface IActivity
    {
        /// <summary>
        /// Identifier.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Identifier of the root of an activity-thread.
        /// </summary>
        Guid RootId { get; set; }

        /// <summary>
        /// Type of the root of the activity-thread.
        /// </summary>
        int RootType { get; set; }

        /// <summary>
        /// Identifier of the object for which the activity was created.
        /// </summary>
        Guid RegardingId { get; set; }

        /// <summary>
        /// Type of the object for which the activity was created.
        /// </summary>
        int RegardingType { get; set; }

        /// <summary>
        /// Type of activity.
        /// </summary>
        int ActivityType { get; set; }

        /// <summary>
        /// Title.
        /// </summary>
        string Title { get; set; }

        /// <summary>
        /// Description.
        /// </summary>
        string Description { get; set; }

        /// <summary>
        /// Scheduled start time.
        /// </summary>
        DateTimeOffset ScheduledStart { get; set; }

        /// <summary>
        /// Scheduled end time.
        /// </summary>
        DateTimeOffset ScheduledEnd { get; set; }

        /// <summary>
        /// Actual start time.
        /// </summary>
        DateTimeOffset? ActualStart { get; set; }

        /// <summary>
        /// Actual end time.
        /// </summary>
        DateTimeOffset? ActualEnd { get; set; }

        /// <summary>
        /// Priority.
        /// </summary>
        int Priority { get; set; }

        /// <summary>
        /// State.
        /// </summary>
        int State { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }

        /// <summary>
        /// Modification date.
        /// </summary>
        DateTimeOffset Modified { get; set; }
    }
}
