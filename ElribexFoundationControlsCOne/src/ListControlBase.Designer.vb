<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public MustInherit Class ListControlBase
    Inherits Elribex.Foundation.Controls.COne.ContentControlBase(Of System.Collections.IList)

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grfContent = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblNoData = New System.Windows.Forms.Label()
        Me.grfContent.SuspendLayout()
        Me.lblNoData.SuspendLayout()
        CType(Me.grfContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grfContent
        '
        Me.grfContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grfContent.AutoGenerateColumns = False
        Me.grfContent.BackColor = System.Drawing.Color.White
        Me.grfContent.Styles.EmptyArea.BackColor = System.Drawing.Color.White
        Me.grfContent.AllowAddNew = False
        Me.grfContent.AllowDelete = False
        Me.grfContent.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grfContent.AllowEditing = False
        Me.grfContent.AllowFiltering = False
        Me.grfContent.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.None
        Me.grfContent.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
        Me.grfContent.AllowMergingFixed = C1.Win.C1FlexGrid.AllowMergingEnum.None
        Me.grfContent.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grfContent.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grfContent.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'lblNoData
        '
        Me.lblNoData.BackColor = System.Drawing.Color.White
        Me.lblNoData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNoData.Text = Global.Elribex.Foundation.Controls.COne.My.Resources.Resources.lblNoData_Text
        '
        'ListControl
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblNoData)
        Me.Controls.Add(Me.grfContent)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Name = "ListControl"
        Me.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Size = New System.Drawing.Size(600, 300)
        CType(Me.grfContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lblNoData.ResumeLayout(False)
        Me.grfContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents grfContent As C1.Win.C1FlexGrid.C1FlexGrid
    Protected WithEvents lblNoData As System.Windows.Forms.Label
End Class
