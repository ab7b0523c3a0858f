''' <summary>
''' Wraps an outPage in the cOut_Root base. The parameterless constructor supplies a new outPage,
''' and objPage reads or replaces the base's or_objOut as an outPage.
''' </summary>
Public Class cOut_Page
    Inherits cOut_Root

    Public Sub New()

        Call Me.New(New outPage)

    End Sub

    Public Sub New(ByVal out As outPage)
        MyBase.New(out)

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Call init(out)
    End Sub

    Private Sub init(ByVal out As outPage)



    End Sub

    Public Property objPage() As outPage
        Get
            Return DirectCast(or_objOut, outPage)
        End Get
        Set(ByVal value As outPage)
            or_objOut = value
        End Set
    End Property
End Class
