/*
 * Lets a collection of Behavior objects be assigned to an element through an attached property,
 * and mirrors that collection into the element's Interaction behaviors collection. When the
 * property changes, the handler removes the previous collection's behaviors and adds the new ones,
 * skipping any that are already present. A frozen collection is replaced by an unfrozen clone
 * before its behaviors are added. That clone is remembered per element in a weak table, so a later
 * change removes the clone's behaviors rather than the frozen original's.
 */
using Microsoft.Xaml.Behaviors;
using System.Runtime.CompilerServices;
using System.Windows;

namespace BRANODEX
{
    /// <summary>
    /// Attached property for behavior collection.
    /// </summary>
    public class GenericBehaviors
    {
        /// <summary>
        /// Attached property.
        /// </summary>
        public static readonly DependencyProperty BehaviorsProperty =
            DependencyProperty.RegisterAttached("Behaviors", typeof(GenericBehaviorCollection), typeof(GenericBehaviors),
                new FrameworkPropertyMetadata(null, OnPropertyChanged));

        // Copies attached in place of frozen collections, kept per element so they can be removed later.
        private static readonly ConditionalWeakTable<DependencyObject, GenericBehaviorCollection> AttachedCopies =
            new ConditionalWeakTable<DependencyObject, GenericBehaviorCollection>();

        /// <summary>
        /// Gets behavior.
        /// </summary>
        /// <param name="dep"></param>
        /// <returns></returns>
        public static GenericBehaviorCollection GetBehaviors(DependencyObject dep)
        {
            return (GenericBehaviorCollection)dep.GetValue(BehaviorsProperty);
        }

        /// <summary>
        /// Sets behavior.
        /// </summary>
        /// <param name="dep"></param>
        /// <param name="value"></param>
        public static void SetBehaviors(DependencyObject dep, GenericBehaviorCollection value)
        {
            dep.SetValue(BehaviorsProperty, value);
        }

        /// <summary>
        /// Runs on every change of the attached property; the default value is null, so the first
        /// assignment arrives with a null old value and only the add pass does any work.
        /// </summary>
        private static void OnPropertyChanged(DependencyObject dpo, DependencyPropertyChangedEventArgs e)
        {
            UIElement element = dpo as UIElement;
            // Targets that are not UIElements are ignored, so the property can be set on them but
            // has no effect.
            if (element == null) return;

            BehaviorCollection behaviors = Interaction.GetBehaviors(element);

            GenericBehaviorCollection newBehaviors = e.NewValue as GenericBehaviorCollection;
            GenericBehaviorCollection oldBehaviors = e.OldValue as GenericBehaviorCollection;

            // Reassigning the same instance does nothing; without this check, the removal pass
            // followed by the add pass would detach and reattach the same behaviors.
            if (newBehaviors == oldBehaviors) return;

            // A frozen old collection was attached through its copy, so the copy is what gets removed.
            if (oldBehaviors != null && oldBehaviors.IsFrozen)
            {
                GenericBehaviorCollection attachedCopy;
                if (AttachedCopies.TryGetValue(element, out attachedCopy))
                {
                    oldBehaviors = attachedCopy;
                    // The entry is dropped so the table holds a copy only while that copy's
                    // behaviors are attached.
                    AttachedCopies.Remove(element);
                }
            }

            if (newBehaviors != null && newBehaviors.IsFrozen)
            {
                // Cloning a frozen Freezable yields an unfrozen copy, whose behaviors can then be
                // added to the element's collection.
                newBehaviors = newBehaviors.Clone() as GenericBehaviorCollection;
                // ConditionalWeakTable.Add throws if the key already exists, hence the Remove
                // first; the weak keys let elements be collected without the table keeping them
                // alive.
                AttachedCopies.Remove(element);
                AttachedCopies.Add(element, newBehaviors);
            }

            if (oldBehaviors != null)
            {
                foreach (Behavior oldBehavior in oldBehaviors)
                {
                    // Behaviors that were already taken out of the element's collection by other
                    // means are skipped instead of being removed again.
                    if (behaviors.Contains(oldBehavior))
                        behaviors.Remove(oldBehavior);
                }
            }

            if (newBehaviors != null)
            {
                foreach (Behavior newBehavior in newBehaviors)
                {
                    // The Contains check keeps a behavior that is already attached from being
                    // added a second time.
                    if (!behaviors.Contains(newBehavior))
                        behaviors.Add(newBehavior);
                }
            }
        }
    }

    /// <summary>
    /// Behavior collection.
    /// </summary>
    public class GenericBehaviorCollection : FreezableCollection<Behavior>
    {
        /// <summary>
        /// Creates instance core.
        /// </summary>
        /// <returns></returns>
        protected override Freezable CreateInstanceCore()
        {
            // Freezable cloning calls this to create the empty instance that Clone then fills, so
            // copies keep the GenericBehaviorCollection type and the cast in OnPropertyChanged
            // succeeds.
            return new GenericBehaviorCollection();
        }
    }
}
