<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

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
		Me.C1TaskDialog1 = New C1.Win.C1Win7Pack.C1TaskDialog(Me.components)
		Me.C1FlexViewer1 = New C1.Win.FlexViewer.C1FlexViewer()
		Me.C1WordDocument1 = New C1.C1Word.C1WordDocument()
		Me.C1PdfDocument1 = New C1.C1Pdf.C1PdfDocument()
		Me.C1MultiDocument1 = New C1.C1Preview.C1MultiDocument()
		CType(Me.C1FlexViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'C1FlexViewer1
		'
		Me.C1FlexViewer1.AutoScrollMargin = New System.Drawing.Size(0, 0)
		Me.C1FlexViewer1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
		Me.C1FlexViewer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1FlexViewer1.Location = New System.Drawing.Point(0, 0)
		Me.C1FlexViewer1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.C1FlexViewer1.Name = "C1FlexViewer1"
		Me.C1FlexViewer1.Size = New System.Drawing.Size(800, 450)
		Me.C1FlexViewer1.TabIndex = 0
		'
		'C1WordDocument1
		'
		Me.C1WordDocument1.CurrentCulture = New System.Globalization.CultureInfo("en-US")
		Me.C1WordDocument1.Info.CreationTime = New Date(2022, 8, 8, 13, 17, 58, 808)
		Me.C1WordDocument1.Info.Keywords = New String(-1) {}
		'
		'C1PdfDocument1
		'
		Me.C1PdfDocument1.DocumentInfo.Author = ""
		Me.C1PdfDocument1.DocumentInfo.CreationDate = New Date(CType(0, Long))
		Me.C1PdfDocument1.DocumentInfo.Creator = ""
		Me.C1PdfDocument1.DocumentInfo.Keywords = ""
		Me.C1PdfDocument1.DocumentInfo.Producer = "ComponentOne C1Pdf"
		Me.C1PdfDocument1.DocumentInfo.Subject = ""
		Me.C1PdfDocument1.DocumentInfo.Title = ""
		Me.C1PdfDocument1.MaxHeaderBookmarkLevel = 0
		Me.C1PdfDocument1.PdfVersion = "1.3"
		Me.C1PdfDocument1.RefDC = Nothing
		Me.C1PdfDocument1.RotateAngle = 0!
		Me.C1PdfDocument1.UseFastTextOut = True
		Me.C1PdfDocument1.UseFontShaping = True
		'
		'C1MultiDocument1
		'
		Me.C1MultiDocument1.DocumentName = Nothing
		'
		'Form2
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(800, 450)
		Me.Controls.Add(Me.C1FlexViewer1)
		Me.Name = "Form2"
		Me.Text = "Form2"
		CType(Me.C1FlexViewer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents C1TaskDialog1 As C1.Win.C1Win7Pack.C1TaskDialog
	Friend WithEvents C1FlexViewer1 As C1.Win.FlexViewer.C1FlexViewer
	Friend WithEvents C1WordDocument1 As C1.C1Word.C1WordDocument
	Friend WithEvents C1PdfDocument1 As C1.C1Pdf.C1PdfDocument
	Friend WithEvents C1MultiDocument1 As C1.C1Preview.C1MultiDocument
End Class
