' Stand-in for the infrastructure's WIC controls: the extender, grid, combo box and date picker
' the panel's designer uses. Not the real controls.
Namespace TALMEBEX.Infrastructure.Control

    Public Enum AcceptedType
        [String]
        [Integer]
    End Enum

    ''' <summary>
    ''' Gives the panel's controls their input rules. An Integer value type lets only digits be
    ''' typed. The designer passes False or 0 to the other rules, which leaves a control as it is.
    ''' </summary>
    Public Class WICExtender
        Inherits System.ComponentModel.Component

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetValueType(ByVal control As System.Windows.Forms.Control, ByVal value As AcceptedType)
            RemoveHandler control.KeyPress, AddressOf DigitsOnly
            If value = AcceptedType.Integer Then AddHandler control.KeyPress, AddressOf DigitsOnly
        End Sub

        Private Sub DigitsOnly(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
        End Sub

        Public Sub SetNeverResize(ByVal control As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub

        Public Sub SetRequired(ByVal control As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub

        Public Sub SetCanBeNegative(ByVal control As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub

        Public Sub SetIntegerLength(ByVal control As System.Windows.Forms.Control, ByVal value As Byte)
        End Sub

        Public Sub SetToggle(ByVal control As System.Windows.Forms.Control, ByVal value As Boolean)
        End Sub
    End Class

    ''' <summary>The panels' grid; it keeps the designer's row-editing settings.</summary>
    Public Class WICDataGridView
        Inherits DataGridView

        Public Property AddRowButton As Button
        Public Property RemoveRowButton As Button
        Public Property RowEditing As Integer
        Public Property RowValid As Boolean

        ''' <summary>Gives the grid the panels' common border.</summary>
        Public Sub SetGridStyle()
            BorderStyle = BorderStyle.FixedSingle
        End Sub
    End Class

    ''' <summary>The panels' combo box; it keeps the designer's list settings.</summary>
    Public Class WICComboBox
        Inherits ComboBox

        Public Property AllowNull As Boolean
        Public Property MyActiveList As Object
        Public Property MyList As Object
        Public Property [ReadOnly] As Boolean
        Public Property Type As AcceptedType
    End Class

    ''' <summary>
    ''' A date picker that can hold no date: it shows blank, NullableValue is Nothing and Value
    ''' is New Date(0) until a date is picked or set.
    ''' </summary>
    Public Class WICDateTimePicker
        Inherits DateTimePicker

        Public Enum BindTypes
            System_DateTime
        End Enum

        Public Enum DateTypes
            CustomFormat
        End Enum

        Private _nullableValue As Date?
        Private _customFormat As String
        Private _canBeNull As Boolean

        Public Property BindType As BindTypes
        Public Property DateType As DateTypes
        Public Property DateAsSaved As DateTimeOffset
        Public Property NullableDateAsSaved As DateTimeOffset
        Public Property Offset As DateTimeOffset
        Public Property DateOnly As Date
        Public Property IncompleteDate As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property SuppressValidation As Boolean
        Public Property UseTime As Boolean
        Public Property UseUTC As Boolean
        Public Property UsingShortDate As Boolean

        ''' <summary>Setting it to True empties the picker.</summary>
        Public Property CanBeNull As Boolean
            Get
                Return _canBeNull
            End Get
            Set(ByVal value As Boolean)
                _canBeNull = value
                If value Then Me.Value = New Date(0)
            End Set
        End Property

        Public ReadOnly Property NullableValue As Date?
            Get
                Return _nullableValue
            End Get
        End Property

        Public Shadows Property Value As Date
            Get
                Return _nullableValue.GetValueOrDefault(New Date(0))
            End Get
            Set(ByVal value As Date)
                If value = New Date(0) Then
                    ' The calendar opens on today, so picking any other date is a change.
                    MyBase.Value = Date.Today
                    _nullableValue = Nothing
                Else
                    MyBase.Value = value
                    _nullableValue = If(UseTime, value, value.Date)
                End If
                ShowValue()
            End Set
        End Property

        Public Shadows Property CustomFormat As String
            Get
                Return _customFormat
            End Get
            Set(ByVal value As String)
                _customFormat = value
                ShowValue()
            End Set
        End Property

        ''' <summary>A date the user picks or types becomes the value.</summary>
        Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)
            _nullableValue = If(UseTime, MyBase.Value, MyBase.Value.Date)
            ShowValue()
            MyBase.OnValueChanged(eventargs)
        End Sub

        Private Sub ShowValue()
            Format = DateTimePickerFormat.Custom
            MyBase.CustomFormat = If(_nullableValue.HasValue, _customFormat, " ")
            Invalidate()
        End Sub
    End Class

End Namespace
