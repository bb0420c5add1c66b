Namespace Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BitmapResourceEditor
    Inherits Global.Elribex.Foundation.Controls.COne.ccBaseRibbonForm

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
        Me.lstViewItem = New System.Windows.Forms.ListView()
        Me.imglstItem = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstViewItem
        '
        Me.lstViewItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstViewItem.Location = New System.Drawing.Point(0, 0)
        Me.lstViewItem.Margin = New System.Windows.Forms.Padding(48, 22, 48, 22)
        Me.lstViewItem.MultiSelect = False
        Me.lstViewItem.Name = "lstViewItem"
        Me.lstViewItem.Size = New System.Drawing.Size(623, 412)
        Me.lstViewItem.TabIndex = 0
        Me.lstViewItem.UseCompatibleStateImageBehavior = False
        Me.lstViewItem.View = System.Windows.Forms.View.Tile
        '
        'imglstItem
        '
        Me.imglstItem.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imglstItem.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstItem.TransparentColor = System.Drawing.Color.Transparent
        '
        'HatchEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(623, 412)
        Me.Controls.Add(Me.lstViewItem)
        Me.Margin = New System.Windows.Forms.Padding(48, 22, 48, 22)
        Me.Name = "HatchEditor"
        Me.Text = "HatchEditor"
        CType(Me.ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstViewItem As ListView
    Friend WithEvents imglstItem As ImageList
End Class
End Namespace
