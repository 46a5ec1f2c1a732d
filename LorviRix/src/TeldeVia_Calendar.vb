' Sets up a DataGridView column whose cells hold DateTime values and are edited in place with a
' short-format DateTimePicker. The column is built around a CalendarCell template, and
' CalendarCell names CalendarEditingControl as its editor. When editing starts, the cell loads its
' value into that editor, or the current time if the cell is empty. The editor returns its value
' as a short date string and marks the grid's current cell dirty on each change, so the grid
' commits the edit.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class TeldeVia_CalendarColumn
    Inherits DataGridViewColumn

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The CalendarCell passed to the base constructor becomes the column's cell template,
        ' which the grid copies for each cell in this column.
        MyBase.New(New CalendarCell())
        InitializeComponent()
    End Sub

    ' Need to override dispose to clean-up resources.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The field is released only on an explicit dispose (disposing is True) and only once it
        ' has been created.
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Do not need to use a component container so left as standard
    ' comment as a dummy.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ' Container for non-visible components. 
        components = New CalendarCell()
    End Sub

    ''' <summary>
    ''' Holds a separate CalendarCell created in InitializeComponent, not the cell template; only
    ''' Dispose uses it here.
    ''' </summary>
    Private components As CalendarCell
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal Value As DataGridViewCell)
            ' Ensure that the cell used for the template is a CalendarCell.
            If Not (Value Is Nothing) AndAlso _
                Not Value.GetType().IsAssignableFrom(GetType(CalendarCell)) _
                Then
                ' A non-null template passes only when its runtime type is CalendarCell or a type
                ' CalendarCell derives from; Nothing goes to the base setter unchecked.
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = Value
        End Set
    End Property
End Class

Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' "d" is the current culture's short date pattern, so the grid shows cell values without the
    ''' time part.
    ''' </summary>
    Public Sub New()
        ' Use the short date format.
        Me.Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, _
        ByVal initialFormattedValue As Object, _
        ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Set the value of the editing control to the current cell value.
        MyBase.InitializeEditingControl(rowIndex, _
        initialFormattedValue, dataGridViewCellStyle)
        ' The grid has already created an editor of the type given by EditType, which makes this
        ' cast hold.
        Dim ctl As CalendarEditingControl = CType(Me.DataGridView.EditingControl, CalendarEditingControl)
        ' An unset or null cell value starts the editor at the default new-row value.
        If Me.Value Is Nothing OrElse TypeOf Me.Value Is DBNull Then
            ' DefaultNewRowValue returns DateTime.Now, so an empty or DBNull cell opens the picker
            ' at the current date and time.
            ctl.Value = CType(Me.DefaultNewRowValue, Date)
        Else
            ctl.Value = CType(Me.Value, Date)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' Return the type of the editing contol that CalendarCell uses.
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' DateTime as ValueType tells the grid to convert the editor's formatted string back into a
    ''' DateTime for the cell.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Return the type of the value that CalendarCell contains.

            Return GetType(DateTime)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            ' Use the current date and time as the default value.
            Return DateTime.Now
        End Get
    End Property
End Class

Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Sub New()

        ' Short format matches the cell's "d" format, so the picker and the cell show the same
        ' date text.
        Me.Format = DateTimePickerFormat.Short

    End Sub

    Property EditingControlFormattedValue() As Object _
        Implements IDataGridViewEditingControl.EditingControlFormattedValue

        Get
            ' Only the date part is returned, in the culture's short pattern; the time of day is
            ' dropped.
            Return Value.ToShortDateString()
        End Get

        Set(ByVal value As Object)
            ' Non-string values are ignored; a string DateTime.Parse cannot read throws a
            ' FormatException here.
            If TypeOf value Is String Then
                Me.Value = DateTime.Parse(CStr(value))
            End If
        End Set

    End Property

    Public Function GetEditingControlFormattedValue(ByVal context _
        As DataGridViewDataErrorContexts) As Object _
        Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Value.ToShortDateString()
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle _
        As DataGridViewCellStyle) Implements _
        IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' The cell style's colours are applied to the drop-down calendar, not the picker's text
        ' area.
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Property EditingControlRowIndex() As Integer _
        Implements IDataGridViewEditingControl.EditingControlRowIndex

        Get
            Return rowIndexNum
        End Get

        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal _
        dataGridViewWantsInputKey As Boolean) As Boolean Implements _
        IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Masking with Keys.KeyCode strips modifier bits, so Shift+Left still matches Left; these
        ' navigation keys stay with the picker, and every other key, including Tab and Enter, is
        ' left to the grid.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, _
            Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) _
        Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        ' No preparation needs to be done.
    End Sub

    ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
        Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' No repositioning needs to be done.
            Return False
        End Get
    End Property

    Property EditingControlDataGridView() As DataGridView Implements _
        IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property


    Property EditingControlValueChanged() As Boolean Implements _
        IDataGridViewEditingControl.EditingControlValueChanged
        Get
            ' Set True by OnValueChanged; the grid reads this flag to decide whether the edited
            ' value must be committed.
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property


    ReadOnly Property EditingPanelCursor() As Cursor Implements _
        IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        valueIsChanged = True
        ' Marking the cell dirty is what makes the grid push the picker's value into the cell;
        ' EditingControlDataGridView must be set before any value change, or this call throws.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub
End Class
