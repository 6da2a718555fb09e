Imports System.Windows.Forms
''' <summary>
''' Grid column whose cells edit dates with a picker; its cell template is a CalendarCell.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New CalendarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell


        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Accepts Nothing, or a template whose runtime type is CalendarCell or a type derived
            ' from it. Any other type raises InvalidCastException.
            If value IsNot Nothing AndAlso _
                    Not GetType(CalendarCell).IsAssignableFrom( _
                    value.[GetType]) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class
''' <summary>
''' Text-box cell holding a DateTime, shown day first, then month, then a four-digit year. Editing
''' is handed to CalendarEditingControl.
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        Me.Style.Format = "dd/MM/yyyy"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, _
        ByVal initialFormattedValue As Object, _
        ByVal dataGridViewCellStyle As DataGridViewCellStyle)

        ' Set the value of the editing control to the current cell value.
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, _
            dataGridViewCellStyle)

        ' The grid built this control from EditType, so the cast matches the control it is
        ' hosting.
        Dim ctl As CalendarEditingControl = _
            CType(Me.DataGridView.EditingControl, _
            CalendarEditingControl)

        ' An empty Me.Value starts from DefaultNewRowValue; otherwise it must convert to Date.
        If Me.Value Is Nothing OrElse TypeOf Me.Value Is DBNull Then
            ctl.Value = CType(Me.DefaultNewRowValue, Date)
        Else
            ctl.Value = CType(Me.Value, Date)
        End If

    End Sub

    Public Overrides ReadOnly Property EditType() As System.Type
        Get
            ' Return the type of the editing contol that CalendarCell uses.
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As System.Type
        Get
            ' Return the type of the value that CalendarCell contains.

            Return GetType(DateTime)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' Use the current date and time as the default value.
            Return System.DateTime.Now
        End Get
    End Property
End Class
''' <summary>
''' DateTimePicker that the grid hosts while a CalendarCell is edited. It keeps the row index, the
''' owning grid and a changed flag, which the grid reads and writes through the interface.
''' </summary>
Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Sub New()
        ' Uses the same pattern as the cell, so shown and edited dates look alike.
        Me.Format = DateTimePickerFormat.Custom
        Me.CustomFormat = "dd/MM/yyyy"
    End Sub
    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The grid gets the culture's short date string, which need not match the dd/MM/yyyy
            ' display pattern.
            Return Me.Value.ToShortDateString()
        End Get
        Set(ByVal value As Object)
            ' Values that are not strings are ignored. Strings are parsed with the current
            ' culture, and text that cannot be parsed throws.
            If TypeOf value Is String Then
                Me.Value = System.DateTime.Parse(CStr(value))
            End If
        End Set
    End Property
    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.Value.ToShortDateString()
    End Function
    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the font and the drop-down calendar colours follow the cell style.
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub
    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property
    Public Function EditingControlWantsInputKey(ByVal key As System.Windows.Forms.Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, _
                Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                ' Returning True keeps these keys in the picker for moving between and changing
                ' the day, month and year parts. All other keys are left to the grid.
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) _
        Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' No preparation needs to be done.
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() _
        As Boolean Implements _
        IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' The control's size does not change with its value, so the grid need not move it.
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As _
        System.Windows.Forms.DataGridView Implements _
        System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements _
        System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As _
            System.Windows.Forms.Cursor Implements _
            System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    ''' <summary>
    ''' Setting the flag and marking the cell dirty tells the grid an edit is pending, so it takes
    ''' the picker's value when editing ends.
    ''' </summary>
    Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)

        ' Notify the DataGridView that the contents of the cell have changed.
        valueIsChanged = True
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)

        MyBase.OnValueChanged(eventargs)
    End Sub
End Class
