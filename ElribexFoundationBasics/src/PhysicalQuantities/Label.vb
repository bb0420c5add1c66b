Namespace PhysicalQuantities

    ''' <summary>
    ''' Basis object for data labeling 
    ''' </summary>
    Public Class Label

        Implements INamed_readonly, IDeepCloneAndDeepCopy(Of Label)


#Region "Constructor"

        ''' <summary>
        ''' Copy constructor
        ''' </summary>
        ''' <param name="sourceObject">Object to copy</param>
        Public Sub New(ByVal sourceObject As Label)
            ' Nothing as sourceObject raises NullReferenceException. Strings are immutable, so
            ' sharing the reference gives an independent copy.
            Me._name = sourceObject._name
        End Sub

        ''' <summary>
        ''' Standard constructor
        ''' </summary>
        ''' <param name="iname">Name of the returned object</param>
        Public Sub New(ByVal iname As String)
            Me._name = iname
        End Sub

#End Region

#Region "Fields"

        ''' <summary>
        ''' Public and writable even though Name has no setter; both DeepCopyInPlace overloads write
        ''' it directly on the target.
        ''' </summary>
        Public _name As String
#End Region

#Region "Properties"



        ''' <summary>
        ''' Text, displayed in the GUI
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public ReadOnly Property Name As String Implements INamed_readonly.Name
            Get
                Return Me._name
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Creates an independent copy of the object
        ''' </summary>
        ''' <returns>Object, typecasted from Label </returns>
        Public Overridable Function Clone() As Object Implements IDeepCloneAndDeepCopy(Of Label).Clone
            ' Delegates to DeepCopy, so a subclass that overrides DeepCopy also changes what Clone
            ' returns.
            Return Me.DeepCopy()
        End Function

        ''' <summary>
        ''' Creates an independent copy of the object
        ''' </summary>
        ''' <returns>Deep copy of the object</returns>
        Public Overridable Function DeepCopy() As Label Implements IDeepCloneAndDeepCopy(Of Label).DeepCopy
            If Not TypeOf Me Is Label Then
                Throw New System.Exception("wrong DeepCopy called")
            End If
            ' This always builds a plain Label. A subclass that does not override DeepCopy gets a
            ' Label back, without its own fields.
            Dim localDeepCopy As New Label(Me)
            Return localDeepCopy
        End Function

        ''' <summary>
        ''' Creates an independent copy of the object
        ''' </summary>
        ''' <param name="target">Target object</param>
        Public Sub DeepCopyInPlace(ByVal target As Label) Implements IDeepCloneAndDeepCopy(Of Label).DeepCopyInPlace
            ' A Nothing target is ignored silently.
            If target Is Nothing Then
                Exit Sub
            End If
            target._name = Me._name
        End Sub

        ''' <summary>
        ''' Creates an independent copy of the object
        ''' </summary>
        ''' <param name="target">Target object</param>
        Public Sub DeepCopyInPlace(ByVal target As Object)
            ' A non-Label target throws InvalidCastException here. Nothing casts to Nothing and
            ' throws below, unlike the typed overload, which returns silently.
            Dim cast_target As Label = CType(target, Label)
            If cast_target Is Nothing Then
                Throw New System.Exception("wrong DeepCopy called")
            End If
            cast_target._name = Me._name
        End Sub


#End Region

    End Class


End Namespace
