Namespace PhysicalQuantities

    Public Interface IPhysicalQuantityBase_readonly

        ''' <summary>
        ''' the native storage unit of the current physical quantity
        ''' </summary>
        ''' <remarks></remarks>
        ReadOnly Property BaseUnit As Units.BaseUnit

        ''' <summary>
        ''' the native output unit of the current physical quantity, 
        ''' eventually holds reference information for levels
        ''' </summary>
        ''' <remarks></remarks>
        ReadOnly Property UnitSystem As Units.UnitSystem


        ReadOnly Property IsLevel As Boolean

    End Interface


End Namespace
