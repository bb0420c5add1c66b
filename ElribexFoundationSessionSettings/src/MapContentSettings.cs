/*
 * Map scene settings that add view zoom and coordinates, colouring, polygon layers and a
 * left-panel ratio to the shared scene settings.
 */
namespace Elribex.Foundation.SessionSettings {
    using System.Collections.Generic;

    public class MapContentSettings : ProgramSceneSettingsBase, IMapContentSettings {
        /// <summary>
        /// Defaults are an uncoloured map, an empty layer list so callers can add layers without a
        /// null check, and a left-panel ratio of 30.
        /// </summary>
        public MapContentSettings() {
            this.ColouredMap = false;
            this.PolygonLayerSettings = new List<PolygonLayerSettings>();
            this.LeftPanelSizeRatio = 30d;
        }
        public double? MapZoom { get; set; }
        public double? MapLat { get; set; }
        public double? MapLng { get; set; }
        public bool ColouredMap { get; set; }
        public List<PolygonLayerSettings> PolygonLayerSettings { get; set; }
        public double LeftPanelSizeRatio { get; set; }
    }
}
