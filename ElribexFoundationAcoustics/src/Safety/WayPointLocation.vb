' Where a path waypoint lies: unknown by default, on a reflector, source or receiver.
Namespace Safety
Public Enum WayPointLocation
    unknown
    OnReflector
    IsSource
    IsReceiver
End Enum
End Namespace
