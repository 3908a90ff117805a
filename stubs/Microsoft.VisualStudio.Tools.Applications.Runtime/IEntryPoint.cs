// Stand-in for the VSTO runtime (Microsoft.VisualStudio.Tools.Applications.Runtime), which can't be had here: the
// entry point through which the host (Office's VSTO loader) starts an add-in and shuts it down. The add-in base of
// the Microsoft.Office.Tools.Common stand-in implements it; a test that plays the host calls it.
using System;

namespace Microsoft.VisualStudio.Tools.Applications.Runtime
{
    public interface IEntryPoint
    {
        void Initialize(IServiceProvider hostContext);

        void InitializeDataBindings();

        void FinishInitialization();

        void OnShutdown();
    }
}
