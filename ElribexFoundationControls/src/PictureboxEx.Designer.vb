Namespace Elribex.Foundation.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PictureboxEx
    Inherits System.Windows.Forms.UserControl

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
        Me.picBox = New System.Windows.Forms.PictureBox()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picBox
        '
        Me.picBox.Location = New System.Drawing.Point(81, 45)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(251, 183)
        Me.picBox.TabIndex = 0
        Me.picBox.TabStop = False
        '
        'PictureboxEx
        '
        Me.AccessibleDescription = "PictureBox Control mit erweiterter Skaliebarkeit der Zeichenfläche"
        Me.AccessibleName = "Elribex PictureboxEx"
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.Chart
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.picBox)
        Me.Name = "PictureboxEx"
        Me.Size = New System.Drawing.Size(434, 270)
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picBox As System.Windows.Forms.PictureBox

End Class
End Namespace
