' Keeps one value in three up-down fields that step it by coarse, fine and extra-fine increments.
' Each field's change handler copies its value into the other two, and the limits go to all three
' alike so the copy fits each. The public ValueChanged comes only from the coarse handler. A fine
' change still reaches it, because writing the coarse Value fires that handler.
Option Explicit On
Option Strict On

Imports System.Windows.Forms

Namespace belleroLib
    Public Class cNumUpDown

        Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            Init()
        End Sub

        ''' <summary>
        ''' Defaults are the full Decimal range, steps of 1, 0.1 and 0.01, and two decimal places.
        ''' </summary>
        Private Sub Init()
            a_setLimits(Decimal.MinValue, Decimal.MaxValue)
            a_setIncrement(1, 0.1F, 0.01F)
            a_setDecimalPlaces(2)
        End Sub

        Public Property Increment_course() As System.Decimal
            Get
                Return NumUpDown.Increment
            End Get
            Set(ByVal Value As System.Decimal)
                NumUpDown.Increment = Value
            End Set
        End Property

        Public Property Increment_fine() As System.Decimal
            Get
                Return NumUpDown_Fine.Increment
            End Get
            Set(ByVal Value As System.Decimal)
                NumUpDown_Fine.Increment = Value
            End Set
        End Property

        Public Property Increment_xfine() As System.Decimal
            Get
                Return NumUpDown_XFine.Increment
            End Get
            Set(ByVal Value As System.Decimal)
                NumUpDown_XFine.Increment = Value
            End Set
        End Property

        ''' <summary>
        ''' Round-trips through Single, so values beyond about seven significant digits come back
        ''' rounded.
        ''' </summary>
        Public Property a_Value() As Single
            Get
                Return CSng(NumUpDown.Value)
            End Get
            Set(ByVal Value As Single)
                NumUpDown.Value = CDec(Value)
            End Set
        End Property

        Public Sub a_setIncrement(ByVal course As Single, ByVal fine As Single, ByVal xfine As Single)
            NumUpDown.Increment = CDec(course)
            NumUpDown_Fine.Increment = CDec(fine)
            NumUpDown_XFine.Increment = CDec(xfine)
        End Sub

        Public Sub a_setLimits(ByVal min As Decimal, ByVal max As Decimal)
            NumUpDown_Fine.Minimum = Decimal.MinValue
            NumUpDown_XFine.Minimum = Decimal.MinValue
            NumUpDown.Maximum = max
            NumUpDown_Fine.Maximum = max
            NumUpDown_XFine.Maximum = max
            NumUpDown.Minimum = min
            NumUpDown_Fine.Minimum = min
            NumUpDown_XFine.Minimum = min
        End Sub

        ''' <summary>
        ''' Sets display precision on the coarse field alone.
        ''' </summary>
        Public Sub a_setDecimalPlaces(ByVal value As Integer)
            NumUpDown.DecimalPlaces = value
        End Sub

        ''' <summary>
        ''' A field raises ValueChanged only when its number differs, so copying the same value back
        ''' ends the chain. For example, spinning fine from 1.0 to 1.1 sets coarse to 1.1, which
        ''' lands here, writes 1.1 back unchanged and raises the public event.
        ''' </summary>
        Private Sub NumUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDown.ValueChanged
            NumUpDown_Fine.Value = NumUpDown.Value
            NumUpDown_XFine.Value = NumUpDown.Value
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>
        ''' The coarse write already syncs extra-fine through its handler, so the next line finds
        ''' that value unchanged.
        ''' </summary>
        Private Sub NumUpDown_Fine_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDown_Fine.ValueChanged
            NumUpDown.Value = NumUpDown_Fine.Value
            NumUpDown_XFine.Value = NumUpDown_Fine.Value
        End Sub

        Private Sub NumUpDown_XFine_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDown_XFine.ValueChanged
            NumUpDown.Value = NumUpDown_XFine.Value
            NumUpDown_Fine.Value = NumUpDown_XFine.Value
        End Sub

    End Class
End Namespace
