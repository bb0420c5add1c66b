''' <summary>
''' A directivity that a source embeds and may change; the writable side of IDirectivity_readonly.
''' </summary>
Public Interface IDirectionality
    Inherits IDirectivity_readonly
End Interface
