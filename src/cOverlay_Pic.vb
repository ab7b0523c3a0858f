Public Class cOverlay_Pic

    Public Sub New(ByVal outOverlay As outOverlay_Pic)
        MyBase.New(outOverlay)
		' This call is required by the Windows Form Designer.
		InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Init(outOverlay)

    End Sub
    Public Sub New()
        MyClass.New(New outOverlay_Pic)
    End Sub

    Private Sub Init(ByVal outOverlay As outOverlay_Pic)
	End Sub

	Public ReadOnly Property overlay() As outOverlay_Pic
		Get
			' mOverlay holds the outOverlay_Pic passed to the base constructor, so this cast
			' matches.
			Return CType(MyBase.mOverlay, outOverlay_Pic)
		End Get
	End Property

End Class
