''' <summary>
''' Wraps a Vector_of_Double_Data object and adds bounds-checked element access, text output and
''' deep copying. The constructors taking makecopy either copy the given data object or share it, so
''' vectors built with makecopy False change together. Clone and DeepCopy both go through the
''' copying constructor, while DeepCopyInPlace overwrites the data array of an existing target.
''' </summary>
Public Class VectorOfDouble
    Implements IVectorOfDoubles
    Implements ICloneable
    Implements Foundation.Basics.IDeepCloneAndDeepCopy(Of VectorOfDouble)
    Protected internal As BaseTypes.Vector_of_Double_Data
    Public Sub New(in_v As VectorOfDouble, makecopy As Boolean)
        If makecopy Then
            internal = New BaseTypes.Vector_of_Double_Data(in_v.internal, True)
        Else
            internal = in_v.internal
        End If
    End Sub

    Public Sub New(in_internal As BaseTypes.Vector_of_Double_Data, makecopy As Boolean)
        If makecopy Then
            internal = New BaseTypes.Vector_of_Double_Data(in_internal, True)
        Else
            internal = in_internal
        End If
    End Sub

    Public Sub New(in_n As Integer)
        internal = New BaseTypes.Vector_of_Double_Data(in_n)
    End Sub

    Public Sub New(in_data() As Double)
        internal = New BaseTypes.Vector_of_Double_Data(in_data, False)
    End Sub

    Public ReadOnly Property GetInternal As BaseTypes.Vector_of_Double_Data
        Get
            Return internal
        End Get
    End Property

    Public ReadOnly Property Count As Integer Implements IVectorOfDoubles_readonly.Count
        Get
            Return internal.l
        End Get
    End Property

    Public Property Data As Double() Implements IVectorOfDoubles.Data
        Get
            Return internal.Data
        End Get
        Set(value As Double())
            internal.Data = value
        End Set
    End Property

    ''' <summary>
    ''' Out-of-range indexes do not throw: reading returns NaN and writing is ignored. For example,
    ''' with three elements Val(3) gives NaN.
    ''' </summary>
    Default Public Property Val(ByVal index As Integer) As Double Implements IVectorOfDoubles_readonly.Val
        Get
            If index >= 0 And index < Count Then
                Return internal.data(index)
            Else
                Return Double.NaN
            End If
        End Get
        Set(value As Double)
            If index >= 0 And index < Count Then
                internal.data(index) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Formats as "( 1 , 2 , 3 )", and an empty array gives "(  )".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim tmp As String = "( "
        For i As Integer = 0 To internal.data.Count - 1
            If i > 0 Then tmp += " , "
            tmp += internal.data(i).ToString()
        Next
        tmp += " )"
        Return tmp
    End Function

#Region "TypeSafeDeepcopy"
    Public Overridable Sub DeepCopyInPlace(target As Object) Implements Foundation.Basics.IDeepCloneAndDeepCopy.DeepCopyInPlace
        ' Nothing, or any object that is not a VectorOfDouble, raises NotSupportedException.
        If target IsNot Nothing And TypeOf target Is VectorOfDouble Then
            Call Me.DeepCopyInPlace(CType(target, VectorOfDouble))
        Else
            Throw New NotSupportedException
        End If
    End Sub
    Public Sub DeepCopyInPlace(target As VectorOfDouble) Implements Foundation.Basics.IDeepCloneAndDeepCopy(Of VectorOfDouble).DeepCopyInPlace
        ' Allocates a fresh array inside the target's data object, so vectors sharing that object
        ' see the copy too. An empty or missing source array sets the target's array to Nothing.
        If internal.Data IsNot Nothing AndAlso internal.Data.Length > 0 Then
            ReDim target.internal.data(0 To internal.Data.Length - 1)
            internal.Data.CopyTo(target.internal.data, 0)
        Else
            target.internal.data = Nothing
        End If
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return Me.DeepCopy
    End Function
    ''' <summary>
    ''' Builds a plain VectorOfDouble, so a derived type that does not override this method clones
    ''' to the base type.
    ''' </summary>
    Public Overridable Function DeepCopy() As VectorOfDouble Implements Foundation.Basics.IDeepCloneAndDeepCopy(Of VectorOfDouble).DeepCopy
        Return New VectorOfDouble(Me, True)
    End Function
#End Region

End Class
