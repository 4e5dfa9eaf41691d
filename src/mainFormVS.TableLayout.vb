Partial Public Class mainFormVS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the "Вид программы" options of childSetting: the zone table's "Наименование" and
    ''' "Параметры" columns, and, when isResize is set, the splitters fitted to the grids' rows
    ''' (по высоте) and to the phone grid's columns (по ширине).
    ''' </summary>
    Private Sub ReSizeTable(ByVal isResize As Boolean)
        tableZones.Columns(3).Visible = childSetting.chbIsColmnNames.Checked
        tableZones.Columns(4).Visible = childSetting.chbIsColmnParmtrs.Checked
        If Not isResize Then Return
        If childSetting.cbAllTablesAlwaysVisible.Checked Then
            FitSplitter(SplitVtlDevice, NeededHeight(tableAllDevices) - tableAllDevices.Height)
        End If
        If childSetting.cbAllTablesAlwaysVisibleHz.Checked Then
            FitSplitter(SplitHztDevZone, NeededWidth(tableTel_GrpEvents) - tableTel_GrpEvents.Width)
        End If
        ReSizeTableDivisionsAndZones()
    End Sub

    ''' <summary>
    ''' "Вид программы": показывает форму настроек; по "Применить" применяет её опции к таблицам.
    ''' </summary>
    Private Sub menuImagePro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuImagePro.Click, ВидПрограммыToolStripMenuItem.Click
        If childSetting.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        ReSizeTable(True)
        ' столбец "Параметры" заполняется при чтении зон, поэтому зоны прибора перечитываются
        If tableAllDevices.RowCount > 0 Then
            selectZones(False, tableAllDevices(0, tableAllDevices.CurrentRow.Index).Value, tableZones.CurrentRow.Index)
        End If
    End Sub

    ''' <summary>
    ''' Fits the partition grid to its rows, so that the zone grid below gets the rest.
    ''' </summary>
    Private Sub ReSizeTableDivisionsAndZones()
        If childSetting.cbAllTablesAlwaysVisible.Checked Then
            FitSplitter(SplitVtlDivisionZones, NeededHeight(tableDivisions) - tableDivisions.Height)
        End If
    End Sub

    ''' <summary>
    ''' The height that shows every row; an empty grid keeps room for two rows.
    ''' </summary>
    Private Function NeededHeight(ByVal table As DataGridView) As Integer
        Return table.ColumnHeadersHeight + Math.Max(table.Rows.GetRowsHeight(DataGridViewElementStates.Visible), table.RowTemplate.Height * 2) + 3
    End Function

    ''' <summary>
    ''' The width that shows every visible column: a Fill column at its MinimumWidth, the others at
    ''' their width; with the vertical scroll bar and the border.
    ''' </summary>
    Private Function NeededWidth(ByVal table As DataGridView) As Integer
        Dim width As Integer = SystemInformation.VerticalScrollBarWidth + 2
        For Each column As DataGridViewColumn In table.Columns
            If column.Visible Then
                width += If(column.InheritedAutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, column.MinimumWidth, column.Width)
            End If
        Next
        Return width
    End Function

    ''' <summary>
    ''' Moves the splitter by delta pixels, kept within the panels' minimum sizes.
    ''' </summary>
    Private Sub FitSplitter(ByVal split As SplitContainer, ByVal delta As Integer)
        Dim size As Integer = If(split.Orientation = Orientation.Horizontal, split.Height, split.Width)
        Dim maxDistance As Integer = size - split.Panel2MinSize - split.SplitterWidth
        If maxDistance < split.Panel1MinSize Then Return
        split.SplitterDistance = Math.Max(split.Panel1MinSize, Math.Min(maxDistance, split.SplitterDistance + delta))
    End Sub

    ''' <summary>
    ''' Replaces the zone-number choices in column 12 of one phone row with listNumbersZone.
    ''' </summary>
    Private Sub ListNumZoneForTelephCall(ByVal numRow As Integer, ByVal listNumbersZone() As String)
        Dim cboxCell As DataGridViewComboBoxCell = tableTel_GrpEvents.Rows(numRow).Cells(12)
        cboxCell.Items.Clear()
        cboxCell.Items.AddRange(listNumbersZone)
    End Sub
End Class
