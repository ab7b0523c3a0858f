' Provides a four-button direction pad. Init sizes the control to its panel and routes every click
' on the panel's child controls to one handler. That handler names the clicked button's direction
' in a cShiftEventArgs and raises a_ShiftClick.
Option Explicit On
Option Strict On

Public Class cShift
      Inherits System.Windows.Forms.UserControl

      Public Event a_ShiftClick(ByVal sender As Object, ByVal e As cShiftEventArgs)

      Public Sub New()
            MyBase.New
            'This call is required by the Windows Form Designer.
            InitializeComponent()

            Init()
      End Sub

      Private Sub Init()
            ' Matches the control to the panel holding the buttons.
            Me.Size = Me.panShift.Size

            Dim ctrl As Control
            For Each ctrl In Me.panShift.Controls
                  AddHandler ctrl.Click, AddressOf Me.btnClick
            Next

      End Sub

      ''' <summary>
      ''' Reads the right button's color but paints all four.
      ''' </summary>
      Public Property btnColor() As System.Drawing.Color
            Get
                  Return Me.btnRight.BackColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                  Me.btnRight.BackColor = Value
                  Me.btnLeft.BackColor = Value
                  Me.btnUp.BackColor = Value
                  Me.btnDown.BackColor = Value
            End Set
      End Property

      ''' <summary>
      ''' A child that is none of the four buttons leaves shift at its default, up, and still raises
      ''' the event.
      ''' </summary>
      Private Sub btnClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim shift As cShiftEventArgs.type_shift
            If sender Is Me.btnUp Then
                  shift = cShiftEventArgs.type_shift.up
            ElseIf sender Is Me.btnDown Then
                  shift = cShiftEventArgs.type_shift.down
            ElseIf sender Is Me.btnLeft Then
                  shift = cShiftEventArgs.type_shift.left
            ElseIf sender Is Me.btnRight Then
                  shift = cShiftEventArgs.type_shift.right
            End If
            RaiseEvent a_ShiftClick(Me, New cShiftEventArgs(shift))
      End Sub
End Class
