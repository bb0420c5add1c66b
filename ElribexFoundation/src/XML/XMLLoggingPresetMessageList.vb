' Identifiers of preset XML logging messages, one member per message. unset is 0, so a field of
' this type that was never assigned holds unset rather than any real message.
Namespace XML


    Public Enum XMLLoggingPresetMessageList
        unset
        KatalogUndefiniert
        KatalogNichtComplilierbar
        ElementNichtWohlDefiniert
        ElementNichtGefunden
        LesenXMLDatei
        SchreibenXMLDatei
        FehlerBeimLesen
        FehlerBeimSchreiben
        KeinEndTag
        ErzeugenDefaultElement
        UngueltigeDateiAktion
        Beginn
        Ende
        ElementDefinition
        DateiValidierung
        DateiNichVerfügbar
        DateiNichtValide
    End Enum

End Namespace
