' Collects the assemblies the running application depends on and shows them in the grdInfo grid,
' either as a flat table of assemblies or as a collapsible tree of known packages with
' description, authors, owner, licence and link. GetInfo fills ReferenceList once, on first use,
' by walking the references of every assembly loaded in the current domain through the recursive
' AddNewReference. Both Show methods call GetInfo first and then read the sorted list.
' ShowPackages maps each assembly name to one Package record through GetPackage, which reads the
' Packages dictionary that ReadKnownPackages fills, so that table must be filled before
' ShowPackages runs. Both Show methods clear and rebuild the same grid, so whichever ran last
' decides what is shown.
Imports Elribex.Foundation.Basics
Imports System.Windows.Forms

''' <summary>
''' Holds the reference cache and the package table as instance state. Both Show methods draw into
''' the grid member grdInfo and fully reset it each time.
''' </summary>
Public Class AppDeepInfo

    ''' <summary>
    ''' Assemblies referenced by the application
    ''' </summary>
    Private ReferenceList As SortedDictionary(Of String, System.Reflection.AssemblyName)
    ''' <summary>
    ''' Known packages and libraries
    ''' </summary>
    Private Packages As SortedDictionary(Of String, Package)

    ''' <summary>
    ''' Plain record of display texts for one package. Every field starts as an empty string, so a
    ''' field left unset shows as an empty cell in ShowPackages rather than Nothing.
    ''' </summary>
    Private Class Package
        Public Name As String = ""
        Public Description As String = ""
        Public Authors As String = ""
        Public Owner As String = ""
        Public Licence As String = ""
        Public Link As String = ""
    End Class

    ''' <summary>
    ''' Builds one Package per known library and adds it under its Name. Packages must already exist
    ''' before this runs, and it may run only once per instance, because Add throws
    ''' ArgumentException on a name already present. Descriptions and licences may span several
    ''' lines joined with vbCrLf, but ShowPackages reflows only the description.
    ''' </summary>
    Private Sub ReadKnownPackages()
        Dim _p As Package = Nothing
        Dim _s As String = ""

        ' Package
        _p = New Package
        With _p
            .Name = "Elribex Foundation"
            '
            _s = "Die Elribex Foundation ist Bestandteil jeder Elribex Software." & vbCrLf
            _s &= "Zu den Bestandteilen der Foundation gehören Klassenbibliotheken," &
                  " die grundlegende Prozeduren zu Berechnungen und zur Ergebnisdarstellung" &
                  " aus den Bereichen Physik, Akustik, Signalverarbeitung, Datenverwaltung usw. bereitstellen."
            .Description = _s
            '
            .Authors = "Elribex Team"
            '
            .Owner = "Elribex Consult GmbH"
            '
            .Licence = "Die Elribex Foundation wird zusammen mit Elribex Software ausgeliefert. Eine Verwendung auch von Teilen der Foundation in anderen Programmen ist nicht gestattet."
            '
        End With
        ' The key is taken from the Name just set, so renaming an entry also changes the key that
        ' GetPackage must use.
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = "Elribex MisData"
            .Description = "Schnittstellen zur Datenbank MisData der Musterbehörde"
            .Authors = "Elribex Team"
            .Owner = "Musterministerium"
            .Licence = "Elribex MisData ist eine properitäre Software Bibliothek, " & _
                "die nur mit besondere Erlaubnis der Musterbehörde außerhalb von Elribex Software verwendet werden darf."
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = "Elribex LAIGuideLine"
            .Description = "LAIGuideLine stellt Prozeduren für die Unsetzung des Regelwerks LeitGeStand (Leitfaden für die Genehmigung von Standortschießanlagen) zur Verfügung."
            .Authors = "Elribex Team"
            .Owner = "Musterministerium"
            .Licence = "Elribex LAIGuideLine ist eine properitäre Software Bibliothek."
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            ' This entry is also the fallback in GetPackage for every assembly name that matches
            ' no other case. Removing or renaming it makes GetPackage throw for such names.
            .Name = ".NET Framework"
            _s = "Das .NET Framework ist ein Teil von Microsofts Software-Plattform .NET." & vbCrLf
            _s &= "Zu den Bestandteilen zählen einerseits Entwicklungswerkzeuge und Schnittstellen sowie verschiedene Klassenbibliotheken (d. h. vom Anwendungsentwickler verwendbare Standardimplementierungen häufig benötigter Datenstrukturen und Algorithmen, bspw. zum Dateizugriff, zur Netzwerkkommunikation, zum Zugriff auf Datenbanken oder zur Darstellung grafischer Benutzeroberflächen etc.)." & vbCrLf
            .Description = _s
            '
            .Authors = "Microsoft"
            '
            .Licence = "Bestandteil des Betriebssystem"
            '
            .Owner = "Mircrosoft"
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = ".NET Core"
            .Description = ".Net Core ist eine freie und quelloffene Software-Plattform (innerhalb) der .NET-Plattform, die zur Entwicklung und Ausführung von Anwendungsprogrammen dient und unter der Koordination von Microsoft entwickelt wird."
            '
            .Authors = "Microsoft und andere"
            '
            .Licence = "Erweiterung des Betriebssystem"
            '
            .Owner = "Open Source"
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            ' GetPackage sends every assembly name containing gmap to this key.
            .Name = "GMap.Net.WinForms"
            _s = "GMap.NET Windows Forms & Presentation is an excellent open source, powerful, free and cross-platform .NET control. Allows the use of routing, geocoding, directions and maps from Google, Yahoo!, Bing, OpenStreetMap, ArcGIS, Pergo, SigPac, Yendux, Mapy.cz, Maps.lt, iKarte.lv, NearMap, HereMap, CloudMade, WikiMapia, MapQuest and many more." & vbCrLf
            .Description = _s
            '
            .Authors = "Alex Beispiel"
            '
            _s = "Alex Beispiel edited this page on 30 Mar 2018 · 5 revisions" & vbCrLf
            _s &= "CopyRight(c) MainSoft Technology 2016" & vbCrLf
            _s &= "WARNING:    This software can access some map providers And may viotile their Terms Of Service, you use it at your own risk, Nothing Is forcing you to accept this Source itself Is legal!" & vbCrLf
            _s &= "Permission Is hereby granted, free Of charge, to any person obtaining a copy of this software And associated documentation files (the 'Software'), to deal in the Software without restriction, including without limitation the rights to use, copy, modify, merge, publish, distribute, sublicense, And/Or sell copies of the Software, And to permit persons to whom the Software Is furnished to do so, subject to the following conditions" & vbCrLf
            _s &= "The above copyright notice And this permission notice shall be included in all copies Or substantial portions of the Software." & vbCrLf
            _s &= "THE SOFTWARE Is PROVIDED 'As Is', WITHOUT WARRANTY Of ANY KIND, EXPRESS Or IMPLIED, INCLUDING BUT Not LIMITED To THE WARRANTIES Of MERCHANTABILITY, FITNESS For A PARTICULAR PURPOSE And NONINFRINGEMENT. In NO Event SHALL THE AUTHORS Or COPYRIGHT HOLDERS BE LIABLE For ANY CLAIM, DAMAGES Or OTHER LIABILITY, WHETHER In AN ACTION Of CONTRACT, TORT Or OTHERWISE, ARISING FROM, OUT OF Or IN CONNECTION WITH THE SOFTWARE Or THE USE Or OTHER DEALINGS IN THE SOFTWARE."
            '
            .Licence = _s
            '
            .Owner = "MainSoft Technology"
            '
            .Link = "https://github.com/example-maps/GMap.NET"

        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = "GMap.Net.WindowsForms"
            _s = "GMap.NET is great and Powerful, Free, cross platform, open source .NET control. Enable use routing, geocoding and maps from Google, Yahoo!, Bing, OpenStreetMap, ArcGIS, Pergo, SigPac, Yandex, Mapy.cz in Windows Forms & Presentation, supports caching and runs on windows mobile!"
            .Description = _s
            '
            .Authors = "mapfan @ Beispielgruppe"
            '
            _s = "https://archive.codeplex.com/?p=greatmaps"
            .Licence = _s
            '
            .Owner = ""
            '
            .Link = "https://archive.codeplex.com/?p=greatmaps"
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = "Math.Net.Numerics"
            _s = "Math.NET Numerics aims To provide methods And algorithms For numerical computations In science, engineering And every day use. Covered topics include special functions, linear algebra, probability models, Random numbers, interpolation, integration, regression, optimization problems And more." & vbCrLf
            _s &= "Math.NET Numerics Is part Of the Math.NET initiative And Is the result Of merging dnAnalytics With Math.NET Iridium, replacing both. Available For free under the MIT/X11 License. It targets Microsoft .Net 4.0 And higher, including Mono, And .Net Standard 1.3 And higher (with builds for .Net Standard 2.0). In addition to a purely managed implementation it also supports native hardware optimization. See Platform Support for full details."
            .Description = _s
            '
            .Authors = "Chris Muster, Mark Probe, Jan Exempel"
            '
            _s = "Math.NET Numerics License (MIT/X11)" & vbCrLf
            _s &= "CopyRight(c) 2002-2020 Math.NET" & vbCrLf
            _s &= "Permission Is hereby granted, free Of charge, to any person obtaining a copy of this software And associated documentation files (the 'Software'), to deal in the Software without restriction, including without limitation the rights to use, copy, modify, merge, publish, distribute, sublicense, And/Or sell copies of the Software, And to permit persons to whom the Software Is furnished to do so, subject to the following conditions"
            _s &= "The above copyright notice And this permission notice shall be included in all copies Or substantial portions of the Software." & vbCrLf
            _s &= "THE SOFTWARE Is PROVIDED 'AS IS', WITHOUT WARRANTY Of ANY KIND, EXPRESS Or IMPLIED, INCLUDING BUT Not LIMITED To THE WARRANTIES Of MERCHANTABILITY, FITNESS For A PARTICULAR PURPOSE And NONINFRINGEMENT. In NO Event SHALL THE AUTHORS Or COPYRIGHT HOLDERS BE LIABLE For ANY CLAIM, DAMAGES Or OTHER LIABILITY, WHETHER In AN ACTION Of CONTRACT, TORT Or OTHERWISE, ARISING FROM, OUT OF Or IN CONNECTION WITH THE SOFTWARE Or THE USE Or OTHER DEALINGS IN THE SOFTWARE."
            .Licence = _s
            '
            .Owner = "Chris Muster, Mark Probe, Jan Exempel"
            '
            .Link = "https://numerics.mathdotnet.com/"
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = "Math.Net.Spatial"
            _s = "Math.NET Spatial, providing methods and algorithms for geometry computations in science, engineering and every day use. Supports .Net Framework 4.6.1 or higher and .Net Standard 2.0 or higher on Windows, Linux and Mac. This package contains strong-named assemblies for legacy use cases (not recommended)"
            .Description = _s
            '
            .Authors = "Chris Muster, Jonas Test"
            '
            _s = "Math.NET Spatial License (MIT/X11)" & vbCrLf
            _s &= "CopyRight(c) 2002-2019 Math.NET" & vbCrLf
            _s &= "Permission Is hereby granted, free Of charge, to any person obtaining a copy of this software And associated documentation files (the 'Software'), to deal in the Software without restriction, including without limitation the rights to use, copy, modify, merge, publish, distribute, sublicense, And/Or sell copies of the Software, And to permit persons to whom the Software Is furnished to do so, subject to the following conditions" & vbCrLf
            _s &= "The above copyright notice And this permission notice shall be included in all copies Or substantial portions of the Software." & vbCrLf
            _s &= "THE SOFTWARE Is PROVIDED 'AS IS', WITHOUT WARRANTY Of ANY KIND, EXPRESS Or IMPLIED, INCLUDING BUT Not LIMITED To THE WARRANTIES Of MERCHANTABILITY, FITNESS For A PARTICULAR PURPOSE And NONINFRINGEMENT. In NO Event SHALL THE AUTHORS Or COPYRIGHT HOLDERS BE LIABLE For ANY CLAIM, DAMAGES Or OTHER LIABILITY, WHETHER In AN ACTION Of CONTRACT, TORT Or OTHERWISE, ARISING FROM, OUT OF Or IN CONNECTION WITH THE SOFTWARE Or THE USE Or OTHER DEALINGS IN THE SOFTWARE."
            .Licence = _s
            '
            .Owner = "Chris Muster, Jonas Test"
            '
            .Link = "https://spatial.mathdotnet.com/"
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            .Name = "FluentFTP"
            _s = "An FTP and FTPS client for .NET & .NET Standard, optimized for speed. Provides extensive FTP commands, File uploads/downloads, SSL/TLS connections, Automatic directory listing parsing, File hashing/checksums, File permissions/CHMOD, FTP proxies, FXP support, UTF-8 support, Async/await support, Powershell support and more. Written entirely in C#, without any external refrences"
            .Description = _s
            '
            .Authors = "Sam Vorlage"
            '
            _s = "CopyRight(c) 2015 Sam Vorlage And FluentFTP Contributors" & vbCrLf
            _s &= "Permission Is hereby granted, free Of charge, to any person obtaining a copy of this software And associated documentation files (the 'Software'), to deal in the Software without restriction, including without limitation the rights to use, copy, modify, merge, publish, distribute, sublicense, And/Or sell copies of the Software, And to permit persons to whom the Software Is furnished to do so, subject to the following conditions" & vbCrLf
            _s &= "The above copyright notice And this permission notice shall be included in all copies Or substantial portions of the Software." & vbCrLf
            _s &= "THE SOFTWARE Is PROVIDED 'AS IS', WITHOUT WARRANTY Of ANY KIND, EXPRESS Or IMPLIED, INCLUDING BUT Not LIMITED To THE WARRANTIES Of MERCHANTABILITY, FITNESS For A PARTICULAR PURPOSE And NONINFRINGEMENT. In NO Event SHALL THE AUTHORS Or COPYRIGHT HOLDERS BE LIABLE For ANY CLAIM, DAMAGES Or OTHER LIABILITY, WHETHER In AN ACTION Of CONTRACT, TORT Or OTHERWISE, ARISING FROM, OUT OF Or IN CONNECTION WITH THE SOFTWARE Or THE USE Or OTHER DEALINGS IN THE SOFTWARE."
            .Licence = _s
            .Owner = ""
            .Link = "https://github.com/example-ftp/FluentFTP/blob/master/LICENSE.TXT"
        End With
        Packages.Add(_p.Name, _p)
        '
        ' Package
        _p = New Package
        With _p
            ' GetPackage selects this entry for any name containing c1., which also covers the
            ' grid assemblies this class draws with.
            .Name = "ComponentOne"
            _s = "WinForms UI Controls for Enterprise Apps" & vbCrLf
            _s &= " Studio for WinForms besteht aus mehr als sechzig firmentauglichen .NET-Komponenten, darunter Komponenten für Raster, Tabellen, Berichte, Pläne, Menüs, Symbolleisten, Ribbons, Dateneingabe und Validierung, Export/Import und vieles mehr. Studio for WinForms ermöglicht Ihnen durch umfangreiche Entwurfszeit-Unterstützung, einschließlich Assistenten, Entwurfsprogrammen und SmartTags, innovative Benutzeroberflächen und fortschrittliche Anwendungen mit weniger Programmierleistung und Zeitaufwand als je zuvor zu erstellen. Profitieren Sie von neuen, bisher unbekannten Möglichkeiten für die Erstellung übersichtlicher UIs und die Anzeige unternehmenskritischer Daten."
            .Description = _s
            '
            .Authors = "ComponentOne"
            '
            _s = "Bereitgestellt über die Distribution-Licence der Entwickler-Lizenz der Elribex Consult GmbH" & vbCrLf
            .Licence = _s
            '
            .Owner = "GrapeCity"
            '
            .Link = "https://www.grapecity.com/componentone"
        End With
        Packages.Add(_p.Name, _p)
        '
    End Sub

    ''' <summary>
    ''' Adds every assembly referenced by Assembly to ReferenceList, then loads each newly added one
    ''' and recurses into it, so the list ends up holding the transitive closure of references. The
    ''' assembly passed in is not itself added, only what it references. A Nothing argument does
    ''' nothing, and the result is True in every case.
    ''' </summary>
    Private Function AddNewReference(ByVal Assembly As System.Reflection.Assembly) As Boolean
        Dim _a() As System.Reflection.AssemblyName
        '
        If Assembly IsNot Nothing Then
            ' Hinzufügen
            _a = Assembly.GetReferencedAssemblies
            For Each n In _a
                ' Checking the key first is what ends the recursion. Each name is handled once, so
                ' shared dependencies and circular references do not loop.
                If Not ReferenceList.ContainsKey(n.Name) Then
                    Try
                        ' The name is added before loading, so a reference whose load fails still
                        ' appears in the list, but the references behind it are not walked. Any
                        ' exception from Add, Load or the recursive call is dropped by the empty
                        ' Catch, and the loop continues with the next name.
                        ReferenceList.Add(n.Name, n)
                        ' Loads by simple name only, not by the full name with version, so further
                        ' walking follows whatever version the domain resolves for that name.
                        Dim _asm As System.Reflection.Assembly = AppDomain.CurrentDomain.Load(n.Name)
                        AddNewReference(_asm)
                    Catch
                    End Try
                End If
            Next
        End If
        '
        Return True
    End Function

    ''' <summary>
    ''' Builds ReferenceList lazily. The first call walks every assembly already loaded in the
    ''' current domain; later calls return at once and reuse the list, so assemblies loaded after
    ''' the first call are not picked up. Because the walk starts from references, a loaded assembly
    ''' appears only if some walked assembly references it.
    ''' </summary>
    Private Sub GetInfo()
        '
        If ReferenceList Is Nothing Then
            ReferenceList = New SortedDictionary(Of String, System.Reflection.AssemblyName)
            Dim _a() As System.Reflection.Assembly = AppDomain.CurrentDomain.GetAssemblies
            For Each a In _a
                AddNewReference(a)
            Next a
            Dim _s() As String = ReferenceList.Keys.ToArray
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Rebuilds grdInfo as a four-column table: one header row, then one row per entry of
    ''' ReferenceList in key order. Redraw is switched off while rows are added and back on at the
    ''' end, so the grid paints once.
    ''' </summary>
    Public Sub ShowAssemblies()
        Call GetInfo()
        '
        Dim _r As C1.Win.C1FlexGrid.Row = Nothing
        Dim _x As Integer = 0
        '
        With grdInfo
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            .AutoClipboard = True
            .AutoResize = True
            '
            .Redraw = False
            .Clear()
            ' Setting the row count to zero after Clear drops all rows, so the header added next
            ' gets index 0.
            .Rows.Count = 0
            .Cols.Count = 4
            .ExtendLastCol = True
            '
            'headline
            _x = 0
            _r = .Rows.Add
            _r.Item(_x) = "Nr"
            _x += 1
            _r.Item(_x) = "Name"
            _x += 1
            _r.Item(_x) = "Version"
            _x += 1
            _r.Item(_x) = "Vollständige Definition"
            ' Making the header fixed and frozen keeps it in view while scrolling and separate
            ' from the data rows.
            .Rows.Fixed = 1
            .Rows.Frozen = 1
            '
            For Each _n As String In ReferenceList.Keys
                Dim _an As System.Reflection.AssemblyName = ReferenceList.Item(_n)
                ' Sources
                _r = .Rows.Add
                _x = 0
                ' The number column uses the row index. With the header at index 0, the first
                ' assembly gets 1 and the tenth gets 10, so the numbers follow the sorted order.
                _r.Item(_x) = _r.Index
                _x += 1
                _r.Item(_x) = _an.Name
                _x += 1
                _r.Item(_x) = _an.Version
                _x += 1
                _r.Item(_x) = _an.FullName
                '
            Next
            .AutoSizeCols()
            .Redraw = True
        End With
        '
    End Sub

    ''' <summary>
    ''' Rebuilds grdInfo as a tree. Each distinct package that at least one referenced assembly maps
    ''' to gets one collapsed node row with a running number and the name. It is followed by five
    ''' detail rows (description, authors, owner, licence, link), with the label in column 2 and the
    ''' text in column 3. Packages must already be filled, because GetPackage reads it with Item.
    ''' </summary>
    Public Sub ShowPackages()
        Call GetInfo()
        '
        ' Grid1
        Dim _r As C1.Win.C1FlexGrid.Row = Nothing
        Dim _p As Package = Nothing
        ' _queue remembers the package names already shown. Several assemblies can map to one
        ' package, for example every name containing c1.; without this check each of them would
        ' add its own node. _i counts the packages shown.
        Dim _queue As New List(Of String)
        Dim _i As Integer = 0
        '
        Me.Text = "Auflistung externer Programmpakete und Bibliotheken"
        '
        With grdInfo
            .Redraw = False
            .Clear()
            .Rows.Count = 0
            .Cols.Count = 4
            ' Column 1 carries the tree lines. The detail rows that follow a node row are hidden
            ' when that node is collapsed.
            .Tree.Column = 1
            .ExtendLastCol = True
            .Cols(1).Width = 200
            .Cols(2).Width = 200
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftTop
            ' Textbreite feststellen
            Dim _g As Graphics = Me.CreateGraphics
            Dim _size As Single = _g.MeasureString("Z", grdInfo.Font).Width
            _g.Dispose()
            ' _w estimates the width left for column 3 as the control width minus the other three
            ' columns. _nc is the number of characters that fit there, taking the width of Z as
            ' one character. Example: width 900, column 0 at 50 and columns 1 and 2 at 200 each
            ' give _w = 450; with Z at 8 pixels, _nc = CInt(56.25) = 56.
            Dim _w As Integer = Me.Width - .Cols(0).Width - .Cols(1).Width - .Cols(2).Width
            Dim _nc As Integer = CInt(_w / _size)
            '
            For Each _n As String In ReferenceList.Keys
                ' Keys arrive in sorted order. Node order therefore follows the first assembly,
                ' alphabetically, that maps to each package, and _i numbers the nodes 1, 2, 3 in
                ' that order.
                _p = GetPackage(_n)
                ' Only the first assembly mapping to a package adds rows; every later one mapping
                ' to the same package is skipped.
                If _p IsNot Nothing AndAlso Not _queue.Contains(_p.Name) Then
                    _i += 1
                    _queue.Add(_p.Name)
                    ' Name
                    _r = .Rows.Add
                    _r.Item(1) = _p.Name
                    _r.AllowEditing = False
                    With _r
                        .IsNode = True
                        .Node.Level = 1
                        .Node.Collapsed = True
                    End With
                    ' nummer
                    _r.Item(0) = _i.ToString
                    ' beschreibung
                    _r = .Rows.Add
                    _r.Item(2) = "Beschreibung"
                    ' Only the description is passed through GetFormattedText, with the character
                    ' count _nc from above, and only its cell gets word wrapping. The other texts
                    ' go into their cells unchanged.
                    Dim _s As String = Elribex.Foundation.Basics.StringsAndNumbers.GetFormattedText(_p.Description, _nc)
                    _r.Item(3) = _s
                    .GetCellRange(_r.Index, 3).StyleDisplay.WordWrap = True
                    ' authors
                    _r = .Rows.Add
                    _r.Item(2) = "Autor(en)"
                    _r.Item(3) = _p.Authors
                    ' owner
                    _r = .Rows.Add
                    _r.Item(2) = "Eigentümer"
                    _r.Item(3) = _p.Owner
                    ' licence
                    _r = .Rows.Add
                    _r.Item(2) = "Lizenz"
                    _r.Item(3) = _p.Licence
                    ' link
                    _r = .Rows.Add
                    _r.Item(2) = "Webseite"
                    _r.Item(3) = _p.Link
                    '
                End If
            Next
            '
            ' Ausblenden
            For Each _r In grdInfo.Rows
                If _r.IsNode Then
                    _r.Node.Expanded = False
                    _r.Node.Collapsed = True
                End If
            Next
            '
            .AutoSizeRows()
            .Redraw = True
        End With
        '
    End Sub

    ''' <summary>
    ''' Maps an assembly name to a package by case-insensitive substring tests tried in order.
    ''' Select Case True takes the first Case whose test is True, so the order decides overlaps.
    ''' Examples: C1.Win.C1FlexGrid becomes c1.win.c1flexgrid and matches c1.; System.Xml matches
    ''' none of the tests and falls to the .NET Framework entry. Every branch reads Packages with
    ''' Item, so a missing key throws instead of returning Nothing.
    ''' </summary>
    Private Function GetPackage(ByVal Name As String) As Package
        Dim _p As Package = Nothing
        Dim _id As String = LCase(Name)
        '
        Select Case True
            ' This test is tried first, so any name containing c1. goes to this entry even if it
            ' also contains one of the later strings.
            Case _id.Contains("c1.")
                _p = Packages.Item("ComponentOne")
            Case _id.Contains("gmap")
                _p = Packages.Item("GMap.Net.WinForms")
            Case _id.Contains("elribex.foundation")
                _p = Packages.Item("Elribex Foundation")
            Case _id.Contains("elribex.laiguideline")
                _p = Packages.Item("Elribex LAIGuideLine")
            Case _id.Contains("fluentftp")
                _p = Packages.Item("FluentFTP")
            Case _id.Contains("mathnet.numerics")
                _p = Packages.Item("Math.Net.Numerics")
            Case _id.Contains("mathnet.spatial")
                _p = Packages.Item("Math.Net.Spatial")
            Case _id.Contains("elribex.misdata")
                _p = Packages.Item("Elribex MisData")
            ' Any unrecognised name, including libraries that are not listed above, is reported
            ' under the .NET Framework entry.
            Case Else
                _p = Packages.Item(".NET Framework")
        End Select
        '
        Return _p
    End Function

End Class
