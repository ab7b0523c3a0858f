Namespace StereoSlideShow
Public Class fHelp_Keyboard
    'Purpose: Displays Key codes and info about slide shows

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub fHelp_Keyboard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init_ShowCodes()
    End Sub

    Private Sub Init_ShowCodes()
        '                   0123456789 123456789 123456789 123456789 12
        Dim A As New ArrayList
        With A
            ' Padding spaces line up the key columns only because the box uses the fixed-width
            ' Courier New font.
            .Add("Slideshow Next   space, left click, enter, page down")
            .Add("                 right or down arrow")
            .Add("Previous         backspace, page up, left or up arrow")
            .Add("First, Last      Home, End")
            .Add("Stop Slideshow   Esc")
            .Add("")
            .Add("Monitor Setup            Ctrl M")
            .Add("Swap Left/Right views    S")
            .Add("Blank/Unblank White      W")
            .Add("Blank/Unblank Black      B")
        End With
        ' ToArray with GetType(String) yields a String array, so the cast holds; setting Lines
        ' replaces the designer placeholder text.
        Me.ShowCodesTB.Lines = CType(A.ToArray(GetType(System.String)), String())
    End Sub
End Class
End Namespace
