Public Class cOverlay_Label
	Public Sub New(ByVal outOverlay As outOverlay_Label)
		MyBase.New(outOverlay)
		' Events stay off while the designer sets its start values, which are not the overlay's.
		flgEvents = False
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.Init(outOverlay)

	End Sub
	Public Sub New()
		MyClass.New(New outOverlay_Label)
	End Sub

	''' <summary>
	''' Events stay off while the controls are loaded, so filling them does not write the same
	''' values back to the overlay.
	''' </summary>
	Private Sub Init(ByRef outOverlay As outOverlay_Label)
		'set the flag
		flgEvents = False
		' first set the drop down collection
		Dim fonts As New Drawing.Text.InstalledFontCollection
		' The list must be filled before init_Font, or setting SelectedItem to the overlay's
		' family finds no match.
		For Each f As Drawing.FontFamily In fonts.Families
			oFont.Items.Add(f.Name)
		Next
		fonts.Dispose()

		'init the font values
		Me.init_Font(outOverlay)

		With outOverlay
			oText.Text = .text
			oAlign.TextAlign = .TextAlign
		End With

		flgEvents = True
	End Sub

	Private Sub init_Font(ByVal outOverlay As outOverlay_Label)
		With outOverlay
			oFont.SelectedItem = .font.Name
			' oSize only allows 6 to 1000, so a stored size outside that range throws here.
			Me.oSize.Value = New Decimal(.font_size)
			Me.oBold.Checked = .font_bold
			Me.oItalic.Checked = .font_italic
		End With
	End Sub



	Public ReadOnly Property overlay() As outOverlay_Label
		Get
			Return CType(MyBase.mOverlay, outOverlay_Label)
		End Get
	End Property

	Private Sub oText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oText.TextChanged
		If flgEvents Then overlay.text = oText.Text
	End Sub

	Private Sub oAlign__Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oAlign.a_Changed
		If flgEvents Then overlay.TextAlign = oAlign.TextAlign
	End Sub
	Private Sub oFont_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oFont.SelectedValueChanged
		If flgEvents Then overlay.font_family = New Drawing.FontFamily(oFont.SelectedItem.ToString)
	End Sub

	Private Sub oFont_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oFont.DropDown
		' Init normally fills the list already; this only refills it when it is empty.
		If oFont.Items.Count = 0 Then
			' first set the drop down collection
			Dim fonts As New Drawing.Text.InstalledFontCollection
			For Each f As Drawing.FontFamily In fonts.Families
				oFont.Items.Add(f.Name)
			Next
		End If
	End Sub

	Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
		Dim oDialog As New FontDialog
		oDialog.Font = overlay.font
		' The dialog offers only the sizes that the size box can hold.
		oDialog.MinSize = CInt(oSize.Minimum)
		oDialog.MaxSize = CInt(oSize.Maximum)
		If oDialog.ShowDialog() = DialogResult.OK Then
			overlay.font = oDialog.Font
			' Events stay off while the controls catch up, so the dialog's font is not written
			' back field by field.
			flgEvents = False
			Me.init_Font(overlay)
			flgEvents = True
		End If
		oDialog.Dispose()
	End Sub


	Private Sub oSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oSize.ValueChanged
		If flgEvents Then overlay.font_size = CSng(Me.oSize.Value)
	End Sub

	Private Sub oBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oBold.CheckedChanged
		If flgEvents Then overlay.font_bold = Me.oBold.Checked
	End Sub

	Private Sub oItalic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oItalic.CheckedChanged
		If flgEvents Then overlay.font_italic = Me.oItalic.Checked
	End Sub

End Class
