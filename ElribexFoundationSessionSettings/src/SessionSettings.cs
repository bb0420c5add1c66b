namespace Elribex.Foundation.SessionSettings {
    using System;
    using System.Collections.Generic;

    /// <summary>
    /// Whole session state; the initializers give the main window a usable size when no settings
    /// file exists yet.
    /// </summary>
    public class SessionSettings : ISessionSettings {
        //Constructor provides initial value of WindowSettings
        //If Program and main container (MainWindowPresenter) will starts without any setting file initially saved, default values of WindowSettings are fit the program requirements
        public int Width { get; set; } = 1200;
        public int Height { get; set; } = 800;
        public int Top { get; set; } = 0;
        public int Left { get; set; } = 0;
        /// <summary>
        /// Zero is the enum's first value unless a saved file sets it.
        /// </summary>
        public int WindowState { get; set; }

        public DateTime Start { get; set; }
        public DateTime Ending { get; set; }
        public Guid ActiveProgramScene { get; set; }
        /// <summary>
        /// Read back through the converter, which maps this collection name to a read-only Guid
        /// collection.
        /// </summary>
        public IReadOnlyCollection<IProgramSceneSettingsBase> OpenProgramSceneSettings { get; set; }
        //Constructor provide reasonable value of tabulator show, it is minimal width of tabulator rectangle when tabulator is expanded
        public C1DockingTabSettings TabNavigationSettings { get; set; } = new C1DockingTabSettings { Width = 250, AutoHiding = false };
    }
}
