''' <summary>
''' A grid text column whose cells, while editing, let through digits, control keys and, only
''' when AllowDecimal, one decimal point.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean

    Public Sub New()
        CellTemplate = New NumericCell
    End Sub

    Private Class NumericCell
        Inherits DataGridViewTextBoxCell

        Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            AddHandler DataGridView.EditingControl.KeyPress, AddressOf EditingKeyPress
        End Sub

        Public Overrides Sub DetachEditingControl()
            RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf EditingKeyPress
            MyBase.DetachEditingControl()
        End Sub

        ''' <summary>
        ''' What was typed becomes the column's type, as the grid does on .NET; Mono's grid would
        ''' parse it to the type of the value the cell already holds.
        ''' </summary>
        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As ComponentModel.TypeConverter, ByVal valueTypeConverter As ComponentModel.TypeConverter) As Object
            If Trim(formattedValue) = "" Then Return cellStyle.DataSourceNullValue
            Return ComponentModel.TypeDescriptor.GetConverter(OwningColumn.ValueType).ConvertFromString(formattedValue)
        End Function

        Private Shared Sub EditingKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim box As TextBox = sender
            Dim column As DataGridViewNumericTextBoxColumn = CType(sender, IDataGridViewEditingControl).EditingControlDataGridView.CurrentCell.OwningColumn
            If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then Exit Sub
            e.Handled = Not (column.AllowDecimal AndAlso e.KeyChar = "."c AndAlso Not box.Text.Contains("."))
        End Sub
    End Class
End Class
