Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("webMapPicture.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZenviTia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ausgabe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ausgabe", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ausgabe_Word() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ausgabe_Word", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Beenden() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Beenden", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property Zenvitia_Bild() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zenvitia_Bild", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Bild_anzeigen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Bild_anzeigen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Bild_zrücksetzen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Bild_zrücksetzen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Bilder_mit_Marker_erzeugen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Bilder_mit_Marker_erzeugen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Datei_umbenennen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Datei_umbenennen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Dateien_umbenennen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Dateien_umbenennen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Dateindatum_setzen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Dateindatum_setzen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Dateindatum_setzen_multiple() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Dateindatum_setzen_multiple", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Datum_in_EXIF_speichern() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Datum_in_EXIF_speichern", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Datum_in_EXIF_speichern_multiple() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Datum_in_EXIF_speichern_multiple", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Element_dem_Bild_zuordnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Element_dem_Bild_zuordnen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ereignis() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ereignis", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ereignis_allen_Bildern_zuordnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ereignis_allen_Bildern_zuordnen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ereignis_aus_Liste_übernehmen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ereignis_aus_Liste_übernehmen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Exif() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Exif", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_EXIF_in_Zwischenablage_kopieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_EXIF_in_Zwischenablage_kopieren", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property Zenvitia_ExternBildbetrachter() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zenvitia_ExternBildbetrachter", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_ZenviTiaEintragLöschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_ZenviTiaEintragLöschen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_GPS_übernehmen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_GPS_übernehmen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_In_EXIF_speichern() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_In_EXIF_speichern", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_In_EXIF_speichern_multiple() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_In_EXIF_speichern_multiple", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Legende() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Legende", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker_auf_Ort_setzen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker_auf_Ort_setzen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker_löschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker_löschen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker_neu() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker_neu", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker_Symbol_anzeigen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker_Symbol_anzeigen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker_Symbol_und_Text() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker_Symbol_und_Text", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Marker_Text_anzeigen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Marker_Text_anzeigen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Nummerierung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Nummerierung", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ort() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ort", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ort_allen_Bildern_zuordnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ort_allen_Bildern_zuordnen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ort_aus_Liste_übernehmen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ort_aus_Liste_übernehmen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ort_in_EXIF_speichern() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ort_in_EXIF_speichern", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Ort_in_EXIF_speichern_multiple() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Ort_in_EXIF_speichern_multiple", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property Zenvitia_Speicherdatum_Bild() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zenvitia_Speicherdatum_Bild", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property Zenvitia_Speicherdatum_Jetzt() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zenvitia_Speicherdatum_Jetzt", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_speichern() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_speichern", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Suchen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Suchen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Suchen_Anwenden() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Suchen_Anwenden", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Suchen_reset() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Suchen_reset", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Suchverzeichnis() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Suchverzeichnis", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Verzeichnis_neu_lesen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Verzeichnis_neu_lesen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Verzeichnis_Wählen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Verzeichnis_Wählen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Word_Starten() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Word_Starten", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Zuordnung_des_Ereignisses_zum_Bild_aufheben() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Zuordnung_des_Ereignisses_zum_Bild_aufheben", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Friend ReadOnly Property ZenviTia_Zuordnung_Ort_Bild_aufheben() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia_Zuordnung_Ort_Bild_aufheben", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon, ähnelt (Symbol).
        '''</summary>
        Friend ReadOnly Property ZenviTia32x32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia32x32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon, ähnelt (Symbol).
        '''</summary>
        Friend ReadOnly Property ZenviTia48x48() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTia48x48", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_160", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_192() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_192", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_20", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fomaicoans_96() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fomaicoans_96", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZenviTiaWord() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZenviTiaWord", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SplashZenviTia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SplashZenviTia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property StatusAttention() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StatusAttention", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property StatusBusy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StatusBusy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property StatusReady() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StatusReady", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property StatusStop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StatusStop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
