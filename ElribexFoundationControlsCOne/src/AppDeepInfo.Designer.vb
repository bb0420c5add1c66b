<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppDeepInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppDeepInfo))
        Me.grdInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdInfo
        '
        Me.grdInfo.BackColor = System.Drawing.Color.White
        Me.grdInfo.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.grdInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.grdInfo.ForeColor = System.Drawing.Color.Black
        Me.grdInfo.Location = New System.Drawing.Point(366, 89)
        Me.grdInfo.Name = "grdInfo"
        Me.grdInfo.Rows.DefaultSize = 25
        Me.grdInfo.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.grdInfo.Size = New System.Drawing.Size(376, 332)
        Me.grdInfo.StyleInfo = resources.GetString("grdInfo.StyleInfo")
        Me.grdInfo.TabIndex = 0
        Me.ThemeController.SetTheme(Me.grdInfo, "(default)")
        Me.grdInfo.Tree.LineColor = System.Drawing.Color.Black
        '
        'AppDeepInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.grdInfo)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "AppDeepInfo"
        Me.Text = "AppDeepInfo"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdInfo As C1.Win.C1FlexGrid.C1FlexGrid
End Class
