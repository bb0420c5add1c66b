Imports Elribex.Foundation.Geometry.TwoD.Class
Imports Elribex.Foundation.Cartographics
