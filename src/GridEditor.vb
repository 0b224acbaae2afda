''' <summary>
''' The grid editor that the entry screens share: one table in the upper grid and, when the subclass
''' names one, the rows of a detail table that belong to the row selected above. The subclass names
''' the tables, the link column, the columns shown as lists, the permission that allows editing and
''' what happens after Save. Keys are the first column; new rows get negative keys until saved.
''' </summary>
Public Class GridEditor
    Protected MasterTable As String
    Protected DetailTable As String = ""
    Protected LinkColumn As String
    Protected EditPermission As String
    Protected ReadOnlyMaster As Boolean = False
    ''' <summary>
    ''' Column name -> query of (key, name) rows: the column is shown as a list of those names.
    ''' </summary>
    Protected ReadOnly Lists As New Dictionary(Of String, String)
    Protected Master As DataTable
    Protected Detail As DataTable
    Protected WithEvents MasterBinding As BindingSource
    Protected DetailBinding As New BindingSource

    Private Sub GridEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim canEdit As Boolean = ValidatePermission(EditPermission)
        MasterGrid.ReadOnly = ReadOnlyMaster Or Not canEdit
        MasterGrid.AllowUserToDeleteRows = Not MasterGrid.ReadOnly
        DetailGrid.ReadOnly = Not canEdit
        DetailGrid.AllowUserToDeleteRows = canEdit
        DetailGrid.Visible = DetailTable <> ""
        SaveButton.Enabled = canEdit
        NewButton.Enabled = canEdit
        LoadData()
    End Sub

    Protected Overridable Sub LoadData()
        Master = LoadTable(MasterTable)
        MasterBinding = Bind(MasterGrid, Master)
        If DetailTable <> "" Then
            Detail = LoadTable(DetailTable)
            AddHandler Detail.TableNewRow, Sub(s As Object, e As DataTableNewRowEventArgs) e.Row(LinkColumn) = CurrentKey()
            DetailBinding = Bind(DetailGrid, Detail)
            DetailGrid.Columns(0).Visible = False
            DetailGrid.Columns(LinkColumn).Visible = False
        End If
        MasterGrid.Columns(0).ReadOnly = True
        FilterDetail()
    End Sub

    Private Function LoadTable(ByVal name As String) As DataTable
        Dim table As DataTable = GetTable("SELECT * FROM " & name & " ORDER BY 1")
        table.Columns(0).AutoIncrement = True
        table.Columns(0).AutoIncrementSeed = -1
        table.Columns(0).AutoIncrementStep = -1
        Return table
    End Function

    ''' <summary>
    ''' Builds the grid's columns before binding it: a column named in Lists shows as a list of names.
    ''' </summary>
    Private Function Bind(ByVal grid As DataGridView, ByVal table As DataTable) As BindingSource
        grid.AutoGenerateColumns = False
        grid.DataSource = Nothing
        grid.Columns.Clear()
        For Each column As DataColumn In table.Columns
            Dim shown As DataGridViewColumn
            If Lists.ContainsKey(column.ColumnName) Then
                Dim items As DataTable = GetTable(Lists(column.ColumnName))
                shown = New DataGridViewComboBoxColumn With {.ValueMember = items.Columns(0).ColumnName, .DisplayMember = items.Columns(1).ColumnName, .DataSource = items}
            ElseIf column.DataType Is GetType(Boolean) Then
                shown = New DataGridViewCheckBoxColumn
            Else
                shown = New DataGridViewTextBoxColumn
            End If
            shown.Name = column.ColumnName
            shown.HeaderText = column.ColumnName
            shown.DataPropertyName = column.ColumnName
            grid.Columns.Add(shown)
        Next
        Bind = New BindingSource(table, "")
        grid.DataSource = Bind
    End Function

    ''' <summary>
    ''' Shows a list column's name for its key: Mono's grid would show the key itself.
    ''' </summary>
    Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles MasterGrid.CellFormatting, DetailGrid.CellFormatting
        Dim list = TryCast(sender.Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        If list Is Nothing OrElse IsDBNull(e.Value) OrElse e.Value Is Nothing Then Exit Sub
        Dim match As DataRow() = CType(list.DataSource, DataTable).Select(list.ValueMember & " = " & e.Value)
        If match.Length > 0 Then e.Value = match(0)(1) & ""
        e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' Puts the key of the name picked in a list column into the row, which Mono's grid leaves undone.
    ''' </summary>
    Private Sub Grid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles MasterGrid.EditingControlShowing, DetailGrid.EditingControlShowing
        Dim picker = TryCast(e.Control, ComboBox)
        If picker Is Nothing Then Exit Sub
        RemoveHandler picker.SelectionChangeCommitted, AddressOf Picked
        AddHandler picker.SelectionChangeCommitted, AddressOf Picked
    End Sub

    Private Sub Picked(ByVal sender As Object, ByVal e As EventArgs)
        Dim grid As DataGridView = CType(sender, IDataGridViewEditingControl).EditingControlDataGridView
        CType(grid.CurrentRow.DataBoundItem, DataRowView)(grid.CurrentCell.OwningColumn.DataPropertyName) = CType(sender, ComboBox).SelectedValue
    End Sub

    Protected Function CurrentKey() As Object
        If MasterBinding.Current Is Nothing Then Return DBNull.Value
        Return CType(MasterBinding.Current, DataRowView)(0)
    End Function

    Private Sub FilterDetail() Handles MasterBinding.CurrentChanged
        If Detail Is Nothing Then Exit Sub
        Dim key As Object = CurrentKey()
        DetailBinding.Filter = If(IsDBNull(key), "1 = 0", LinkColumn & " = " & key)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        MasterGrid.EndEdit()
        DetailGrid.EndEdit()
        MasterBinding.EndEdit()
        DetailBinding.EndEdit()
        Dim keys As New Dictionary(Of Object, Object)
        Try
            If Detail IsNot Nothing Then
                For Each gone As DataRow In Master.Select("", "", DataViewRowState.Deleted)
                    For Each child As DataRow In Detail.Select(LinkColumn & " = " & gone(0, DataRowVersion.Original))
                        child.Delete()
                    Next
                Next
                SaveRows(Detail, DetailTable, DataViewRowState.Deleted, keys)
            End If
            SaveRows(Master, MasterTable, DataViewRowState.Deleted Or DataViewRowState.Added Or DataViewRowState.ModifiedCurrent, keys)
            If Detail IsNot Nothing Then
                For Each child As DataRow In Detail.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                    If keys.ContainsKey(child(LinkColumn)) Then child(LinkColumn) = keys(child(LinkColumn))
                Next
                SaveRows(Detail, DetailTable, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent, New Dictionary(Of Object, Object))
            End If
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "Save", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        AfterSave()
        Dim current As Object = CurrentKey()
        If keys.ContainsKey(current) Then current = keys(current)
        LoadData()
        SelectKey(current)
    End Sub

    ''' <summary>
    ''' Selects the upper grid's row of that key. (Mono's Find misses a row just added.)
    ''' </summary>
    Protected Sub SelectKey(ByVal key As Object)
        For i As Integer = 0 To MasterBinding.Count - 1
            If MasterBinding(i)(0).Equals(key) Then MasterBinding.Position = i
        Next
    End Sub

    ''' <summary>
    ''' Writes the rows in the given states with parameterized INSERT, UPDATE and DELETE. An INSERT
    ''' leaves out the key and the empty columns, so the table's defaults apply, and a row added
    ''' with New but left blank is not written; keys maps each new row's temporary key to the
    ''' one the database gave it.
    ''' </summary>
    Private Sub SaveRows(ByVal table As DataTable, ByVal name As String, ByVal states As DataViewRowState, ByVal keys As Dictionary(Of Object, Object))
        Dim key As String = "[" & table.Columns(0).ColumnName & "]"
        For Each row As DataRow In table.Select("", "", states)
            If row.RowState = DataRowState.Added AndAlso table.Columns.Cast(Of DataColumn)().Skip(1).All(Function(c) IsDBNull(row(c)) Or c.ColumnName = LinkColumn) Then Continue For
            Dim values As New List(Of Object)
            Dim columns As New List(Of String)
            If row.RowState <> DataRowState.Deleted Then
                For Each column As DataColumn In table.Columns
                    If column.Ordinal > 0 And (row.RowState = DataRowState.Modified Or Not IsDBNull(row(column))) Then
                        columns.Add("[" & column.ColumnName & "]")
                        values.AddRange({"@p" & column.Ordinal, row(column)})
                    End If
                Next
            End If
            Select Case row.RowState
                Case DataRowState.Deleted
                    ExecuteSql("DELETE FROM " & name & " WHERE " & key & " = @Key", "@Key", row(0, DataRowVersion.Original))
                Case DataRowState.Added
                    keys(row(0)) = CInt(GetTable("INSERT INTO " & name & " (" & String.Join(", ", columns) & ") VALUES (" & String.Join(", ", values.Where(Function(v, i) i Mod 2 = 0)) & "); SELECT SCOPE_IDENTITY()", values.ToArray()).Rows(0)(0))
                Case DataRowState.Modified
                    values.AddRange({"@Key", row(0)})
                    ExecuteSql("UPDATE " & name & " SET " & String.Join(", ", columns.Select(Function(c, i) c & " = " & values(2 * i))) & " WHERE " & key & " = @Key", values.ToArray())
            End Select
        Next
    End Sub

    Private ActiveGrid As DataGridView

    Private Sub Grid_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MasterGrid.Enter, DetailGrid.Enter
        ActiveGrid = sender
    End Sub

    ''' <summary>
    ''' Adds a row to the grid last entered, or to the detail grid when the upper one is read-only. The
    ''' grids' own row for typing a new one is off: under Mono it fails once the grid has to scroll.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim grid As DataGridView = If(ActiveGrid Is DetailGrid Or MasterGrid.ReadOnly, DetailGrid, MasterGrid)
        If grid.ReadOnly Or Not grid.Visible Then Exit Sub
        CType(grid.DataSource, BindingSource).AddNew()
        grid.Focus()
    End Sub

    Protected Overridable Sub AfterSave()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
