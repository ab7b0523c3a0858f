''' <summary>
''' Merges value changes from four scroll bars, horizontal and vertical in coarse and fine pairs,
''' into one ValueChanged sent with itself as sender, but only while mflgEvents is true, which this
''' class never clears.
''' </summary>
Public Class cShift2
      Inherits System.Windows.Forms.UserControl

      Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      Private mflgEvents As Boolean = True

      Public Sub New()
            MyBase.New
            'This call is required by the Windows Form Designer.
            InitializeComponent()
      End Sub

      Private Sub onValueChanged(ByVal sender As Object, _
         ByVal e As System.EventArgs) Handles HScrollBar.ValueChanged, VScrollBar.ValueChanged, HScrollBar_Fine.ValueChanged, VScrollBar_Fine.ValueChanged

            If mflgEvents Then
                  RaiseEvent ValueChanged(Me, New System.EventArgs)
            End If

      End Sub
End Class
