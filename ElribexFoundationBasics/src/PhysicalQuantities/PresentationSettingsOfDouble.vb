Namespace PhysicalQuantities

    ''' <summary>
    ''' Display settings for Double values: the unit and label kept by PresentationSettingsBase plus
    ''' a .NET numeric format string.
    ''' </summary>
    Public Class PresentationSettingsOfDouble

        Inherits PresentationSettingsBase


        Implements IDeepCloneAndDeepCopy(Of PresentationSettingsOfDouble)

        ''' <summary>
        ''' Default format string for double value numers
        ''' </summary>
        Public Const DefaultFormat As String = "######0.##"

#Region "Constructor"


        ''' <summary>
        ''' Copy constructor
        ''' </summary>
        ''' <param name="sourceObject">Object to copy</param>
        Public Sub New(ByVal sourceObject As PresentationSettingsOfDouble)
            ' The cast selects the base copy constructor. sourceObject is read again on the next
            ' line, so Nothing is not accepted.
            MyBase.New(CType(sourceObject, PresentationSettingsBase))
            Me.ActiveFormat = sourceObject.ActiveFormat
        End Sub

        ''' <summary>
        ''' Basic constructor
        ''' </summary>
        ''' <param name="activeUnit">Active unit</param>
        ''' <param name="name">Label name</param>
        ''' <param name="activeFormat">Number format string</param>
        Public Sub New(ByVal activeUnit As Units.UnitsEnum, ByVal name As String, Optional ByVal activeFormat As String = "######0.##")
            ' This literal default must stay equal to DefaultFormat, or objects built here and the
            ' property initializer would start from different formats.
            MyBase.New(activeUnit, name)
            ' With the default "######0.##", 1234.5678 shows as "1234.57", 3 as "3" and 0.5 as
            ' "0.5". Passing Nothing stores Nothing, replacing the DefaultFormat initializer.
            Me.ActiveFormat = activeFormat
        End Sub

        ''' <summary>
        ''' Basic constructor
        ''' </summary>
        ''' <param name="activeUnit">Active unit</param>
        ''' <param name="label">Label object</param>
        ''' <param name="activeFormat">Number format string</param>
        Public Sub New(ByVal activeUnit As Units.UnitsEnum, ByVal label As Label, Optional ByVal activeFormat As String = "######0.##")
            MyBase.New(activeUnit, label)
            Me.ActiveFormat = activeFormat
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Active format for for diplay purposes
        ''' </summary>
        ''' <value>Format string (beeing compatible to the .NET formatting scheme)</value>
        ''' <returns>Format string (beeing compatible to the .NET formatting scheme)</returns>
        Public Property ActiveFormat As String = DefaultFormat

#End Region

#Region "Methods"

        ''' <summary>
        ''' Creates an independent copy of the object
        ''' </summary>
        ''' <returns>Deep copy of the object</returns>
        Public Overloads Function DeepCopy() As PresentationSettingsOfDouble Implements IDeepCloneAndDeepCopy(Of PresentationSettingsOfDouble).DeepCopy
            If Not TypeOf Me Is PresentationSettingsOfDouble Then
                Throw New System.Exception("wrong DeepCopy called")
            End If
            Dim localDeepCopy As New PresentationSettingsOfDouble(Me)
            Return localDeepCopy
        End Function

        ''' <summary>
        ''' Creates an independent copy of the object
        ''' </summary>
        ''' <param name="target">Target object</param>
        Public Overloads Sub DeepCopyInPlace(ByVal target As PresentationSettingsOfDouble) Implements IDeepCloneAndDeepCopy(Of PresentationSettingsOfDouble).DeepCopyInPlace
            ' A Nothing target is ignored silently, as in Label.
            If target Is Nothing Then
                Exit Sub
            End If
            ' Base fields are copied first through the base overload that takes
            ' PresentationSettingsBase; this class adds only ActiveFormat.
            MyBase.DeepCopyInPlace(CType(target, PresentationSettingsBase))
            target.ActiveFormat = Me.ActiveFormat
        End Sub


#End Region

    End Class

End Namespace
