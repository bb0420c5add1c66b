/*
 * Contract for one polygon layer: identity, list type, ARGB value and visibility.
 */
namespace Elribex.Foundation.SessionSettings {
    using System;

    public interface IPolygonLayerSettings {
        Guid ID { get; set; }
        Type TypeOfList { get; set; }
        int ARGB { get; set; }
        bool Visible { get; set; }
    }
}
