' Stand-in for the DevExpress WinForms controls (XtraForm, GridControl and GridView with their
' columns, appearance and option holders), which no package registry serves here. A plain
' replacement on Windows Forms' DataGridView with only the members that the console's forms use.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace Utils

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
    End Enum

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBorderColor As Boolean
    End Class

    ''' <summary>
    ''' A change of HAlignment is reported to the column that owns it, if any.
    ''' </summary>
    Public Class TextOptions
        Private ReadOnly changed As Action
        Private align As HorzAlignment

        Public Sub New(ByVal onChange As Action)
            changed = onChange
        End Sub

        Public Property HAlignment As HorzAlignment
            Get
                Return align
            End Get
            Set(ByVal value As HorzAlignment)
                align = value
                If changed IsNot Nothing Then changed()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Font, BackColor, ForeColor, BorderColor and the Use flags in Options are stored, but nothing
    ''' in this stub draws with them. Only TextOptions.HAlignment reaches a grid column. DevExpress
    ''' paints the header or cell with these appearance settings.
    ''' </summary>
    Public Class AppearanceObject
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property BorderColor As Color
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As TextOptions

        Public Sub New(Optional ByVal onChange As Action = Nothing)
            TextOptions = New TextOptions(onChange)
        End Sub
    End Class

    Public Class FormatInfo
        Private ReadOnly changed As Action
        Private format As String = ""

        Public Sub New(ByVal onChange As Action)
            changed = onChange
        End Sub

        Public Property FormatType As FormatType

        Public Property FormatString As String
            Get
                Return format
            End Get
            Set(ByVal value As String)
                format = value
                changed()
            End Set
        End Property
    End Class

End Namespace

Namespace XtraEditors

    Public Class XtraForm
        Inherits Form
    End Class

End Namespace

Namespace XtraEditors.Mask

    Public Enum MaskType
        None
        Simple
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String
        Public Property MaskType As MaskType
        Public Property UseMaskAsDisplayFormat As Boolean

        ''' <summary>
        ''' Puts the value's digits into the simple mask's 0 and 9 places: "(000) 000-0000" shows
        ''' 5551234567 as (555) 123-4567. A value whose digits do not fill the mask stays as it is.
        ''' </summary>
        Public Function Format(ByVal value As String) As String
            Dim digits As Char() = value.Where(AddressOf Char.IsDigit).ToArray()
            Dim shown As New Text.StringBuilder
            Dim k As Integer = 0
            For Each m As Char In EditMask
                If m = "0"c OrElse m = "9"c Then
                    If k = digits.Length Then Return value
                    shown.Append(digits(k))
                    k += 1
                Else
                    shown.Append(m)
                End If
            Next
            Return If(k = digits.Length, shown.ToString(), value)
        End Function
    End Class

End Namespace

Namespace XtraEditors.Repository

    Public Class RepositoryItemTextEdit
        Public ReadOnly Property Mask As New Mask.MaskProperties
        Public Property Name As String
    End Class

End Namespace

