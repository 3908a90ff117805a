namespace BRANODEX.Synchronization.PmOnline
{
  using BRANODEX.Online.Crm;
  using System;
  using System.ComponentModel.DataAnnotations;
  using System.Linq;
  using System.Text;
  using System.Threading;
  using System.Threading.Tasks;
  
  public abstract class PmCrmOnlineCommandHandler<TCommand> : CommandHandler<TCommand> where TCommand : class, BRANODEX.Synchronization.PmOnline.IRecordCommand
  {
    protected PmCrmOnlineCommandHandler()
    {
    }

    protected override async Task HandleCommandAsync(CommandHandlerContext context, TCommand command, CancellationToken cancellationToken = default)
    {
      try
      {
        await this.HandlePmCrmOnlineCommandAsync(context, command, cancellationToken);
      }
      catch (OperationCanceledException ex)
      {
        context.Fail(ex);
      }
      catch (UnauthorizedAccessException ex)
      {
        // The original exception is kept as the inner exception. Relatie is formatted with its
        // ToString.
        var exception = new UnauthorizedAccessException($"Autorisatiefout voor de gekoppelde BRANODEX CRM account van relatie: '{command.Relatie}' bij het synchroniseren van '{command.FriendlyNameObjectReference}'.", ex);

        context.RegisterException(exception);
      }
      catch (ValidationFailedException ex)
      {
        var builder = new StringBuilder();
        builder.Append($"Validatiefout bij relatie '{command.Relatie}' in '{command.FriendlyNameObjectReference}': ");
        // The messages are joined with commas, for example "…: Naam is verplicht, Postcode
        // ongeldig."
        builder.Append(string.Join(", ", ex.ValidationResults.Select(v => v.ErrorMessage)));
        builder.Append(".");

        var exception = new ValidationFailedException(builder.ToString(), ex);

        context.RegisterException(exception);
      }
      catch (Exception ex)
      {
        context.Fail(ex);
      }
    }

    protected abstract Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, TCommand command, CancellationToken cancellationToken = default);
  }
}
