Imports System.ComponentModel

''' <summary>
''' A status for existing content
''' </summary>
Public Enum Boolean3
    [True] = -1
    [False] = 0
    Undefined = 1
End Enum


' Decorator without type constraint 
Public Interface IDecorator_Named(Of T)
    Property CoreObject As T
    Property NamingObject As Bare_NamingObject
End Interface

Public Interface IDecorator(Of T)
    Property CoreObject As T
End Interface

''' <summary>
''' Decorator with a second access type
''' </summary>
''' <typeparam name="T1"></typeparam>
''' <typeparam name="T2"></typeparam>
Public Interface IDecorator(Of T1, T2)
    Inherits IDecorator(Of T1)
    Property CoreObject2 As T2
End Interface

''' <summary>
''' Decorator with a third access type
''' </summary>
''' <typeparam name="T1"></typeparam>
''' <typeparam name="T2"></typeparam>
''' <typeparam name="T3"></typeparam>
Public Interface IDecorator(Of T1, T2, T3)
    Inherits IDecorator(Of T1, T2)
    Property CoreObject3 As T3
End Interface

#Region "Support routines for sensitive property change with"

Public Interface ISuspendableNotifyPropertyChanged
    Inherits INotifyPropertyChanged
    Sub SuspendNotifications()
    Sub ResumeNotifications()
    Sub ResumeNotificationsWithNotification(propertyName As String)
    Sub ResumeNotificationsWithNotifications(propertyNames As IReadOnlyCollection(Of String))
End Interface


#End Region

#Region "old style clone support"

''' <summary>
''' A general clone interface
''' must be implemented whenever a typed clone operator is necessary
''' and thus the clone problem to objects occurs.
''' </summary>
''' <remarks></remarks>
Public Interface IDeepCloneable(Of T)
    Inherits ICloneable

    ''' <summary>
    ''' Returns a deep copy of the original object including all property values
    ''' and event definition
    ''' </summary>
    ''' <returns>a deep copy of the original object including all property values
    ''' and event definition</returns>
    ''' <remarks></remarks>
    Function DeepCopy() As T

End Interface

#End Region

''' <summary>
''' A general clone interface
''' must be implemented whenever a typed clone operator is necessary
''' and thus the clone problem to objects occurs.
''' Newer modern approach
''' </summary>
''' <remarks></remarks>
Public Interface IDeepCloneAndDeepCopy
    Inherits ICloneable
    Sub DeepCopyInPlace(ByVal target As Object)
End Interface


Public Interface IDeepCloneAndDeepCopy(Of T)
    Inherits IDeepCloneable(Of T), IDeepCloneAndDeepCopy

    Shadows Sub DeepCopyInPlace(ByVal target As T)

End Interface

#Region "Basic Interfaces for Status Report and Naming"

Public Interface INamed_readonly

    ''' <summary>
    ''' the simple immutable name
    ''' </summary>
    ''' <returns></returns>
    ReadOnly Property Name As String

End Interface

Public Interface ILabel
    Property Name As String
    Property Description As String
    Property Remark As String
    Function ToString() As String
End Interface

Public Interface IBaseClass

    Event PropertyChangeRejected(ByVal Source As Object, ByVal Message As String)
    Event ContentChanged(ByVal Source As Object)
    Event ErrorThrown(ByVal Number As Long, ByVal Message As String)
    Event MessageThrown(ByVal Number As Long, ByVal Message As String)
    Event BeforePropertyChange(ByRef Cancel As Boolean)

    ReadOnly Property SafeIndex As Long

    Property ContentChangedEventEnabled As Boolean
    Property PropertyChangeRejectedEventEnabled As Boolean
    Property ErrorThrownEventEnabled As Boolean
    Property MessageThrownEventEnabled As Boolean
    Property BeforePropertyChangeEventEnabled As Boolean

    Sub DisableAllBaseEvents()
    Sub EnableAllBaseEvents()

    Property Locked As Boolean
    Property Changed As Boolean
    Property Invalid As Boolean

    Function GetReplica() As Object

End Interface

#End Region

Public Interface IContentView
    Sub Hide()
    Sub Close()
    Sub Show()
End Interface

Public Interface IContentView(Of TContent)
    Inherits IContentView
    Sub SetContent(ByVal content As TContent)
End Interface
