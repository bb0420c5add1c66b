/*
 * Contract for a saved session: start and end times, the active scene's Guid, each open scene's
 * settings and the navigation tab layout.
 */
namespace Elribex.Foundation.SessionSettings {
    using System;
    using System.Collections.Generic;

    public interface ISessionSettings {
        DateTime Start { get; set; }
        DateTime Ending { get; set; }

        Guid ActiveProgramScene { get; set; }
        IReadOnlyCollection<IProgramSceneSettingsBase> OpenProgramSceneSettings { get; set; }
        C1DockingTabSettings TabNavigationSettings { get; set; }
    }
}
