using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Domain;
using BRANODEX.Synchronization;
using BRANODEX.Synchronization.PmOnline;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.Domain
{
    [Collection("ConfigService")]
    public class SynchronizationTests
    {
        private sealed class Wijziging : ChangeCommand<Dictionary<string, string>>
        {
            public Wijziging(Dictionary<string, string> bron, string sleutel) : base(bron) => Sleutel = sleutel;
            public string Sleutel { get; }
        }

        /// <summary>
        /// Copies the changed value from the source dictionary into the target; a key it may not
        /// write fails the run.
        /// </summary>
        private sealed class Kopieer : CommandHandler<Wijziging>
        {
            private readonly Dictionary<string, string> doel;
            public Kopieer(Dictionary<string, string> doel) => this.doel = doel;

            protected override Task HandleCommandAsync(CommandHandlerContext context, Wijziging command, CancellationToken cancellationToken = default)
            {
                if (command.Sleutel == "verboden")
                    context.Fail(new InvalidOperationException(command.Sleutel));
                else
                {
                    doel[command.Sleutel] = command.Resource[command.Sleutel];
                    context.Succeed(command);
                }
                return Task.CompletedTask;
            }
        }

        [Fact]
        public async Task RunCopiesChangesAndStopsAtTheFirstFailure()
        {
            var bron = new Dictionary<string, string> { ["naam"] = "Bakker BV", ["plaats"] = "Zwolle", ["verboden"] = "x" };
            var doel = new Dictionary<string, string>();
            var tweede = new Dictionary<string, string>();
            var service = SynchronizationServiceFactory.Create(new ICommandHandler[] { new Kopieer(doel), new Kopieer(tweede) }, new CommandHandlerContextEvaluator());

            var gelukt = await service.SynchronizeAsync(new[] { new Wijziging(bron, "naam"), new Wijziging(bron, "plaats") });
            Assert.True(gelukt.Succeeded);
            Assert.Equal("Zwolle", doel["plaats"]);

            tweede.Clear();
            var verboden = new Wijziging(bron, "verboden");
            var mislukt = await service.SynchronizeAsync(new[] { new Wijziging(bron, "naam"), verboden, new Wijziging(bron, "plaats") });
            Assert.False(mislukt.Succeeded);
            Assert.True(mislukt.Failure.FailCalled);
            Assert.Equal(2, mislukt.Failure.FailedCommands.Count());
            Assert.Contains(verboden, mislukt.Failure.FailedCommands);
            Assert.Empty(tweede);
        }

        [Fact]
        public async Task RelationWithoutCrmAccountIsSynchronizedWithoutCallingTheCrm()
        {
            using (new ConfigSandbox())
            using (var dbContext = Entities.CreateDbContext("Data Source=localhost;Initial Catalog=Niet"))
            {
                var relatie = new Relatie { ID = 3, Entiteit = new Entiteit { PmOnlineLicenseeNumber = "L-1" } };
                var service = PmOnlineCrmSynchronizationServiceFactory.Create();

                var resultaat = await service.SynchronizeAsync(new IChangeCommand[] { new FullUpdateRelatieCommand(dbContext, relatie) });

                Assert.True(resultaat.Succeeded);
            }
        }
    }
}
