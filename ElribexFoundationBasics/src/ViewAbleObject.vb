Public MustInherit Class ViewAbleObject

    ''' <summary>
    ''' Needs to be extended by the descendants,
    ''' physicalQuantity, but not Acoustic Level, since quantity is used there
    ''' optional namedlist
    ''' </summary>
    ''' <remarks></remarks>
    Protected _namedValues As System.Collections.Generic.List(Of PhysicalQuantities.INamedValueOfDouble)

    Public ReadOnly Property NamedValues As System.Collections.Generic.List(Of PhysicalQuantities.INamedValueOfDouble)
        Get
            If IsNothing(_namedValues) Then _namedValues = New System.Collections.Generic.List(Of PhysicalQuantities.INamedValueOfDouble)
            Return _namedValues
        End Get
    End Property


End Class
