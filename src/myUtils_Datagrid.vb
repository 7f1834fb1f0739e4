Imports System.Data
Imports System.Windows.Forms


Public Class myUtils_Datagrid

    '=======================================================
    'Proc     DataGridApplyAutomaticWidths
    'Purpose   This procedure applies new column widths to a
    '          DataGrid control to appropriately fit the
    '          widest entry in the column. The search is
    '          restricted to a number of rows since searching all
    '          rows in a large dataset would be time consuming.
    '          There are two versions of this function. This
    '          version creates a new DataGridTableStyle.
    'Inputs    DataGrid: the DataGrid control
    '          NumberOfRowsToScan: the number of rows to look
    '              at (1000 is a good number)
    '          MaxPixelWidth: the maximum width of any column
    'Output   returns: the new table style (which has been
    '          added to the DataGrid's TableStyles collection
    '=======================================================
    Public Shared Function DataGridApplyAutomaticWidths(ByVal DataGrid As DataGrid, ByVal NumberOfRowsToScan As Integer, ByVal MaxPixelWidth As Integer) As DataGridTableStyle

        ' The Graphics comes from the grid, so text is measured in the grid's own device context.
        ' It is disposed in the Finally block even when a later step throws.
        Dim G As Graphics = DataGrid.CreateGraphics()
        Dim DColumn As DataColumn
        Dim NewCol As DataGridTextBoxColumn
        Dim R As DataRow
        Dim ColWidth As Integer
        Dim I As Integer
        Dim DataTable As DataTable
        Dim NewTableStyle As New DataGridTableStyle

        '---set up the size data---
        Try

            ' DataSource is reached through late binding, so a source with no Tables member fails
            ' at run time. Only the first table is sized.
            DataTable = DataGrid.DataSource.Tables(0)
            ' Clamping keeps the row loop inside the table. For example, asking for 1000 rows of a
            ' 37-row table scans 37 rows. An empty table leaves each column at its header width.
            NumberOfRowsToScan = System.Math.Min(NumberOfRowsToScan, DataTable.Rows.Count)

            '---clear out the table stylestable---
            DataGrid.TableStyles.Clear()

            '---set up the new table style and tell it which table---
            NewTableStyle.MappingName = DataTable.TableName

            '---for every column in the datatable...
            For Each DColumn In DataTable.Columns

                '---create a new columnstyle---
                NewCol = New DataGridTextBoxColumn
                With NewCol
                    .TextBox.Enabled = True
                    .HeaderText = DColumn.ColumnName
                    ' The grid binds a column style to its data only when MappingName equals the
                    ' DataColumn name.
                    .MappingName = DColumn.ColumnName
                    '---initialize with header width
                    ColWidth = G.MeasureString(.HeaderText, DataGrid.Font, MaxPixelWidth).Width
                End With

                '---don't check all rows or it can be too slow---
                For I = 0 To NumberOfRowsToScan - 1

                    R = DataTable.Rows(I)

                    '---check if this row's value is longer; if so, make that the new column width---
                    If Not IsDBNull(R(DColumn.ColumnName)) Then
                        ' DBNull is skipped because it cannot be converted to the String that
                        ' MeasureString needs. Text is laid out within MaxPixelWidth, and the
                        ' Single result is rounded when stored in ColWidth.
                        ColWidth = System.Math.Max(ColWidth, G.MeasureString(R(DColumn.ColumnName), DataGrid.Font, MaxPixelWidth).Width)
                    End If
                Next

                '---add the column style to the table style---
                NewCol.Width = ColWidth + 4
                ' The width set above adds 4 pixels of margin, so a 57.4 measurement becomes 57
                ' and then 61. Styles are added in DataTable column order.
                NewTableStyle.GridColumnStyles.Add(NewCol)
            Next

            '---add the table style to the DataGrid's table styles---
            DataGrid.TableStyles.Add(NewTableStyle)
        Finally
            '---release the resources---
            G.Dispose()
        End Try

        ' The old styles are cleared before the new one is added. If a step throws in between, the
        ' grid is left with no table styles.
        Return NewTableStyle
    End Function

    '=======================================================
    'Proc     DataGridApplyAutomaticWidths
    'Purpose   This procedure applies new column widths to a
    '          DataGrid control to appropriately fit the
    '          widest entry in the column. The search is
    '          restricted to a number of rows since searching all
    '          rows in a large dataset would be time consuming.
    '          There are two versions of this function. This
    '          version takes an existing DataGridTableStyle
    '          and changes its column widths.
    'Inputs    DataGrid: the DataGrid control
    '          TableStyle: the existing TableStyle you want
    '              to change
    '          NumberOfRowsToScan: the number of rows to look
    '              at (1000 is a good number)
    '          MaxPixelWidth: the maximum width of any column
    'Output   returns: the updated table style
    '=======================================================
    Public Shared Function DataGridApplyAutomaticWidths(ByVal DataGrid As DataGrid, ByVal TableStyle As DataGridTableStyle, ByVal NumberOfRowsToScan As Integer, ByVal MaxPixelWidth As Integer) As DataGridTableStyle

        Dim G As Graphics = DataGrid.CreateGraphics()
        Dim DColumn As DataColumn
        Dim CurrentCol As DataGridColumnStyle
        Dim R As DataRow
        Dim ColWidth As Integer
        Dim I As Integer
        Dim DataTable As DataTable

        '---set up the size data---
        Try

            ' Only columns that already have a style of the same name are resized, and other
            ' styles are left alone. This overload neither clears nor adds table styles.
            DataTable = DataGrid.DataSource.Tables(0)
            NumberOfRowsToScan = System.Math.Min(NumberOfRowsToScan, DataTable.Rows.Count)

            '---for every column in the datatable...
            For Each DColumn In DataTable.Columns

                'get the current column style
                CurrentCol = TableStyle.GridColumnStyles(DColumn.ColumnName)

                'if it exists
                If Not CurrentCol Is Nothing Then
                    '---initialize with header width
                    ColWidth = G.MeasureString(CurrentCol.HeaderText, DataGrid.Font, MaxPixelWidth).Width

                    '---don't check all rows or it can be too slow---
                    For I = 0 To NumberOfRowsToScan - 1

                        R = DataTable.Rows(I)

                        '---check if this row's value is longer; if so, make that the new column width---
                        If Not IsDBNull(R(DColumn.ColumnName)) Then
                            ColWidth = System.Math.Max(ColWidth, G.MeasureString(R(DColumn.ColumnName), DataGrid.Font, MaxPixelWidth).Width)
                        End If

                    Next

                    '---set the column style width
                    CurrentCol.Width = ColWidth + 4

                End If

            Next

        Finally
            '---release the resources---
            G.Dispose()
        End Try

        ' The caller's style is changed in place and returned as the same instance.
        Return TableStyle
    End Function

    ''' <summary>
    ''' Returns a new DataGridTextBoxColumn whose name and MappingName are MappingName and ReadOnly property is set to readonly
    ''' </summary>
    ''' <param name="MappingName">Name and MappingName of the column</param>
    ''' <param name="ReadOnly">True to set this column readonly, False otherwise</param>
    Public Shared Function GetNewDataGridTextBoxColumn(ByVal MappingName As String, ByVal [ReadOnly] As Boolean) As DataGridTextBoxColumn

        Dim TextBoxColumn As DataGridTextBoxColumn = GetNewDataGridTextBoxColumn(MappingName)
        ' This runs after the one-argument overload has set ReadOnly to True, so the caller's
        ' value wins.
        TextBoxColumn.ReadOnly = [ReadOnly]

        Return TextBoxColumn

    End Function

    ''' <summary>
    ''' Returns a new DataGridTextBoxColumn whose name and MappingName are MappingName and is ReadOnly
    ''' </summary>
    ''' <param name="MappingName">Name and MappingName of the column</param>
    Public Shared Function GetNewDataGridTextBoxColumn(ByVal MappingName As String) As DataGridTextBoxColumn

        Dim TextBoxColumn As New DataGridTextBoxColumn

        With TextBoxColumn
            .MappingName = MappingName
            .HeaderText = MappingName
            .ReadOnly = True
            ' The fixed width of 200 pixels holds until one of the automatic-width procedures
            ' replaces it.
            .Width = 200
        End With

        Return TextBoxColumn

    End Function

End Class
