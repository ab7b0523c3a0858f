Public Class cOverlay_Pic

    Public Sub New(ByVal outOverlay As outOverlay_Pic)
        MyBase.New(outOverlay)
		' Events stay off while the designer sets its start values, which are not the overlay's.
		flgEvents = False
		' This call is required by the Windows Form Designer.
		InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Init(outOverlay)

    End Sub
    Public Sub New()
        MyClass.New(New outOverlay_Pic)
    End Sub

    ''' <summary>
    ''' Events stay off while the controls are loaded, so filling them writes nothing back.
    ''' </summary>
    Private Sub Init(ByVal outOverlay As outOverlay_Pic)
		flgEvents = False
		With outOverlay
			oFile.Text = .picFile
			oAlign.TextAlign = .alignment
			oTransparent.Checked = .transparency
		End With
		flgEvents = True
	End Sub

	Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
		Dim oDialog As New OpenFileDialog
		oDialog.FileName = overlay.picFile
		If oDialog.ShowDialog() = DialogResult.OK Then oFile.Text = oDialog.FileName
		oDialog.Dispose()
	End Sub

	Private Sub oFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oFile.TextChanged
		If flgEvents Then overlay.picFile = oFile.Text
	End Sub

	Private Sub oAlign__Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oAlign.a_Changed
		If flgEvents Then overlay.alignment = oAlign.TextAlign
	End Sub

	Private Sub oTransparent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oTransparent.CheckedChanged
		If flgEvents Then
			overlay.transparency = oTransparent.Checked
			' The transparency setter raises no change, so the view is told here.
			overlay.OnChanged()
		End If
	End Sub

	Public ReadOnly Property overlay() As outOverlay_Pic
		Get
			' mOverlay holds the outOverlay_Pic passed to the base constructor, so this cast
			' matches.
			Return CType(MyBase.mOverlay, outOverlay_Pic)
		End Get
	End Property

End Class
