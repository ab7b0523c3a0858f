''' <summary>
''' Wraps an outCard in the cOut_Root base. The parameterless constructor creates a new outCard, and
''' objCard casts the base's or_objOut back to outCard.
''' </summary>
Public Class cOut_Card
    Inherits cOut_Root

    Public Sub New()

        Call Me.New(New outCard)

    End Sub

    Public Sub New(ByVal out As outCard)
        MyBase.New(out)

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Call init(out)
    End Sub

    Private Sub init(ByVal out As outCard)



    End Sub

    Public Property objCard() As outCard
    Get
        Return DirectCast(or_objOut, outCard)
    End Get
    Set(ByVal value As outCard)
        or_objOut = value
    End Set
    End Property

End Class
