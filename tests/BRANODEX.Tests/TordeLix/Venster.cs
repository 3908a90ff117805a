using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Runtime.Serialization;

namespace BRANODEX.Tests.TordeLix
{
    /// <summary>
    /// A window of 070 without its view: WPF does not run under Mono, so the window's markup counts as loaded
    /// (InitializeComponent returns at once) and its own constructor runs on it; its steps are called as its handlers call them.
    /// </summary>
    internal static class Venster
    {
        private const BindingFlags Alles = BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance;

        public static T Maak<T>(params object[] args)
        {
            var window = (T)FormatterServices.GetUninitializedObject(typeof(T));
            typeof(T).GetField("_contentLoaded", Alles).SetValue(window, true);
            Roep(window, typeof(T).GetConstructor(args.Select(a => a.GetType()).ToArray()), args);
            return window;
        }

        /// <summary>A window whose constructor names what Mono lacks: made without it, with the fields it would set given by name.</summary>
        public static T Zonder<T>(params (string Field, object Value)[] fields)
        {
            var window = (T)FormatterServices.GetUninitializedObject(typeof(T));
            foreach (var field in fields)
                typeof(T).GetField(field.Field, Alles).SetValue(window, field.Value);
            return window;
        }

        public static object Roep(object window, string method, params object[] args) => Roep(window, window.GetType().GetMethod(method, Alles), args);

        private static object Roep(object window, MethodBase method, object[] args)
        {
            try
            {
                return method.Invoke(window, args);
            }
            catch (TargetInvocationException e)
            {
                ExceptionDispatchInfo.Capture(e.InnerException).Throw();
                return null;
            }
        }
    }
}
