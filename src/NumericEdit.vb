''' <summary>
''' A spin-box user control that keeps a Decimal clamped between Minimum and Maximum and shows it in
''' a text box. The value can change through the Value property, the two repeat buttons stepping by
''' Increment, or text typed into the box and parsed when the box validates or loses focus. Each of
''' these paths stores the new value, clamps it with ConstrainValue, and then calls DisplayValue to
''' reformat it, except Validating, which leaves display to Leave.
''' </summary>
Public Class NumericEdit
    Dim _neValue As Decimal = 0
    Dim _Maximum As Decimal = 100
    Dim _Minimum As Decimal = 0
    Dim _Increment As Decimal = 1
    Dim _DecimalPlaces As Integer = 0

    Property Value() As Decimal
        Get
            Return _neValue
        End Get
        Set(ByVal Value As Decimal)
            _neValue = Value
            ' Clamping runs before display, so setting 150 with Maximum 100 stores and shows 100.
            ConstrainValue()
            DisplayValue()
        End Set
    End Property

    Property Maximum() As Decimal
        Get
            Return _Maximum
        End Get
        Set(ByVal Value As Decimal)
            _Maximum = Value
        End Set
    End Property

    Property Minimum() As Decimal
        Get
            Return _Minimum
        End Get
        Set(ByVal Value As Decimal)
            _Minimum = Value
        End Set
    End Property

    Public Property Increment() As Decimal
        Get
            Return _Increment
        End Get
        Set(ByVal Value As Decimal)
            _Increment = Value
        End Set
    End Property

    Public Property DecimalPlaces() As Integer
        Get
            Return _DecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            _DecimalPlaces = Value
        End Set
    End Property

    Private Sub NumericEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rBtnIncrement.Interval = 500
        rbtnDecrement.Interval = 500
        DisplayValue()
    End Sub

    Private Sub DisplayValue()
        ' With DecimalPlaces 2 this builds "{0:F2}", so 3.5 shows as "3.50"; only the text is
        ' rounded, not the stored value.
        Dim template As String = "{0:F" & DecimalPlaces & "}"
        txbValue.Text = String.Format(template, _neValue)
    End Sub

    Private Sub ConstrainValue()
        ' Maximum is tested before Minimum, so if Minimum exceeds Maximum, Minimum wins: with
        ' limits 10 and 5, a value of 7 becomes 5, then 10.
        If _neValue > Maximum Then
            _neValue = Maximum
        End If

        If _neValue < Minimum Then
            _neValue = Minimum
        End If
    End Sub

    Private Sub rBtnIncrement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rBtnIncrement.Click
        ' With value 99.5, Increment 1 and Maximum 100, the sum 100.5 is clamped to 100.
        _neValue += _Increment
        ConstrainValue()
        DisplayValue()
    End Sub

    Private Sub rbtnDecrement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnDecrement.Click
        _neValue -= _Increment
        ConstrainValue()
        DisplayValue()
    End Sub

    Private Sub txbValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txbValue.KeyPress
        ' No minus sign is accepted, so negative values cannot be typed.
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or e.KeyChar = ".") Then
            e.Handled = True
        End If
    End Sub

    Private Sub txbValue_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbValue.Validating
        Dim TempValue As Decimal = 0

        ' Text that fails to parse, such as an empty box or a lone ".", leaves the previous value
        ' in place.
        If Decimal.TryParse(txbValue.Text, TempValue) Then
            _neValue = TempValue
            ConstrainValue()
        End If
    End Sub

    Private Sub txbValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbValue.Leave
        ' The handler ignores both arguments, so passing Nothing is enough to reparse;
        ' DisplayValue then replaces the typed text with the formatted stored value.
        txbValue_Validating(Nothing, Nothing)
        DisplayValue()
    End Sub

End Class
