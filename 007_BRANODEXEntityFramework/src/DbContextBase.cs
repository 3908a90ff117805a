using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.Entity.Core.Objects;
using System.Data.Entity.Infrastructure;
using System.Data.Entity.ModelConfiguration.Conventions;
using System.Linq;
using System.Linq.Expressions;

namespace BRANODEX.EntityFramework
{
    /// <summary>
    /// Common base of the suite's database contexts (the classes named Entities): the members the
    /// screens call on top of a plain DbContext.
    /// </summary>
    public abstract class DbContextBase
        : DbContext, INotifyPropertyChanged
    {
        protected DbContextBase(string sqlConnectionString)
            : base(sqlConnectionString)
        {
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Tables carry the entity's own name unless a context maps it to another one, and the
        /// screen state of the entities (IsSelected, SkipContextConflictsResolving) is no column.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            modelBuilder.Conventions.Remove<PluralizingTableNameConvention>();
            modelBuilder.Types().Configure(type =>
            {
                foreach (var name in new[] { "IsSelected", "SkipContextConflictsResolving" })
                    if (type.ClrType.GetProperty(name) != null)
                        type.Ignore(name);
            });
        }

        /// <summary>
        /// True when an entity was added, changed or removed since loading or the last save.
        /// </summary>
        public bool HasChanges => ChangeTracker.HasChanges();

        /// <summary>
        /// The messages of all tracked entities that fail validation; empty when all are valid.
        /// </summary>
        public List<string> ValidationErrors =>
            GetValidationErrors()
            .SelectMany(result => result.ValidationErrors)
            .Select(error => error.ErrorMessage)
            .ToList();

        public bool IsValid => !GetValidationErrors().Any();

        /// <summary>
        /// Writes all changes to the database.
        /// </summary>
        public void Save()
        {
            try
            {
                SaveChanges();
            }
            finally
            {
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(ValidationErrors)));
            }
        }

        /// <summary>
        /// Marks every tracked entity as unchanged, so what was set so far no longer counts as an
        /// unsaved edit.
        /// </summary>
        public void AcceptContextChanges()
        {
            ChangeTracker.DetectChanges();
            ((IObjectContextAdapter)this).ObjectContext.AcceptAllChanges();
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(ValidationErrors)));
        }

        /// <summary>
        /// Leaves the public classes of the context's own assembly that do not derive from the
        /// given entity base (layouts, values, screen data) out of the model, also where an entity
        /// has a property of their type.
        /// </summary>
        protected void IgnoreNonEntityClasses(DbModelBuilder modelBuilder, Type entityBaseType)
        {
            modelBuilder.Ignore(GetType().Assembly.GetTypes()
                .Where(type => type.IsClass && type.IsPublic && !type.IsGenericTypeDefinition
                    && !entityBaseType.IsAssignableFrom(type) && !typeof(DbContext).IsAssignableFrom(type)));
        }

        /// <summary>
        /// Reloads the given tracked entities from the database (or keeps the local values),
        /// e.g. after another program changed them.
        /// </summary>
        public void Refresh(RefreshMode refreshMode, IEnumerable entities)
        {
            ((IObjectContextAdapter)this).ObjectContext.Refresh(refreshMode, entities);
        }

        /// <summary>
        /// Loads a reference navigation property of a tracked entity unless it is loaded already.
        /// </summary>
        public void EnsureReferenceLoaded<TEntity, TProperty>(TEntity entity, Expression<Func<TEntity, TProperty>> navigation)
            where TEntity : class
            where TProperty : class
        {
            var reference = Entry(entity).Reference(navigation);
            if (!reference.IsLoaded)
                reference.Load();
        }

        /// <summary>
        /// Loads a collection navigation property of a tracked entity unless it is loaded already.
        /// </summary>
        public void EnsureCollectionLoaded<TEntity, TElement>(TEntity entity, Expression<Func<TEntity, ICollection<TElement>>> navigation)
            where TEntity : class
            where TElement : class
        {
            var collection = Entry(entity).Collection(navigation);
            if (!collection.IsLoaded)
                collection.Load();
        }
    }
}
