/*
 * Registers the services that ApiAccess resolves. These are token and cookie repositories over a
 * per-user named pipe, a message handler built on a WPF dispatcher and a browser profile folder,
 * the identity configuration for the configured environment, client options, and the authorization
 * client factory and client. Portal, CRM and DigiRecord each add a configuration provider and an
 * HTTP client. Each registration defined here is transient and uses TryAdd, so a service type
 * registered earlier is kept and every resolve builds a fresh chain of instances. Settings such as
 * the environment and paths are read when a service is resolved, not when it is registered.
 */
using System;
using System.IO;
using System.Windows;
using System.Windows.Threading;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;
using BRANODEX.Configuration;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.IO.Pipes;
using BRANODEX.Online.IdentityModel;
using BRANODEX.Online.Portal;
using BRANODEX.Online.Crm;
using BRANODEX.Online.DigiRecord;
using IMessageHandler = BRANODEX.IdentityModel.IMessageHandler;
using IPortalConfigurationProvider = BRANODEX.Online.Portal.IConfigurationProvider;

namespace BRANODEX.Online
{
   internal static class ServiceCollectionExtensions
   {
      public static IServiceCollection AddIdentityModelServices(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         // The order of these calls only matters for TryAdd duplicates; dependencies are looked up
         // inside the factory lambdas when a service is resolved.
         services.AddTokenServerNamedPipeClient();
         services.AddAccessTokenRepository();
         services.AddCookieRepository();
         services.AddIdentityModelMessageHandlerFactory();
         services.AddIdentityModelMessageHandler();
         services.AddIdentityModelConfigurationProvider();
         services.AddIdentityModelConfiguration();
         services.AddAuthorizationClientOptions();
         services.AddAuthorizationClientFactory();
         services.AddAuthorizationClient();
         return services;
      }

      private static void AddTokenServerNamedPipeClient(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         // Keyed and transient, so each resolve of the "TokenServer" key creates a separate
         // NamedPipeClient on the per-user pipe name.
         services.TryAddKeyedTransient<INamedPipeClient>("TokenServer", (serviceProvider, serviceKey) => new NamedPipeClient(PipeNameProvider.GetUserPipeName("TokenServer"), 10000));
      }

      private static void AddAccessTokenRepository(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         // The access token and cookie repositories therefore never share a pipe client instance.
         services.TryAddTransient<IAccessTokenRepository>(serviceProvider => new AccessTokenRepository(serviceProvider.GetRequiredKeyedService<INamedPipeClient>("TokenServer")));
      }

      private static void AddCookieRepository(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<ICookieRepository>(serviceProvider => new CookieRepository(serviceProvider.GetRequiredKeyedService<INamedPipeClient>("TokenServer")));
      }

      private static void AddIdentityModelMessageHandlerFactory(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IMessageHandlerFactory>(serviceProvider =>
         {
            var cookieRepository = serviceProvider.GetRequiredService<ICookieRepository>();
            // The dispatcher and profile path are taken when the factory is resolved, on the
            // resolving thread, not when it is registered.
            var dispatcher = GetDispatcher();
            var profilePath = GetProfilePath();
            return new MessageHandlerFactory(dispatcher, profilePath, cookieRepository);
         });
      }

      private static void AddIdentityModelMessageHandler(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IMessageHandler>(serviceProvider =>
         {
            var messageHandlerFactory = serviceProvider.GetRequiredService<IMessageHandlerFactory>();
            // Every IMessageHandler resolve first builds a new factory, with its own cookie
            // repository and pipe client, and then asks it for a handler.
            return messageHandlerFactory.CreateMessageHandler();
         });
      }

      private static void AddIdentityModelConfigurationProvider(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         // GetEnvironment runs on every resolve, so a changed server setting is seen by the next
         // resolve even though ApiAccess caches the container.
         services.TryAddTransient<IIdentityModelConfigurationProvider>(serviceProvider => new IdentityModelConfigurationProvider(GetEnvironment()));
      }

