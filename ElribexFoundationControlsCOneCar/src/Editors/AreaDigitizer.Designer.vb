Imports C1.Win.Ribbon

Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AreaDigitizer
    Inherits ccBaseRibbonForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AreaDigitizer))
        Dim MapLabeling1 As Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.MapLabeling = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.MapLabeling()
        Me.C1Ribbon1 = New C1.Win.Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.Ribbon.RibbonQat()
        Me.tabArea = New C1.Win.Ribbon.RibbonTab()
        Me.RibbonGroup1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutAccept = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutCancel = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpMapCurrentCoordinates1 = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtLongitude1 = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtLatitude1 = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator11 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtEasting1 = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtNorthing1 = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator21 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel12 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribtxtUTMMessage1 = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpMapCurrentCoordinates = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtLongitude = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtLatitude = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator1 = New C1.Win.Ribbon.RibbonSeparator()
        Me.ribtxtEasting = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtNorthing = New C1.Win.Ribbon.RibbonTextBox()
        Me.RibbonSeparator2 = New C1.Win.Ribbon.RibbonSeparator()
        Me.RibbonLabel1 = New C1.Win.Ribbon.RibbonLabel()
        Me.ribtxtUTMMessage = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpProperties = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtArea = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtCircumference = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtAirLineLength = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtRouteLength = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtDirection = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtDirectionDeltaLeft = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtDirectionDeltaRight = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpReferencePoint = New C1.Win.Ribbon.RibbonGroup()
        Me.ribtxtDistanceReReferenceX = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtDistanceReReferenceY = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribtxtDistanceReReference = New C1.Win.Ribbon.RibbonTextBox()
        Me.ribgrpAreas = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutAreaDelete = New C1.Win.Ribbon.RibbonButton()
        Me.ribtogNewArea = New C1.Win.Ribbon.RibbonToggleButton()
        Me.ribbutAreaReset = New C1.Win.Ribbon.RibbonButton()
        Me.ribbutPointDelete = New C1.Win.Ribbon.RibbonButton()
        Me.ribgrpHelpAndInfo = New C1.Win.Ribbon.RibbonGroup()
        Me.ribbutHelp = New C1.Win.Ribbon.RibbonButton()
        Me.tabMap = New C1.Win.Ribbon.RibbonTab()
        Me.ribgrpMapSettings = New C1.Win.Ribbon.RibbonGroup()
        Me.ribchkShowScale = New C1.Win.Ribbon.RibbonCheckBox()
        Me.ribcmbSelectMapProvider = New C1.Win.Ribbon.RibbonComboBox()
        Me.RibbonTopToolBar1 = New C1.Win.Ribbon.RibbonTopToolBar()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.c1Command1 = New C1.Win.C1Command.C1Command()
        Me.gmapMAP = New Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.ccGMAPControl()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(2156, 241)
        Me.C1Ribbon1.Tabs.Add(Me.tabArea)
        Me.C1Ribbon1.Tabs.Add(Me.tabMap)
        Me.ThemeController.SetTheme(Me.C1Ribbon1, "(default)")
        Me.C1Ribbon1.TopToolBarHolder = Me.RibbonTopToolBar1
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        '
        'RibbonBottomToolBar1
        '
        Me.RibbonBottomToolBar1.Name = "RibbonBottomToolBar1"
        '
        'RibbonConfigToolBar1
        '
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        '
        'RibbonQat1
        '
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'tabArea
        '
        Me.tabArea.Groups.Add(Me.RibbonGroup1)
        Me.tabArea.Groups.Add(Me.ribgrpMapCurrentCoordinates1)
        Me.tabArea.Groups.Add(Me.ribgrpMapCurrentCoordinates)
        Me.tabArea.Groups.Add(Me.ribgrpProperties)
        Me.tabArea.Groups.Add(Me.ribgrpReferencePoint)
        Me.tabArea.Groups.Add(Me.ribgrpAreas)
        Me.tabArea.Groups.Add(Me.ribgrpHelpAndInfo)
        Me.tabArea.Name = "tabArea"
        Me.tabArea.Text = "Flächen bearbeiten"
        '
        'RibbonGroup1
        '
        Me.RibbonGroup1.Items.Add(Me.ribbutAccept)
        Me.RibbonGroup1.Items.Add(Me.ribbutCancel)
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.RibbonGroup1.Text = "Schließen"
        '
        'ribbutAccept
        '
        Me.ribbutAccept.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutAccept.IconSet"), System.Drawing.Image)))
        Me.ribbutAccept.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutAccept.IconSet1"), System.Drawing.Image)))
        Me.ribbutAccept.Name = "ribbutAccept"
        Me.ribbutAccept.Text = "Übernehmen"
        '
        'ribbutCancel
        '
        Me.ribbutCancel.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCancel.IconSet"), System.Drawing.Image)))
        Me.ribbutCancel.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutCancel.IconSet1"), System.Drawing.Image)))
        Me.ribbutCancel.Name = "ribbutCancel"
        Me.ribbutCancel.Text = "Abbrechen"
        '
        'ribgrpMapCurrentCoordinates1
        '
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.ribtxtLongitude1)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.ribtxtLatitude1)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.RibbonSeparator11)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.ribtxtEasting1)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.ribtxtNorthing1)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.RibbonSeparator21)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.RibbonLabel12)
        Me.ribgrpMapCurrentCoordinates1.Items.Add(Me.ribtxtUTMMessage1)
        Me.ribgrpMapCurrentCoordinates1.Name = "ribgrpMapCurrentCoordinates1"
        Me.ribgrpMapCurrentCoordinates1.Text = "Position des ausgewählten Punktes WGS 84"
        '
        'ribtxtLongitude1
        '
        Me.ribtxtLongitude1.Label = "östliche Länge"
        Me.ribtxtLongitude1.LabelWidth = 75
        Me.ribtxtLongitude1.Name = "ribtxtLongitude1"
        Me.ribtxtLongitude1.ReadOnly = True
        Me.ribtxtLongitude1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtLongitude1.TextAreaWidth = 60
        '
        'ribtxtLatitude1
        '
        Me.ribtxtLatitude1.Label = "nördliche Breite"
        Me.ribtxtLatitude1.LabelWidth = 75
        Me.ribtxtLatitude1.Name = "ribtxtLatitude1"
        Me.ribtxtLatitude1.ReadOnly = True
        Me.ribtxtLatitude1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtLatitude1.TextAreaWidth = 60
        '
        'RibbonSeparator11
        '
        Me.RibbonSeparator11.Name = "RibbonSeparator11"
        '
        'ribtxtEasting1
        '
        Me.ribtxtEasting1.Label = "Ostwert"
        Me.ribtxtEasting1.LabelWidth = 75
        Me.ribtxtEasting1.Name = "ribtxtEasting1"
        Me.ribtxtEasting1.ReadOnly = True
        Me.ribtxtEasting1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtEasting1.TextAreaWidth = 70
        '
        'ribtxtNorthing1
        '
        Me.ribtxtNorthing1.Label = "Nordwert"
        Me.ribtxtNorthing1.LabelWidth = 75
        Me.ribtxtNorthing1.Name = "ribtxtNorthing1"
        Me.ribtxtNorthing1.ReadOnly = True
        Me.ribtxtNorthing1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtNorthing1.TextAreaWidth = 70
        '
        'RibbonSeparator21
        '
        Me.RibbonSeparator21.Name = "RibbonSeparator21"
        '
        'RibbonLabel12
        '
        Me.RibbonLabel12.Name = "RibbonLabel12"
        Me.RibbonLabel12.Text = "UTM Meldung"
        '
        'ribtxtUTMMessage1
        '
        Me.ribtxtUTMMessage1.Name = "ribtxtUTMMessage1"
        Me.ribtxtUTMMessage1.TextAreaWidth = 110
        '
        'ribgrpMapCurrentCoordinates
        '
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtLongitude)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtLatitude)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.RibbonSeparator1)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtEasting)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtNorthing)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.RibbonSeparator2)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.RibbonLabel1)
        Me.ribgrpMapCurrentCoordinates.Items.Add(Me.ribtxtUTMMessage)
        Me.ribgrpMapCurrentCoordinates.Name = "ribgrpMapCurrentCoordinates"
        Me.ribgrpMapCurrentCoordinates.Text = "Position Mauszeiger WGS 84"
        '
        'ribtxtLongitude
        '
        Me.ribtxtLongitude.Label = "östliche Länge"
        Me.ribtxtLongitude.LabelWidth = 75
        Me.ribtxtLongitude.Name = "ribtxtLongitude"
        Me.ribtxtLongitude.ReadOnly = True
        Me.ribtxtLongitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtLongitude.TextAreaWidth = 60
        '
        'ribtxtLatitude
        '
        Me.ribtxtLatitude.Label = "nördliche Breite"
        Me.ribtxtLatitude.LabelWidth = 75
        Me.ribtxtLatitude.Name = "ribtxtLatitude"
        Me.ribtxtLatitude.ReadOnly = True
        Me.ribtxtLatitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtLatitude.TextAreaWidth = 60
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ribtxtEasting
        '
        Me.ribtxtEasting.Label = "Ostwert"
        Me.ribtxtEasting.LabelWidth = 75
        Me.ribtxtEasting.Name = "ribtxtEasting"
        Me.ribtxtEasting.ReadOnly = True
        Me.ribtxtEasting.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtEasting.TextAreaWidth = 70
        '
        'ribtxtNorthing
        '
        Me.ribtxtNorthing.Label = "Nordwert"
        Me.ribtxtNorthing.LabelWidth = 75
        Me.ribtxtNorthing.Name = "ribtxtNorthing"
        Me.ribtxtNorthing.ReadOnly = True
        Me.ribtxtNorthing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtNorthing.TextAreaWidth = 70
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "UTM Meldung"
        '
        'ribtxtUTMMessage
        '
        Me.ribtxtUTMMessage.Name = "ribtxtUTMMessage"
        Me.ribtxtUTMMessage.ReadOnly = True
        Me.ribtxtUTMMessage.TextAreaWidth = 121
        '
        'ribgrpProperties
        '
        Me.ribgrpProperties.Items.Add(Me.ribtxtArea)
        Me.ribgrpProperties.Items.Add(Me.ribtxtCircumference)
        Me.ribgrpProperties.Items.Add(Me.ribtxtAirLineLength)
        Me.ribgrpProperties.Items.Add(Me.ribtxtRouteLength)
        Me.ribgrpProperties.Items.Add(Me.ribtxtDirection)
        Me.ribgrpProperties.Items.Add(Me.ribtxtDirectionDeltaLeft)
        Me.ribgrpProperties.Items.Add(Me.ribtxtDirectionDeltaRight)
        Me.ribgrpProperties.Name = "ribgrpProperties"
        Me.ribgrpProperties.Text = "Eigenschaften"
        '
        'ribtxtArea
        '
        Me.ribtxtArea.Label = "Flächeninhalt"
        Me.ribtxtArea.LabelWidth = 80
        Me.ribtxtArea.Name = "ribtxtArea"
        Me.ribtxtArea.ReadOnly = True
        Me.ribtxtArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ribtxtCircumference
        '
        Me.ribtxtCircumference.Label = "Flächenumfang"
        Me.ribtxtCircumference.LabelWidth = 80
        Me.ribtxtCircumference.Name = "ribtxtCircumference"
        Me.ribtxtCircumference.ReadOnly = True
        Me.ribtxtCircumference.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ribtxtAirLineLength
        '
        Me.ribtxtAirLineLength.Label = "Luflinie"
        Me.ribtxtAirLineLength.LabelWidth = 80
        Me.ribtxtAirLineLength.Name = "ribtxtAirLineLength"
        Me.ribtxtAirLineLength.ReadOnly = True
        Me.ribtxtAirLineLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ribtxtRouteLength
        '
        Me.ribtxtRouteLength.Label = "Länge"
        Me.ribtxtRouteLength.LabelWidth = 80
        Me.ribtxtRouteLength.Name = "ribtxtRouteLength"
        Me.ribtxtRouteLength.ReadOnly = True
        Me.ribtxtRouteLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ribtxtDirection
        '
        Me.ribtxtDirection.Label = "Himmelsrichtung"
        Me.ribtxtDirection.LabelWidth = 80
        Me.ribtxtDirection.Name = "ribtxtDirection"
        Me.ribtxtDirection.ReadOnly = True
        Me.ribtxtDirection.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtDirection.TextAreaWidth = 60
        '
        'ribtxtDirectionDeltaLeft
        '
        Me.ribtxtDirectionDeltaLeft.Label = "linker Winkel"
        Me.ribtxtDirectionDeltaLeft.LabelWidth = 80
        Me.ribtxtDirectionDeltaLeft.Name = "ribtxtDirectionDeltaLeft"
        Me.ribtxtDirectionDeltaLeft.ReadOnly = True
        Me.ribtxtDirectionDeltaLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtDirectionDeltaLeft.TextAreaWidth = 60
        '
        'ribtxtDirectionDeltaRight
        '
        Me.ribtxtDirectionDeltaRight.Label = "Winkel rechts"
        Me.ribtxtDirectionDeltaRight.LabelWidth = 80
        Me.ribtxtDirectionDeltaRight.Name = "ribtxtDirectionDeltaRight"
        Me.ribtxtDirectionDeltaRight.ReadOnly = True
        Me.ribtxtDirectionDeltaRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtDirectionDeltaRight.TextAreaWidth = 60
        '
        'ribgrpReferencePoint
        '
        Me.ribgrpReferencePoint.Items.Add(Me.ribtxtDistanceReReferenceX)
        Me.ribgrpReferencePoint.Items.Add(Me.ribtxtDistanceReReferenceY)
        Me.ribgrpReferencePoint.Items.Add(Me.ribtxtDistanceReReference)
        Me.ribgrpReferencePoint.Name = "ribgrpReferencePoint"
        Me.ribgrpReferencePoint.Text = "re. Referenzpunkt"
        '
        'ribtxtDistanceReReferenceX
        '
        Me.ribtxtDistanceReReferenceX.Label = "Abstand x"
        Me.ribtxtDistanceReReferenceX.LabelWidth = 50
        Me.ribtxtDistanceReReferenceX.Name = "ribtxtDistanceReReferenceX"
        Me.ribtxtDistanceReReferenceX.ReadOnly = True
        Me.ribtxtDistanceReReferenceX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtDistanceReReferenceX.TextAreaWidth = 70
        '
        'ribtxtDistanceReReferenceY
        '
        Me.ribtxtDistanceReReferenceY.Label = "Abstand y"
        Me.ribtxtDistanceReReferenceY.LabelWidth = 50
        Me.ribtxtDistanceReReferenceY.Name = "ribtxtDistanceReReferenceY"
        Me.ribtxtDistanceReReferenceY.ReadOnly = True
        Me.ribtxtDistanceReReferenceY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtDistanceReReferenceY.TextAreaWidth = 70
        '
        'ribtxtDistanceReReference
        '
        Me.ribtxtDistanceReReference.Label = "Abstand"
        Me.ribtxtDistanceReReference.LabelWidth = 50
        Me.ribtxtDistanceReReference.Name = "ribtxtDistanceReReference"
        Me.ribtxtDistanceReReference.ReadOnly = True
        Me.ribtxtDistanceReReference.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtDistanceReReference.TextAreaWidth = 70
        '
        'ribgrpAreas
        '
        Me.ribgrpAreas.Items.Add(Me.ribbutAreaDelete)
        Me.ribgrpAreas.Items.Add(Me.ribtogNewArea)
        Me.ribgrpAreas.Items.Add(Me.ribbutAreaReset)
        Me.ribgrpAreas.Items.Add(Me.ribbutPointDelete)
        Me.ribgrpAreas.Name = "ribgrpAreas"
        Me.ribgrpAreas.Text = "Objekt"
        '
        'ribbutAreaDelete
        '
        Me.ribbutAreaDelete.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutAreaDelete.IconSet"), System.Drawing.Image)))
        Me.ribbutAreaDelete.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutAreaDelete.IconSet1"), System.Drawing.Image)))
        Me.ribbutAreaDelete.Name = "ribbutAreaDelete"
        Me.ribbutAreaDelete.Text = "Löschen"
        '
        'ribtogNewArea
        '
        Me.ribtogNewArea.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogNewArea.IconSet"), System.Drawing.Image)))
        Me.ribtogNewArea.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribtogNewArea.IconSet1"), System.Drawing.Image)))
        Me.ribtogNewArea.Name = "ribtogNewArea"
        Me.ribtogNewArea.Text = "Neue Fläche"
        Me.ribtogNewArea.Visible = False
        '
        'ribbutAreaReset
        '
        Me.ribbutAreaReset.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutAreaReset.IconSet"), System.Drawing.Image)))
        Me.ribbutAreaReset.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutAreaReset.IconSet1"), System.Drawing.Image)))
        Me.ribbutAreaReset.Name = "ribbutAreaReset"
        Me.ribbutAreaReset.Text = "Zurück setzen"
        '
        'ribbutPointDelete
        '
        Me.ribbutPointDelete.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutPointDelete.IconSet"), System.Drawing.Image)))
        Me.ribbutPointDelete.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutPointDelete.IconSet1"), System.Drawing.Image)))
        Me.ribbutPointDelete.Name = "ribbutPointDelete"
        Me.ribbutPointDelete.Text = "Ecke löschen"
        Me.ribbutPointDelete.Visible = False
        '
        'ribgrpHelpAndInfo
        '
        Me.ribgrpHelpAndInfo.Items.Add(Me.ribbutHelp)
        Me.ribgrpHelpAndInfo.Name = "ribgrpHelpAndInfo"
        Me.ribgrpHelpAndInfo.Text = "Information"
        '
        'ribbutHelp
        '
        Me.ribbutHelp.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(32, 32), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutHelp.IconSet"), System.Drawing.Image)))
        Me.ribbutHelp.IconSet.Add(New C1.Framework.C1BitmapIcon(Nothing, New System.Drawing.Size(16, 16), System.Drawing.Color.Transparent, CType(resources.GetObject("ribbutHelp.IconSet1"), System.Drawing.Image)))
        Me.ribbutHelp.Name = "ribbutHelp"
        Me.ribbutHelp.Text = "Bedienhilfe"
        '
        'tabMap
        '
        Me.tabMap.Groups.Add(Me.ribgrpMapSettings)
        Me.tabMap.Name = "tabMap"
        Me.tabMap.Text = "Karte"
        '
        'ribgrpMapSettings
        '
        Me.ribgrpMapSettings.Items.Add(Me.ribchkShowScale)
        Me.ribgrpMapSettings.Items.Add(Me.ribcmbSelectMapProvider)
        Me.ribgrpMapSettings.Name = "ribgrpMapSettings"
        Me.ribgrpMapSettings.Text = "Einstellungen"
        '
        'ribchkShowScale
        '
        Me.ribchkShowScale.Name = "ribchkShowScale"
        Me.ribchkShowScale.Text = "Maßstab anzeigen"
        '
        'ribcmbSelectMapProvider
        '
        Me.ribcmbSelectMapProvider.DropDownStyle = C1.Win.Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ribcmbSelectMapProvider.Label = "Quelle"
        Me.ribcmbSelectMapProvider.Name = "ribcmbSelectMapProvider"
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.c1Command1)
        Me.C1CommandHolder1.Owner = Me
        '
        'c1Command1
        '
        Me.c1Command1.Image = CType(resources.GetObject("c1Command1.Image"), System.Drawing.Image)
        Me.c1Command1.Name = "c1Command1"
        Me.c1Command1.ShortcutText = ""
        Me.c1Command1.Text = "Cu&t"
        Me.c1Command1.Virgin = False
        '
        'gmapMAP
        '
        Me.gmapMAP.Bearing = 0!
        Me.gmapMAP.CanDragMap = True
        Me.gmapMAP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gmapMAP.EmptyTileColor = System.Drawing.Color.Navy
        Me.gmapMAP.GrayScaleMode = False
        Me.gmapMAP.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.gmapMAP.HitTest = True
        MapLabeling1.NoOverlap = False
        Me.gmapMAP.Labeling = MapLabeling1
        Me.gmapMAP.LevelsKeepInMemmory = 5
        Me.gmapMAP.LevelsKeepInMemory = 5
        Me.gmapMAP.Location = New System.Drawing.Point(0, 241)
        Me.gmapMAP.MarkersEnabled = True
        Me.gmapMAP.MaxZoom = 2
        Me.gmapMAP.MinZoom = 2
        Me.gmapMAP.MouseWheelZoomEnabled = True
        Me.gmapMAP.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.gmapMAP.Name = "gmapMAP"
        Me.gmapMAP.NegativeMode = False
        Me.gmapMAP.PolygonsEnabled = True
        Me.gmapMAP.RetryLoadTile = 0
        Me.gmapMAP.RoutesEnabled = True
        Me.gmapMAP.ScaleMode = GMap.NET.WindowsForms.ScaleModes.Integer
        Me.gmapMAP.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gmapMAP.SelectedLabel = Nothing
        Me.gmapMAP.SelectedMarker = Nothing
        Me.gmapMAP.SelectedPolygon = Nothing
        Me.gmapMAP.SelectedRoute = Nothing
        Me.gmapMAP.ShowTileGridLines = False
        Me.gmapMAP.Size = New System.Drawing.Size(2156, 783)
        Me.gmapMAP.TabIndex = 1
        Me.ThemeController.SetTheme(Me.gmapMAP, "(default)")
        Me.gmapMAP.Zoom = 0R
        '
        'AreaDigitizer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2156, 1024)
        Me.Controls.Add(Me.gmapMAP)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "AreaDigitizer"
        Me.Text = "AreaDigitizer"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1Ribbon1 As C1.Win.Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents gmapMAP As Elribex.Foundation.Controls.COne.Cartographics.ccGMAP.ccGMAPControl
    Friend WithEvents ribgrpMapCurrentCoordinates As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtLongitude As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtLatitude As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribgrpAreas As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutAreaDelete As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribtogNewArea As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ribbutAreaReset As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutPointDelete As C1.Win.Ribbon.RibbonButton
    Friend WithEvents c1Command1 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents RibbonGroup1 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutAccept As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribbutCancel As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ribgrpHelpAndInfo As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribbutHelp As C1.Win.Ribbon.RibbonButton
    Private WithEvents RibbonQat1 As C1.Win.Ribbon.RibbonQat
    Friend WithEvents ribgrpProperties As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtArea As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtCircumference As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtAirLineLength As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtRouteLength As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents txtHelp As C1.Win.C1Input.C1TextBox
    Friend WithEvents RibbonSeparator1 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtxtEasting As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtNorthing As C1.Win.Ribbon.RibbonTextBox
    Private WithEvents tabArea As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribtxtDirection As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonSeparator2 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtxtUTMMessage As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribgrpReferencePoint As C1.Win.Ribbon.RibbonGroup
    Private WithEvents RibbonLabel1 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents ribtxtDistanceReReferenceX As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtDistanceReReferenceY As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtDistanceReReference As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtDirectionDeltaLeft As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtDirectionDeltaRight As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribgrpMapCurrentCoordinates1 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribtxtLongitude1 As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtLatitude1 As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonSeparator11 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtxtEasting1 As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents ribtxtNorthing1 As C1.Win.Ribbon.RibbonTextBox
    Friend WithEvents RibbonSeparator21 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ribtxtUTMMessage1 As C1.Win.Ribbon.RibbonTextBox
    Private WithEvents RibbonLabel12 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents tabMap As C1.Win.Ribbon.RibbonTab
    Friend WithEvents ribgrpMapSettings As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ribchkShowScale As C1.Win.Ribbon.RibbonCheckBox
    Friend WithEvents ribcmbSelectMapProvider As C1.Win.Ribbon.RibbonComboBox

End Class
End Namespace
