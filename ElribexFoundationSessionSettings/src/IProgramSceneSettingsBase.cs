namespace Elribex.Foundation.SessionSettings {
    using System;
    using System.Collections.Generic;
    /// <summary>
    /// Contract for per-scene state kept across sessions.
    /// </summary>
    public interface IProgramSceneSettingsBase {
        /// <summary>
        /// Order index of visibility
        /// </summary>
        int Index { get; set; }
        /// <summary>
        /// The name of scene
        /// </summary>
        string Name { get; set; }
        /// <summary>
        /// ID of appropriate contentScene (_foundation.ActiveScene)
        /// </summary>
        Guid Id { get; set; }
        /// <summary>
        /// Tabulator have expanded properties mode while user is focus on it
        /// </summary>
        C1DockingTabSettings TabPropertiesSettings { get; set; }
        /// <summary>
        /// When is Navigation displayed in program, properties can be collapsed or no on the node
        /// </summary>
        Dictionary<string, bool?> PropertyGroupsCollapse { get; set; }
    }
}
