#Region " outOverlay"

Option Strict On
Option Explicit On

Imports oOverlay_Root = outOverlay
Imports oOverlay_Shape = outOverlay_Shape

#End Region

Public Class cOverlay_Shape
    Inherits cOverlay_Root

#Region " Init"

    Public Sub New(ByVal outOverlay As outOverlay_Shape)

        MyBase.New(outOverlay)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Init(outOverlay)

    End Sub

    Public Sub New()

        ' The parameterless form binds the panel to a new shape overlay.
        Me.New(New outOverlay_Shape)

    End Sub

    Private Sub Init(ByVal outOverlay As outOverlay_Shape)

    End Sub

#End Region

#Region " Properties"

    Public ReadOnly Property overlay() As outOverlay_Shape
        Get
            ' Every constructor hands the base an outOverlay_Shape, so this cast does not fail.
            Return CType(Me.mOverlay, outOverlay_Shape)
        End Get
    End Property

#End Region

End Class
