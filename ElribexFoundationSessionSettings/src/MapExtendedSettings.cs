namespace Elribex.Foundation.SessionSettings {
    /// <summary>
    /// Map scene settings that also record the directory of their presenter.
    /// </summary>
    public class MapExtendedSettings : MapContentSettings, IMapExtendedSettings {
        /// <summary>
        /// Directory where is appropriate MapContentV3Presenter
        /// </summary>
        public string Directory { get; set; }
    }
}
