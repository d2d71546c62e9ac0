Namespace Global.Controls.Classes

    ''' <summary>
    ''' A grid column for HH:mm time text, edited in the grid's own text box.
    ''' </summary>
    Public Class TimeColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TimeCell())
        End Sub
    End Class

    ''' <summary>
    ''' Takes a typed time such as 7:02, 07:02 or 0702 as HH:mm text; text that is no time leaves
    ''' the cell's value as it was.
    ''' </summary>
    Public Class TimeCell
        Inherits DataGridViewTextBoxCell

        Public Overrides Function ParseFormattedValue(FormattedValue As Object, CellStyle As DataGridViewCellStyle, FormattedValueTypeConverter As ComponentModel.TypeConverter, ValueTypeConverter As ComponentModel.TypeConverter) As Object
            Dim Time As DateTime
            If DateTime.TryParseExact(Convert.ToString(FormattedValue).Trim(), {"H:mm", "HHmm"}, Nothing, Globalization.DateTimeStyles.None, Time) Then
                Return Time.ToString("HH:mm")
            End If
            Return GetValue(RowIndex)
        End Function
    End Class
End Namespace