      private static void AddIdentityModelConfiguration(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IIdentityModelConfiguration>(serviceProvider =>
         {
            var configurationProvider = serviceProvider.GetRequiredService<IIdentityModelConfigurationProvider>();
            // A new provider and a new configuration object are built each time, following the
            // switch in IdentityModelConfigurationProvider.
            return configurationProvider.GetConfiguration();
         });
      }

      private static void AddAuthorizationClientOptions(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         // The generic overload infers AuthorizationClientOptions as the service type from the
         // lambda, which is why ApiAccess resolves the concrete options class.
         services.TryAddTransient(serviceProvider => new AuthorizationClientOptions
         {
            ClientId = "<client-id>",
            ClientSecret = "<client-secret>",
            DefaultScope = "openid profile email multi-tenant.Portal.api offline_access"
         });
      }

      private static void AddAuthorizationClientFactory(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IAuthorizationClientFactory>(serviceProvider =>
         {
            var messageHandler = serviceProvider.GetRequiredService<IMessageHandler>();
            var identityModelConfiguration = serviceProvider.GetRequiredService<IIdentityModelConfiguration>();
            var options = serviceProvider.GetRequiredService<AuthorizationClientOptions>();
            // Handler, configuration and options are each resolved fresh for this factory, so two
            // factories never share a message handler.
            return new AuthorizationClientFactory(messageHandler, identityModelConfiguration, options);
         });
      }

      private static void AddAuthorizationClient(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IAuthorizationClient>(serviceProvider =>
         {
            var authorizationClientFactory = serviceProvider.GetRequiredService<IAuthorizationClientFactory>();
            // Each IAuthorizationClient resolve goes through a newly built factory, which is the
            // chain ApiAccess wraps.
            return authorizationClientFactory.CreateClient();
         });
      }

      /// <summary>
      /// Returns void, unlike AddIdentityModelServices, so these group methods cannot be chained.
      /// </summary>
      public static void AddPortalServices(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.AddPortalConfigurationProvider();
         services.AddPortalHttpClient();
      }

      public static void AddCrmServices(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.AddCrmConfigurationProvider();
         services.AddCrmHttpClient();
      }

      public static void AddDigiRecordServices(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.AddDigiRecordConfigurationProvider();
         services.AddDigiRecordHttpClient();
      }

      private static void AddPortalConfigurationProvider(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IPortalConfigurationProvider>(serviceProvider => new PortalConfigurationProvider(GetEnvironment()));
      }

      private static void AddCrmConfigurationProvider(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<ICrmConfigurationProvider>(serviceProvider => new CrmConfigurationProvider(GetEnvironment()));
      }

      private static void AddDigiRecordConfigurationProvider(this IServiceCollection services)
      {
         if (services==null) throw new ArgumentNullException(nameof(services));
         services.TryAddTransient<IDigiRecordConfigurationProvider>(serviceProvider => new DigiRecordConfigurationProvider(GetEnvironment()));
      }

      private static Dispatcher GetDispatcher()
      {
         // Without a WPF Application, Dispatcher.CurrentDispatcher gives the calling thread's
         // dispatcher, creating one if needed, so the handler binds to whichever thread resolved
         // it.
         return Application.Current==null ? Dispatcher.CurrentDispatcher : Application.Current.Dispatcher;
      }

      private static string GetProfilePath()
      {
         // The "Browser" subfolder of the user path becomes the profile path handed to the message
         // handler factory.
         return Path.Combine(ConfigService.Current.UserPath, "Browser");
      }

      private static string GetEnvironment()
      {
         // Falls back to "Production", which matches no named case in the configuration providers
         // and so selects their default branch.
         return ConfigService.Current.ServerSettings.ValueOf("BRANODEX.Online.Environment", "Production");
      }
   }
}
