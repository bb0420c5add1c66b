' Declares a contract that returns the lower and upper edge values of each indexed band.
Imports Elribex.Foundation.Basics

Public Interface IDiscreteFunctionOfDefinedBands
    Function BandLowerEdge(ByVal index As Integer) As Double
    Function BandUpperEdge(ByVal index As Integer) As Double
End Interface
