' Lets the user pick a ContentAlignment from radio buttons, each labelled with an enum member
' name. TextAlign and the checked button stay in step in both directions, and a_Changed fires only
' on a real change.
Imports belleroLib
Public Class cTextAlign
    Inherits System.Windows.Forms.UserControl


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        init()
    End Sub

    Public Event a_Changed(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub init()
        Dim rb As RadioButton
        For Each rb In Me.Panel1.Controls
            ' Each button's text must be exactly a ContentAlignment member name, or Parse throws.
            rb.Tag = System.Enum.Parse(GetType(ContentAlignment), rb.Text)
            AddHandler rb.CheckedChanged, AddressOf Me.zAlign_CheckedChanged
        Next
        ' mTextAlign starts at 0, which no ContentAlignment member uses, so this always counts as
        ' a change: it checks the TopLeft button and raises a_Changed.
        Me.TextAlign = ContentAlignment.TopLeft
    End Sub

    Private mTextAlign As ContentAlignment
    Public Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return mTextAlign
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            If Value <> mTextAlign Then
                ' Stored first, so the button's CheckedChanged coming back here finds no change.
                mTextAlign = Value
                Dim rb As RadioButton
                For Each rb In Me.Panel1.Controls
                    If CInt(rb.Tag) = Value Then
                        rb.Checked = True
                    End If
                Next
                RaiseEvent a_Changed(Me, New System.EventArgs)
            End If

        End Set
    End Property

    Private Sub zAlign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rb As RadioButton = CType(sender, RadioButton)
        ' The button being unchecked also raises CheckedChanged; it is ignored here.
        If rb.Checked Then
            Me.TextAlign = CType(rb.Tag, ContentAlignment)
        End If
    End Sub
End Class
