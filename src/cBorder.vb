''' <summary>
''' Builds an instance whose setup runs entirely through InitializeComponent.
''' </summary>
Public Class cBorder

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
