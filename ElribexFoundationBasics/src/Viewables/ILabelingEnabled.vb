' Marks an object that exposes a read-only ILabel through Labeling.
Option Explicit On
Option Strict On
Option Infer On


Imports Elribex.Foundation.Basics.PhysicalQuantities

Namespace Viewables
    Public Interface ILabelingEnabled
        ReadOnly Property Labeling As ILabel
    End Interface


End Namespace
