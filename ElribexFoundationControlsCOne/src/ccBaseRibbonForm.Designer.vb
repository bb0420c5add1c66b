<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ccBaseRibbonForm
    Inherits C1.Win.Ribbon.C1RibbonForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.C1ThemeController = New C1.Win.C1Themes.C1ThemeController()
        Me.timWaiter = New System.Windows.Forms.Timer(Me.components)
        CType(Me.C1ThemeController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ccBaseRibbonForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(432, 436)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ccBaseRibbonForm"
        Me.C1ThemeController.SetTheme(Me, "VS2013Blue")
        CType(Me.C1ThemeController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents C1ThemeController As C1.Win.C1Themes.C1ThemeController
    Friend WithEvents timWaiter As System.Windows.Forms.Timer

End Class
