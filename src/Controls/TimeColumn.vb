Namespace Global.Controls.Classes

    ''' <summary>
    ''' A grid column for HH:mm time text; a cell is edited with a time picker.
    ''' </summary>
    Public Class TimeColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New TimeCell())
        End Sub
    End Class

    ''' <summary>
    ''' Shows its HH:mm text and hands editing to a TimeEditingControl.
    ''' </summary>
    Public Class TimeCell
        Inherits DataGridViewCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TimeEditingControl)
            End Get
        End Property

        Public Overrides ReadOnly Property FormattedValueType As Type
            Get
                Return GetType(String)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(RowIndex As Integer, InitialFormattedValue As Object, CellStyle As DataGridViewCellStyle)
            MyBase.InitializeEditingControl(RowIndex, InitialFormattedValue, CellStyle)
            CType(DataGridView.EditingControl, TimeEditingControl).EditingControlFormattedValue = InitialFormattedValue
        End Sub

        Protected Overrides Sub Paint(Graphics As Graphics, ClipBounds As Rectangle, CellBounds As Rectangle, RowIndex As Integer, CellState As DataGridViewElementStates, Value As Object, FormattedValue As Object, ErrorText As String, CellStyle As DataGridViewCellStyle, AdvancedBorderStyle As DataGridViewAdvancedBorderStyle, PaintParts As DataGridViewPaintParts)
            Dim Selected As Boolean = (CellState And DataGridViewElementStates.Selected) <> 0 OrElse DataGridView.Rows(RowIndex).Selected
            Using Back As New SolidBrush(If(Selected, CellStyle.SelectionBackColor, CellStyle.BackColor))
                Graphics.FillRectangle(Back, CellBounds)
            End Using
            PaintBorder(Graphics, ClipBounds, CellBounds, CellStyle, AdvancedBorderStyle)
            TextRenderer.DrawText(Graphics, Convert.ToString(FormattedValue), CellStyle.Font, CellBounds, If(Selected, CellStyle.SelectionForeColor, CellStyle.ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

    ''' <summary>
    ''' The picker shown in a TimeCell while it is edited; its value goes back as HH:mm text.
    ''' </summary>
    Public Class TimeEditingControl
        Inherits DateTimePicker
        Implements IDataGridViewEditingControl

        Public Sub New()
            Format = DateTimePickerFormat.Custom
            CustomFormat = "HH:mm"
            ShowUpDown = True
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Value.ToString("HH:mm")
            End Get
            Set(NewValue As Object)
                ' Text that is no HH:mm time leaves the picker as it is.
                Dim Time As DateTime
                If DateTime.TryParseExact(Convert.ToString(NewValue), "HH:mm", Nothing, Globalization.DateTimeStyles.None, Time) Then
                    Value = DateTimePicker.MinimumDateTime.Date + Time.TimeOfDay
                End If
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return MyBase.Cursor
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Function GetEditingControlFormattedValue(Context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return EditingControlFormattedValue
        End Function

        Public Sub ApplyCellStyleToEditingControl(CellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = CellStyle.Font
        End Sub

        Public Function EditingControlWantsInputKey(KeyData As Keys, DataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case KeyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End
                    Return True
                Case Else
                    Return Not DataGridViewWantsInputKey
            End Select
        End Function

        Public Sub PrepareEditingControlForEdit(SelectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            EditingControlValueChanged = True
            EditingControlDataGridView?.NotifyCurrentCellDirty(True)
            MyBase.OnValueChanged(e)
        End Sub
    End Class
End Namespace
