namespace Elribex.Foundation.SessionSettings {
    using System.Collections.Generic;

    /// <summary>
    /// Scene settings for a map view and its layers.
    /// </summary>
    public interface IMapContentSettings : IProgramSceneSettingsBase {
        /// <summary>
        /// Initial Settings which are using only on init and then change Tonality. Used only in Program mode. Likely not sensible in Substructure
        /// doesn't contain Tonality of Maps in Navigation Settings
        /// </summary>
        bool ColouredMap { get; set; }
        /// <summary>
        /// Initial Settings which are using only on init and then change Tonality. Used only in Program mode. Likely not sensible in Substructure
        /// doesn't contain Tonality of Maps in Navigation Settings
        /// </summary>
        List<PolygonLayerSettings> PolygonLayerSettings { get; set; }
        /// <summary>
        /// The three map values are nullable so an unsaved view can be told apart from zero.
        /// </summary>
        double? MapZoom { get; set; }
        double? MapLat { get; set; }
        double? MapLng { get; set; }
        /// <summary>
        /// Share of the split given to the left panel.
        /// </summary>
        double LeftPanelSizeRatio { get; set; }
    }
}
