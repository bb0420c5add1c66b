namespace Elribex.Foundation.SessionSettings {
    /// <summary>
    /// Adds the presenter directory to map settings.
    /// </summary>
    public interface IMapExtendedSettings : IMapContentSettings {
        /// <summary>
        /// Directory where is appropriate MapContentV3Presenter
        /// </summary>
        string Directory { get; set; }
    }
}
