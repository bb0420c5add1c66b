/*
 * Settings record for one polygon layer, carrying a Name in addition to the interface's members.
 */
namespace Elribex.Foundation.SessionSettings {
    using System;

    public class PolygonLayerSettings : IPolygonLayerSettings {
        public Guid ID { get; set; }
        public Type TypeOfList { get; set; }
        public string Name { get; set; }
        public int ARGB { get; set; }
        public bool Visible { get; set; }
    }
}
