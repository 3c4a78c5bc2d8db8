<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOrderDetails
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOrderDetails))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tspExit = New System.Windows.Forms.ToolStripButton
        Me.grid = New DevExpress.XtraGrid.GridControl
        Me.dgv = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.txtCnt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.statusbarlbl = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStrip1.SuspendLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1081, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tspExit
        '
        Me.tspExit.ForeColor = System.Drawing.Color.White
        Me.tspExit.Image = CType(resources.GetObject("tspExit.Image"), System.Drawing.Image)
        Me.tspExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspExit.Name = "tspExit"
        Me.tspExit.Size = New System.Drawing.Size(46, 22)
        Me.tspExit.Text = "Exit"
        '
        'grid
        '
        Me.grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid.Cursor = System.Windows.Forms.Cursors.Default
        Me.grid.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.grid.Location = New System.Drawing.Point(12, 28)
        Me.grid.MainView = Me.dgv
        Me.grid.Name = "grid"
        Me.grid.Size = New System.Drawing.Size(1057, 418)
        Me.grid.TabIndex = 133
        Me.grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.dgv})
        '
        'dgv
        '
        Me.dgv.Appearance.ColumnFilterButton.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.ColumnFilterButton.Options.UseFont = True
        Me.dgv.Appearance.ColumnFilterButtonActive.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.ColumnFilterButtonActive.Options.UseFont = True
        Me.dgv.Appearance.CustomizationFormHint.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.CustomizationFormHint.Options.UseFont = True
        Me.dgv.Appearance.DetailTip.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.DetailTip.Options.UseFont = True
        Me.dgv.Appearance.Empty.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.Empty.Options.UseFont = True
        Me.dgv.Appearance.EvenRow.BackColor = System.Drawing.Color.Lavender
        Me.dgv.Appearance.EvenRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.EvenRow.Options.UseBackColor = True
        Me.dgv.Appearance.EvenRow.Options.UseFont = True
        Me.dgv.Appearance.FilterCloseButton.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FilterCloseButton.Options.UseFont = True
        Me.dgv.Appearance.FilterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FilterPanel.Options.UseFont = True
        Me.dgv.Appearance.FixedLine.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FixedLine.Options.UseFont = True
        Me.dgv.Appearance.FocusedCell.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FocusedCell.Options.UseFont = True
        Me.dgv.Appearance.FocusedRow.BackColor = System.Drawing.Color.RoyalBlue
        Me.dgv.Appearance.FocusedRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.dgv.Appearance.FocusedRow.Options.UseBackColor = True
        Me.dgv.Appearance.FocusedRow.Options.UseFont = True
        Me.dgv.Appearance.FocusedRow.Options.UseForeColor = True
        Me.dgv.Appearance.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.FooterPanel.Options.UseFont = True
        Me.dgv.Appearance.GroupButton.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.GroupButton.Options.UseFont = True
        Me.dgv.Appearance.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.GroupFooter.Options.UseFont = True
        Me.dgv.Appearance.GroupPanel.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black
        Me.dgv.Appearance.GroupPanel.Options.UseFont = True
        Me.dgv.Appearance.GroupPanel.Options.UseForeColor = True
        Me.dgv.Appearance.GroupRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.GroupRow.Options.UseFont = True
        Me.dgv.Appearance.HeaderPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.HeaderPanel.Options.UseFont = True
        Me.dgv.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.RoyalBlue
        Me.dgv.Appearance.HideSelectionRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.White
        Me.dgv.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.dgv.Appearance.HideSelectionRow.Options.UseFont = True
        Me.dgv.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.dgv.Appearance.HorzLine.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.HorzLine.Options.UseFont = True
        Me.dgv.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.dgv.Appearance.OddRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.OddRow.Options.UseBackColor = True
        Me.dgv.Appearance.OddRow.Options.UseFont = True
        Me.dgv.Appearance.Preview.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.Preview.Options.UseFont = True
        Me.dgv.Appearance.Row.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.Row.Options.UseFont = True
        Me.dgv.Appearance.RowSeparator.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.RowSeparator.Options.UseFont = True
        Me.dgv.Appearance.SelectedRow.BackColor = System.Drawing.Color.RoyalBlue
        Me.dgv.Appearance.SelectedRow.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.dgv.Appearance.SelectedRow.Options.UseBackColor = True
        Me.dgv.Appearance.SelectedRow.Options.UseFont = True
        Me.dgv.Appearance.SelectedRow.Options.UseForeColor = True
        Me.dgv.Appearance.TopNewRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.TopNewRow.Options.UseFont = True
        Me.dgv.Appearance.VertLine.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.Appearance.VertLine.Options.UseFont = True
        Me.dgv.Appearance.ViewCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv.Appearance.ViewCaption.BorderColor = System.Drawing.Color.Black
        Me.dgv.Appearance.ViewCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.Appearance.ViewCaption.ForeColor = System.Drawing.Color.Black
        Me.dgv.Appearance.ViewCaption.Options.UseBackColor = True
        Me.dgv.Appearance.ViewCaption.Options.UseBorderColor = True
        Me.dgv.Appearance.ViewCaption.Options.UseFont = True
        Me.dgv.Appearance.ViewCaption.Options.UseForeColor = True
        Me.dgv.AppearancePrint.EvenRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.EvenRow.Options.UseFont = True
        Me.dgv.AppearancePrint.FilterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.FilterPanel.Options.UseFont = True
        Me.dgv.AppearancePrint.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.FooterPanel.Options.UseFont = True
        Me.dgv.AppearancePrint.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.GroupFooter.Options.UseFont = True
        Me.dgv.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.GroupRow.Options.UseFont = True
        Me.dgv.AppearancePrint.HeaderPanel.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.HeaderPanel.Options.UseFont = True
        Me.dgv.AppearancePrint.Lines.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.Lines.Options.UseFont = True
        Me.dgv.AppearancePrint.OddRow.BackColor = System.Drawing.Color.Lavender
        Me.dgv.AppearancePrint.OddRow.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.OddRow.Options.UseBackColor = True
        Me.dgv.AppearancePrint.OddRow.Options.UseFont = True
        Me.dgv.AppearancePrint.Preview.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.Preview.Options.UseFont = True
        Me.dgv.AppearancePrint.Row.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgv.AppearancePrint.Row.Options.UseFont = True
        Me.dgv.GridControl = Me.grid
        Me.dgv.GroupPanelText = "Order Details: Hover Over Column Headers for Advanced Filtering Options"
        Me.dgv.Name = "dgv"
        Me.dgv.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgv.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.dgv.OptionsBehavior.Editable = False
        Me.dgv.OptionsBehavior.ReadOnly = True
        Me.dgv.OptionsView.ColumnAutoWidth = False
        Me.dgv.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.dgv.OptionsView.EnableAppearanceEvenRow = True
        Me.dgv.OptionsView.EnableAppearanceOddRow = True
        '
        'txtCnt
        '
        Me.txtCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCnt.BackColor = System.Drawing.Color.Ivory
        Me.txtCnt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCnt.Location = New System.Drawing.Point(94, 451)
        Me.txtCnt.Name = "txtCnt"
        Me.txtCnt.ReadOnly = True
        Me.txtCnt.Size = New System.Drawing.Size(95, 21)
        Me.txtCnt.TabIndex = 136
        Me.txtCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(15, 454)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 15)
        Me.Label2.TabIndex = 135
        Me.Label2.Text = "No. of Items"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusbarlbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 480)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1081, 22)
        Me.StatusStrip1.TabIndex = 137
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusbarlbl
        '
        Me.statusbarlbl.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.statusbarlbl.Name = "statusbarlbl"
        Me.statusbarlbl.Size = New System.Drawing.Size(78, 17)
        Me.statusbarlbl.Text = "Order details"
        '
        'FrmOrderDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1081, 502)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.txtCnt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grid)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmOrderDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Order Details"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tspExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents grid As DevExpress.XtraGrid.GridControl
    Friend WithEvents dgv As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtCnt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents statusbarlbl As System.Windows.Forms.ToolStripStatusLabel
End Class
