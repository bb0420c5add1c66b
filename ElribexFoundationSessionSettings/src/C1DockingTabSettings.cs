namespace Elribex.Foundation.SessionSettings {
    /// <summary>
    /// Width and visibility state of one docking tab; a new instance starts with zero widths and
    /// auto hiding off.
    /// </summary>
    public class C1DockingTabSettings {
        /// <summary>
        /// Tab has expanded width
        /// </summary>
        public int Width { get; set; }
        /// <summary>
        /// Tab is auto hiding
        /// </summary>
        public bool AutoHiding { get; set; } = false;
        public int UnhiddenWidth { get; set; }
    }
}
