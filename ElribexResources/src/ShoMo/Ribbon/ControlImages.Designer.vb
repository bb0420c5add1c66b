Option Strict On
Option Explicit On


Namespace ShoMo.Ribbon
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Public Class ControlImages

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ControlImages", GetType(ControlImages).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property Abbrechen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Abbrechen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AnalyseEmissionssituationen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AnalyseEmissionssituationen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Analysieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Analysieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AnlagaAusListeWaehlen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagaAusListeWaehlen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Anlage_Schießplatz() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Anlage_Schießplatz", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AnlageNeu() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlageNeu", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Antriebsgeräusch() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Antriebsgeräusch", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AusgabeExcel() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AusgabeExcel", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AusgabeExcelEA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AusgabeExcelEA", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AusgabeWord() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AusgabeWord", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AusgabeWordEA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AusgabeWordEA", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AusgabeWordExcel() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AusgabeWordExcel", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AuswahlImmissionsortAusListe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AuswahlImmissionsortAusListe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AuswahlQuellflächeAusListe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AuswahlQuellflächeAusListe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AuswahlQuellortAusListe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AuswahlQuellortAusListe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property AuswahlQuellstreckeAusListe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AuswahlQuellstreckeAusListe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaufachlichRichtlinie() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaufachlichRichtlinie", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumGeschlossen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumGeschlossen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumGrundeinstellung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumGrundeinstellung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumMerken() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumMerken", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumOeffnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumOeffnen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumRestore() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumRestore", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumSchließen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumSchließen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BaumStart() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BaumStart", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BelegungAnsichtKalender() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BelegungAnsichtKalender", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Benutzerkennung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Benutzerkennung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Berechnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Berechnen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BerechnungStarten() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BerechnungStarten", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BerichteOrdner() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BerichteOrdner", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BerichteOrdnerLLetzte() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BerichteOrdnerLLetzte", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Betriebssituationen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Betriebssituationen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Beurteilung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Beurteilung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BeurteilungAusgabe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BeurteilungAusgabe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BewertungA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BewertungA", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BewertungC() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BewertungC", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BewertungZ() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BewertungZ", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property BildHinzufügen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BildHinzufügen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ElribexEmail() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ElribexEmail", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ElribexImInternet() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ElribexImInternet", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ElribexService() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ElribexService", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Chaser() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Chaser", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Checks() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Checks", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DateiVorschau() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DateiVorschau", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Design() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Design", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Digitalisieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Digitalisieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DIN9613Rechnung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DIN9613Rechnung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumentAnzeigen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumentAnzeigen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumenteFiltern() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumenteFiltern", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumenteNeuEinlesen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumenteNeuEinlesen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumentEntfernen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumentEntfernen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumentImportieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumentImportieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumentSuchen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumentSuchen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DokumentVerknuepfen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DokumentVerknuepfen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property DrehenUhrzeiger() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DrehenUhrzeiger", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property dwd_Wetter() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("dwd_Wetter", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Einstellungen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Einstellungen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property EinstellungenZurücksetzen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EinstellungenZurücksetzen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Einwirkungsbereiche() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Einwirkungsbereiche", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ElementCode() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ElementCode", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ElementName() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ElementName", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property EmissionssituationAuswaehlen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EmissionssituationAuswaehlen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Ersatzquellenberechnung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Ersatzquellenberechnung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ExcelArbeitsbuch() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ExcelArbeitsbuch", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ExcelTabelle() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ExcelTabelle", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property EXCELVerfügbar() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EXCELVerfügbar", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Export() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Export", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FahrzeugVorbeifahrt() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FahrzeugVorbeifahrt", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FairNoise() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FairNoise", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FeldAnalyseSzenarien() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FeldAnalyseSzenarien", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FensterSchließen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FensterSchließen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_CSV() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_CSV", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_EXL() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_EXL", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_LEI() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_LEI", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_SHO() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_SHO", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_SHOx() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_SHOx", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_TAB() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_TAB", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_TXT() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_TXT", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filetype_XML() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filetype_XML", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Filter() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Filter", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FilterFestlegen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FilterFestlegen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FlächeLöschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FlächeLöschen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Flächenschallquelle() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Flächenschallquelle", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property FlächeWiederherstellen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FlächeWiederherstellen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Geländeschirmung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Geländeschirmung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property GeräuschquelleZuordnung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GeräuschquelleZuordnung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property GitterAusblenden() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GitterAusblenden", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property GitterEinblenden() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GitterEinblenden", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property GPXAnwenden() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GPXAnwenden", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property GPXExportieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GPXExportieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property GPXÖffnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GPXÖffnen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Hintergrundprozess() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Hintergrundprozess", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property HistoryAnlegen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HistoryAnlegen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property HistoryLesen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HistoryLesen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property IconEditor() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IconEditor", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Immissionsorte() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Immissionsorte", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Import() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Import", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ImportDGMDatei() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportDGMDatei", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ImportFlure() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportFlure", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ImportHausringe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportHausringe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ImportNutzung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportNutzung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Information() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Information", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property InKontrollbuchAblegen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("InKontrollbuchAblegen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property IsolinieHinzufügen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IsolinieHinzufügen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property IsolinienLöschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IsolinienLöschen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property IsolinienStandard() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IsolinienStandard", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KalendarischeAnsicht() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KalendarischeAnsicht", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KalenderFließend() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KalenderFließend", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KalenderJahr() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KalenderJahr", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KalenderMonat() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KalenderMonat", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KalenderWoche() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KalenderWoche", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KartenAbbildung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KartenAbbildung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Konsolidieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Konsolidieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property KopieSpeichern() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("KopieSpeichern", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LabelDelete() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LabelDelete", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LabelEdit() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LabelEdit", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Lageunsicherheit() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Lageunsicherheit", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LageZruecksetzen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LageZruecksetzen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LAIObjektDuplizieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LAIObjektDuplizieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LAIObjektFromClipboard() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LAIObjektFromClipboard", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LAIObjektLoeschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LAIObjektLoeschen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LAIObjektNeu() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LAIObjektNeu", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LAIObjektToClipboard() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LAIObjektToClipboard", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LetztesLaden() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LetztesLaden", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Linienschallquelle() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Linienschallquelle", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LMR() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LMR", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property LOGDatei() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LOGDatei", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Luftabsorption() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Luftabsorption", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ManagementNeuBerechnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ManagementNeuBerechnen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property MarkerAnzeigen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MarkerAnzeigen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property MessdatenImportieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MessdatenImportieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Messen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Messen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property MeteoR() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MeteoR", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationJahrMinus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationJahrMinus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationJahrPlus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationJahrPlus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationMonatMinus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationMonatMinus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationMonatPlus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationMonatPlus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationTagMinus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationTagMinus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationTagPlus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationTagPlus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationWocheMinus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationWocheMinus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NavigationWochePlus() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavigationWochePlus", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NeuesGrid() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NeuesGrid", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NutzungAusschalten() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NutzungAusschalten", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property NutzungEinschalten() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NutzungEinschalten", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PackenFuerEMail() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PackenFuerEMail", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PPM() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PPM", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Prognostizieren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Prognostizieren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Promille() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Promille", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ProMoBw() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ProMoBw", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ProMoBwReset() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ProMoBwReset", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PROPPERDateien() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PROPPERDateien", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Prozent() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Prozent", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Punkteliste() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Punkteliste", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PunkteLöschenNachher() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PunkteLöschenNachher", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PunkteLöschenVorher() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PunkteLöschenVorher", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PunkteVereinfachen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PunkteVereinfachen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property PunktLöschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PunktLöschen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Punktschallquelle() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Punktschallquelle", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Quota() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Quota", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Rasterdecke() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Rasterdecke", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ReadMeFile() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ReadMeFile", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ReihenfolgeUmkehren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ReihenfolgeUmkehren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Reservierung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Reservierung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Richtwert() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Richtwert", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Rollgeräusch() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Rollgeräusch", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Save() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Save", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property SchreibschutzAufheben() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SchreibschutzAufheben", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property SchreibschutzEinschalten() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SchreibschutzEinschalten", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ShoMo() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ShoMo", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ShoMoDoc() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ShoMoDoc", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ShoMoFolder() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ShoMoFolder", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ShoMoProgrammIcon() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ShoMoProgrammIcon", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Sperren() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Sperren", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property SperrenAufheben() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SperrenAufheben", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property SperrenTemporaer() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SperrenTemporaer", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Suchen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Suchen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property SuchenNachOben() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SuchenNachOben", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property SuchenNachUnten() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SuchenNachUnten", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property TabelleAll2Clipborad() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleAll2Clipborad", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property TabelleDrucken() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleDrucken", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property TabelleNeuAufbauen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleNeuAufbauen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property TabelleVisible2Clipborad() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleVisible2Clipborad", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Testaufgabe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Testaufgabe", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Truppenübungsplatz() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Truppenübungsplatz", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property TutorialDownload() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TutorialDownload", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Übernehmen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Übernehmen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Übungsplatzanlagen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Übungsplatzanlagen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Verschieben() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Verschieben", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property VerzeichnisÖffnen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("VerzeichnisÖffnen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Vorbelastung() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Vorbelastung", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property VorbelastungEinstellen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("VorbelastungEinstellen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property VorkonfliktLöschen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("VorkonfliktLöschen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Vorsorge() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Vorsorge", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property WaveEditor() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WaveEditor", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property WAVLoadChannel1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WAVLoadChannel1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property WAVLoadChannel2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WAVLoadChannel2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property WerteUebertragen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WerteUebertragen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Wind() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Wind", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property WordVerfügbar() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WordVerfügbar", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property XMLAnzeigen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("XMLAnzeigen", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ZellenEnitrag() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZellenEnitrag", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ZentrierenAufABP() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZentrierenAufABP", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ZentrierenAufImmissionsort() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZentrierenAufImmissionsort", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ZentrierenAufQuelle() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZentrierenAufQuelle", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property ZurücksetzenAllgemein() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZurücksetzenAllgemein", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Zwischenablage_Copy() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zwischenablage_Copy", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Public Shared ReadOnly Property Zwischenablage_Paste() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Zwischenablage_Paste", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property
    End Class
End Namespace
