namespace Elribex.Foundation.SessionSettings {
    using System;
    using System.Collections.Generic;

    /// <summary>
    /// Shared state of every open scene, restored as a concrete subtype.
    /// </summary>
    public abstract class ProgramSceneSettingsBase : IProgramSceneSettingsBase {
        public int Index { get; set; }
        public string Name { get; set; }
        public Guid Id { get; set; }
        /// <summary>
        /// Tabulator have expanded properties mode while user is focus on it
        /// </summary>
        public C1DockingTabSettings TabPropertiesSettings { get; set; }
        /// <summary>
        /// Starts empty, so lookups by group name need no null check.
        /// </summary>
        public Dictionary<string, bool?> PropertyGroupsCollapse { get; set; } = new Dictionary<string, bool?>();
    }
}
