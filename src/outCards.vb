' Typed CollectionBase list of outCard, with a write-only flag that is pushed to every card.
Option Strict On
Public Class outCards
    Inherits CollectionBase

#Region "common props"

    Public WriteOnly Property flgEvents() As Boolean
        Set(ByVal Value As Boolean)
            For Each objItem As outCard In List
                objItem.flgEvents = Value
            Next
        End Set
    End Property

#End Region

#Region "col methods"

    Default Public Property Item(ByVal index As Integer) As outCard
        Get
            ' Indexes at or beyond Count give Nothing on get and are ignored on set; a negative
            ' index still goes to the underlying list.
            If index < Count Then Return CType(List.Item(index), outCard)
            Return Nothing
        End Get
        Set(ByVal Value As outCard)
            If index < Count Then List.Item(index) = Value
        End Set
    End Property
    Public Function Add(ByVal card As outCard) As Integer
        Return List.Add(card)
    End Function

#End Region

End Class
