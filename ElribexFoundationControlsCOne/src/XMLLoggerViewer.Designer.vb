<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XMLLoggerViewer
    Inherits Elribex.Foundation.Controls.COne.ccBaseRibbonForm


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XMLLoggerViewer))
        Me.C1Ribbon1 = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonBottomToolBar1 = New C1.Win.C1Ribbon.RibbonBottomToolBar()
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.ribtabMessageTable = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpMessagesView = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtogMessagesShowError = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogMessagesShowInformation = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtabSchemaTable = New C1.Win.C1Ribbon.RibbonTab()
        Me.ribgrpSchemaView = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtogSchemaShowSchemas = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogSchemaShowRoots = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribtogSchemaShowTypes = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ribgrpSchemaInfo = New C1.Win.C1Ribbon.RibbonGroup()
        Me.ribtxtSchemeCount = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.ribtxtSchemaFolder = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.RibbonTopToolBar1 = New C1.Win.C1Ribbon.RibbonTopToolBar()
        Me.grdMessage = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdSchema = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSchema, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.C1Ribbon1.BottomToolBarHolder = Me.RibbonBottomToolBar1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1223, 143)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabMessageTable)
        Me.C1Ribbon1.Tabs.Add(Me.ribtabSchemaTable)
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
        'ribtabMessageTable
        '
        Me.ribtabMessageTable.Groups.Add(Me.ribgrpMessagesView)
        Me.ribtabMessageTable.Name = "ribtabMessageTable"
        Me.ribtabMessageTable.Text = "Meldungen aus Abläufen mit XML"
        '
        'ribgrpMessagesView
        '
        Me.ribgrpMessagesView.Items.Add(Me.ribtogMessagesShowError)
        Me.ribgrpMessagesView.Items.Add(Me.ribtogMessagesShowInformation)
        Me.ribgrpMessagesView.Name = "ribgrpMessagesView"
        Me.ribgrpMessagesView.Text = "Ansicht"
        '
        'ribtogMessagesShowError
        '
        Me.ribtogMessagesShowError.LargeImage = CType(resources.GetObject("ribtogMessagesShowError.LargeImage"), System.Drawing.Image)
        Me.ribtogMessagesShowError.Name = "ribtogMessagesShowError"
        Me.ribtogMessagesShowError.Pressed = True
        Me.ribtogMessagesShowError.SmallImage = CType(resources.GetObject("ribtogMessagesShowError.SmallImage"), System.Drawing.Image)
        Me.ribtogMessagesShowError.Text = "Fehler"
        '
        'ribtogMessagesShowInformation
        '
        Me.ribtogMessagesShowInformation.LargeImage = CType(resources.GetObject("ribtogMessagesShowInformation.LargeImage"), System.Drawing.Image)
        Me.ribtogMessagesShowInformation.Name = "ribtogMessagesShowInformation"
        Me.ribtogMessagesShowInformation.Pressed = True
        Me.ribtogMessagesShowInformation.SmallImage = CType(resources.GetObject("ribtogMessagesShowInformation.SmallImage"), System.Drawing.Image)
        Me.ribtogMessagesShowInformation.Text = "Informationen"
        '
        'ribtabSchemaTable
        '
        Me.ribtabSchemaTable.Groups.Add(Me.ribgrpSchemaView)
        Me.ribtabSchemaTable.Groups.Add(Me.ribgrpSchemaInfo)
        Me.ribtabSchemaTable.Name = "ribtabSchemaTable"
        Me.ribtabSchemaTable.Text = "Schema-Katalog"
        '
        'ribgrpSchemaView
        '
        Me.ribgrpSchemaView.Items.Add(Me.ribtogSchemaShowSchemas)
        Me.ribgrpSchemaView.Items.Add(Me.ribtogSchemaShowRoots)
        Me.ribgrpSchemaView.Items.Add(Me.ribtogSchemaShowTypes)
        Me.ribgrpSchemaView.Name = "ribgrpSchemaView"
        Me.ribgrpSchemaView.Text = "Ansicht"
        '
        'ribtogSchemaShowSchemas
        '
        Me.ribtogSchemaShowSchemas.LargeImage = CType(resources.GetObject("ribtogSchemaShowSchemas.LargeImage"), System.Drawing.Image)
        Me.ribtogSchemaShowSchemas.Name = "ribtogSchemaShowSchemas"
        Me.ribtogSchemaShowSchemas.Pressed = True
        Me.ribtogSchemaShowSchemas.SmallImage = CType(resources.GetObject("ribtogSchemaShowSchemas.SmallImage"), System.Drawing.Image)
        Me.ribtogSchemaShowSchemas.Text = "Schemas"
        Me.ribtogSchemaShowSchemas.ToggleGroupName = "View"
        '
        'ribtogSchemaShowRoots
        '
        Me.ribtogSchemaShowRoots.LargeImage = CType(resources.GetObject("ribtogSchemaShowRoots.LargeImage"), System.Drawing.Image)
        Me.ribtogSchemaShowRoots.Name = "ribtogSchemaShowRoots"
        Me.ribtogSchemaShowRoots.SmallImage = CType(resources.GetObject("ribtogSchemaShowRoots.SmallImage"), System.Drawing.Image)
        Me.ribtogSchemaShowRoots.Text = "Root-Elemente"
        Me.ribtogSchemaShowRoots.ToggleGroupName = "View"
        '
        'ribtogSchemaShowTypes
        '
        Me.ribtogSchemaShowTypes.LargeImage = CType(resources.GetObject("ribtogSchemaShowTypes.LargeImage"), System.Drawing.Image)
        Me.ribtogSchemaShowTypes.Name = "ribtogSchemaShowTypes"
        Me.ribtogSchemaShowTypes.SmallImage = CType(resources.GetObject("ribtogSchemaShowTypes.SmallImage"), System.Drawing.Image)
        Me.ribtogSchemaShowTypes.Text = "Typen"
        Me.ribtogSchemaShowTypes.ToggleGroupName = "View"
        '
        'ribgrpSchemaInfo
        '
        Me.ribgrpSchemaInfo.Items.Add(Me.ribtxtSchemeCount)
        Me.ribgrpSchemaInfo.Items.Add(Me.ribtxtSchemaFolder)
        Me.ribgrpSchemaInfo.Name = "ribgrpSchemaInfo"
        Me.ribgrpSchemaInfo.Text = "Informationen zum Schema-Katalog"
        '
        'ribtxtSchemeCount
        '
        Me.ribtxtSchemeCount.Label = "Anzahl"
        Me.ribtxtSchemeCount.LabelWidth = 60
        Me.ribtxtSchemeCount.Name = "ribtxtSchemeCount"
        Me.ribtxtSchemeCount.ReadOnly = True
        Me.ribtxtSchemeCount.SmallImage = CType(resources.GetObject("ribtxtSchemeCount.SmallImage"), System.Drawing.Image)
        Me.ribtxtSchemeCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ribtxtSchemeCount.TextAreaWidth = 40
        '
        'ribtxtSchemaFolder
        '
        Me.ribtxtSchemaFolder.Label = "Verzeichnis"
        Me.ribtxtSchemaFolder.LabelWidth = 60
        Me.ribtxtSchemaFolder.MaxLength = 300
        Me.ribtxtSchemaFolder.Name = "ribtxtSchemaFolder"
        Me.ribtxtSchemaFolder.ReadOnly = True
        Me.ribtxtSchemaFolder.SmallImage = CType(resources.GetObject("ribtxtSchemaFolder.SmallImage"), System.Drawing.Image)
        Me.ribtxtSchemaFolder.TextAreaWidth = 500
        '
        'RibbonTopToolBar1
        '
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        '
        'grdMessage
        '
        Me.grdMessage.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.grdMessage.Location = New System.Drawing.Point(0, 330)
        Me.grdMessage.Name = "grdMessage"
        Me.grdMessage.Rows.DefaultSize = 18
        Me.grdMessage.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdMessage.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Rows
        Me.grdMessage.Size = New System.Drawing.Size(235, 243)
        Me.grdMessage.TabIndex = 1
        '
        'grdSchema
        '
        Me.grdSchema.ColumnInfo = "10,1,0,0,0,125,Columns:"
        Me.grdSchema.Location = New System.Drawing.Point(653, 244)
        Me.grdSchema.Name = "grdSchema"
        Me.grdSchema.Rows.DefaultSize = 18
        Me.grdSchema.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSchema.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Rows
        Me.grdSchema.Size = New System.Drawing.Size(325, 234)
        Me.grdSchema.TabIndex = 3
        '
        'XMLLoggerViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1223, 573)
        Me.Controls.Add(Me.grdSchema)
        Me.Controls.Add(Me.grdMessage)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Name = "XMLLoggerViewer"
        Me.Text = "XMLLoggerViewer"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSchema, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1Ribbon1 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.C1Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents ribtabMessageTable As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents ribgrpMessagesView As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonTopToolBar1 As C1.Win.C1Ribbon.RibbonTopToolBar
    Friend WithEvents ribtogMessagesShowError As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ribtogMessagesShowInformation As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ribtabSchemaTable As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents ribgrpSchemaView As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents ribgrpSchemaInfo As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents ribtxtSchemaFolder As C1.Win.C1Ribbon.RibbonTextBox
    Friend WithEvents ribtxtSchemeCount As C1.Win.C1Ribbon.RibbonTextBox
    Friend WithEvents ribtogSchemaShowSchemas As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSchemaShowRoots As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ribtogSchemaShowTypes As C1.Win.C1Ribbon.RibbonToggleButton
    Private WithEvents grdMessage As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents grdSchema As C1.Win.C1FlexGrid.C1FlexGrid
End Class
