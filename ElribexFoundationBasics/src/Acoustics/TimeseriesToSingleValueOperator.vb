Imports System.ComponentModel

Namespace Acoustics


    Public MustInherit Class TimeseriesToSingleValueOperator
        Implements ITimeseriesToSingleValueOperator


        ''' <summary>
        ''' Type of the time filter used for this value
        ''' </summary>
        Public ReadOnly Property TimeFilterType As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                ' Returns the concrete subclass type, for example EventLevel, not this base.
                Return Me.GetType
            End Get
        End Property


        ''' <summary>
        ''' Time Filter of the A-level
        ''' </summary>
        Public MustOverride ReadOnly Property TimeFilterEnum As Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum

        ''' <summary>
        ''' Time Filter of the A-level
        ''' </summary>
        Public MustOverride ReadOnly Property TimeFilterName As String Implements ITimeseriesToSingleValueOperator.TimeFilterName

        ''' <summary>
        ''' Corresponding symbol for the time filter (not necessarily the same as in enum)
        ''' </summary>
        Public MustOverride ReadOnly Property TimeFilterSymbol As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol


        ''' <summary>
        ''' The members have no explicit values, so X = 0, Eq = 1 and so on. Inserting or reordering
        ''' members changes the numbers of stored values. Unlike FrequencyWeighting, 0 is a valid
        ''' member here.
        ''' </summary>
        Public Enum Leveltype
            X
            Eq
            Slow
            Fast
            Impuls
            Peak
            SMax
            Fmax
            Imax
        End Enum


    End Class


End Namespace