Namespace XtraGrid

    ''' <summary>
    ''' The grid itself: DataSource, Enter and MouseDoubleClick are the DataGridView's own.
    ''' </summary>
    Public Class GridControl
        Inherits DataGridView

        Public Property MainView As BaseView
        Public ReadOnly Property ViewCollection As New List(Of BaseView)
    End Class

End Namespace

Namespace XtraGrid.Columns

    ''' <summary>
    ''' The settings of one field's column. They are shown on the grid column that stands for the
    ''' field, and again on a new one when the grid makes its columns again (as it does when it is
    ''' first shown).
    ''' </summary>
    Public Class GridColumn
        Private column As DataGridViewColumn
        Private captionText As String
        Private shown As Boolean = True

        Public ReadOnly Property AppearanceHeader As AppearanceObject
        Public ReadOnly Property AppearanceCell As AppearanceObject
        Public ReadOnly Property DisplayFormat As FormatInfo
        Public Property ColumnEdit As XtraEditors.Repository.RepositoryItemTextEdit

        Friend Sub New()
            AppearanceHeader = New AppearanceObject(AddressOf Apply)
            AppearanceCell = New AppearanceObject(AddressOf Apply)
            DisplayFormat = New FormatInfo(AddressOf Apply)
        End Sub

        Public Property Caption As String
            Get
                Return column.HeaderText
            End Get
            Set(ByVal value As String)
                captionText = value
                Apply()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                shown = value
                Apply()
            End Set
        End Property

        Friend Sub Attach(ByVal gridColumn As DataGridViewColumn)
            column = gridColumn
            column.Tag = Me
            Apply()
        End Sub

        Private Sub Apply()
            Dim alignments As DataGridViewContentAlignment() = {DataGridViewContentAlignment.NotSet, DataGridViewContentAlignment.MiddleLeft,
                                                                DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight}
            If captionText IsNot Nothing Then column.HeaderText = captionText
            column.Visible = shown
            column.HeaderCell.Style.Alignment = alignments(AppearanceHeader.TextOptions.HAlignment)
            column.DefaultCellStyle.Alignment = alignments(AppearanceCell.TextOptions.HAlignment)
            column.DefaultCellStyle.Format = DisplayFormat.FormatString
        End Sub
    End Class

    Public Class GridColumnCollection
        Private ReadOnly grid As DataGridView
        Private ReadOnly byField As New Dictionary(Of String, GridColumn)

        Friend Sub New(ByVal gridControl As DataGridView)
            grid = gridControl
        End Sub

        ''' <summary>
        ''' The column bound to that field, or Nothing when the bound table has no such field.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                For Each c As DataGridViewColumn In grid.Columns
                    If c.DataPropertyName = fieldName Then
                        If Not byField.ContainsKey(fieldName) Then byField(fieldName) = New GridColumn
                        byField(fieldName).Attach(c)
                        Return byField(fieldName)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public Sub Clear()
            grid.Columns.Clear()
            byField.Clear()
        End Sub

        Friend Sub Added(ByVal gridColumn As DataGridViewColumn)
            Dim settings As GridColumn = Nothing
            If byField.TryGetValue(gridColumn.DataPropertyName, settings) Then settings.Attach(gridColumn)
        End Sub
    End Class

End Namespace

Namespace XtraGrid.Views.Base

    Public Class BaseView
        Public Property Name As String
    End Class

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property FocusedRowHandle As Integer

        Public Sub New(ByVal rowHandle As Integer)
            FocusedRowHandle = rowHandle
        End Sub
    End Class

End Namespace

Namespace XtraGrid.Views.Grid

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class GridOptionsView
        ''' <summary>
        ''' ColumnAutoWidth, ColumnHeaderAutoHeight and the even and odd row flags are never read in
        ''' this stub. In DevExpress, ColumnAutoWidth stretches the columns to fill the view's
        ''' width, and the row flags turn on the EvenRow and OddRow appearances.
        ''' </summary>
        Public Property ColumnAutoWidth As Boolean = True
        Public Property ColumnHeaderAutoHeight As DefaultBoolean
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
    End Class

    Public Class GridViewAppearances
        ''' <summary>
        ''' Nothing in this stub reads any of these appearances, so setting them changes nothing on
        ''' screen. In DevExpress, each one styles its own part of the view.
        ''' </summary>
        Public ReadOnly ColumnFilterButton, ColumnFilterButtonActive, CustomizationFormHint, DetailTip, Empty, EvenRow,
            FilterCloseButton, FilterPanel, FixedLine, FocusedCell, FocusedRow, FooterPanel, GroupButton, GroupFooter, GroupPanel,
            GroupRow, HeaderPanel, HideSelectionRow, HorzLine, OddRow, Preview, Row, RowSeparator, SelectedRow, TopNewRow, VertLine,
            ViewCaption As New AppearanceObject
    End Class

    Public Class GridViewPrintAppearances
        Public ReadOnly EvenRow, FilterPanel, FooterPanel, GroupFooter, GroupRow, HeaderPanel, Lines, OddRow, Preview, Row As New AppearanceObject
    End Class

    ''' <summary>
    ''' The view of a GridControl: its columns, options and row events. A right click on a column
    ''' header opens that column's filter, a list of its values.
    ''' </summary>
    Public Class GridView
        Inherits BaseView
        Implements ISupportInitialize

        Private WithEvents grid As GridControl
        Private focusedRow As Integer = -1
        Private fitted As Boolean

        Public Event FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)
        Public Event ColumnFilterChanged As EventHandler

        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property AppearancePrint As New GridViewPrintAppearances
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsView As New GridOptionsView
        ''' <summary>
        ''' GroupPanelText is kept but never shown here. DevExpress displays it in the view's group
        ''' panel.
        ''' </summary>
        Public Property GroupPanelText As String
        Public ReadOnly Property Columns As GridColumnCollection

        Public Property GridControl As GridControl
            Get
                Return grid
            End Get
            Set(ByVal value As GridControl)
                grid = value
                _Columns = New GridColumnCollection(value)
            End Set
        End Property

        ''' <summary>
        ''' The rows that the current filter shows.
        ''' </summary>
        Public ReadOnly Property RowCount As Integer
            Get
                Return grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
            End Get
        End Property

        Public Function GetDataRow(ByVal rowHandle As Integer) As DataRow
            If rowHandle < 0 OrElse rowHandle >= grid.Rows.Count Then Return Nothing
            Dim item As DataRowView = TryCast(grid.Rows(rowHandle).DataBoundItem, DataRowView)
            Return If(item Is Nothing, Nothing, item.Row)
        End Function

        Public Sub BestFitColumns()
            grid.AutoResizeColumns()
            fitted = True
        End Sub

        Private Sub Grid_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grid.DataSourceChanged
            fitted = False
        End Sub

        ''' <summary>
        ''' Columns that the grid makes again for the same data are fitted again.
        ''' </summary>
        Private Sub Grid_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles grid.DataBindingComplete
            If fitted Then grid.AutoResizeColumns()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' BeginInit does nothing, and EndInit copies OptionsBehavior to the grid only once. Any
        ''' change to those options after EndInit never reaches the grid. DevExpress applies option
        ''' changes as soon as they are made.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            grid.ReadOnly = OptionsBehavior.ReadOnly OrElse Not OptionsBehavior.Editable
            grid.AllowUserToAddRows = OptionsBehavior.AllowAddRows <> DefaultBoolean.False
            grid.AllowUserToDeleteRows = OptionsBehavior.AllowDeleteRows <> DefaultBoolean.False
        End Sub

        Private Sub Grid_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grid.CurrentCellChanged
            Dim row As Integer = If(grid.CurrentCell Is Nothing, -1, grid.CurrentCell.RowIndex)
            If row <> focusedRow Then
                focusedRow = row
                RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(row))
            End If
        End Sub

        ''' <summary>
        ''' A column edit whose mask is its display format formats that column's cells.
        ''' </summary>
        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles grid.CellFormatting
            Dim column As GridColumn = TryCast(grid.Columns(e.ColumnIndex).Tag, GridColumn)
            If column Is Nothing OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return
            Dim edit As XtraEditors.Repository.RepositoryItemTextEdit = column.ColumnEdit
            If edit IsNot Nothing AndAlso edit.Mask.UseMaskAsDisplayFormat AndAlso edit.Mask.MaskType = XtraEditors.Mask.MaskType.Simple Then
                e.Value = edit.Mask.Format(e.Value.ToString())
                e.FormattingApplied = True
            End If
        End Sub

        Private Sub Grid_ColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles grid.ColumnAdded
            _Columns.Added(e.Column)
            Dim field As String = e.Column.DataPropertyName
            Dim menu As New ContextMenuStrip
            AddHandler menu.Opening, Sub() FillFilterMenu(menu, field)
            e.Column.HeaderCell.ContextMenuStrip = menu
        End Sub

        ''' <summary>
        ''' Mono never shows a header cell's menu by itself, so a right click on a header opens it.
        ''' </summary>
        Private Sub Grid_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grid.ColumnHeaderMouseClick
            If e.Button = MouseButtons.Right Then grid.Columns(e.ColumnIndex).HeaderCell.ContextMenuStrip.Show(Cursor.Position)
        End Sub

        Private Sub FillFilterMenu(ByVal menu As ContextMenuStrip, ByVal field As String)
            Dim view As DataView = CType(grid.DataSource, DataTable).DefaultView
            menu.Items.Clear()
            menu.Items.Add("(All)", Nothing, Sub() SetFilter(view, ""))
            For Each r As DataRow In New DataView(view.Table).ToTable(True, field).Rows
                Dim value As String = r(0).ToString()
                menu.Items.Add(value, Nothing, Sub() SetFilter(view, "Convert([" & field & "], 'System.String') = '" & value.Replace("'", "''") & "'"))
            Next
        End Sub

        Private Sub SetFilter(ByVal view As DataView, ByVal filter As String)
            view.RowFilter = filter
            RaiseEvent ColumnFilterChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
