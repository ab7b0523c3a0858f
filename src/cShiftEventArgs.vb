''' <summary>
''' Event data naming which of four directions a shift click requested.
''' </summary>
Public Class cShiftEventArgs
   Inherits System.EventArgs

   Public Enum type_shift
      up
      down
      left
      right
   End Enum

   Public shiftType As type_shift

   Public Sub New(ByVal type As type_shift)
      shiftType = type
   End Sub
End Class
