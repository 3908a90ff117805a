namespace BRANODEX.Synchronization.PmOnline
{
  using BRANODEX.Domain;
  using BRANODEX.Online.Crm;
  using System;

  public abstract class RecordCommand<TResource> : ChangeCommand<TResource>, IRecordCommand where TResource : class
  {
    public RecordCommand(Entities dbContext, TResource resource) : base(resource)
    {
      // A null context fails at construction instead of when the context is first used.
      this.DbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
    }

    public Entities DbContext { get; }

    public abstract BRANODEX.Domain.Relatie Relatie { get; }

    public abstract string FriendlyNameObjectReference { get; }
  }
}
