' Represents a card: an outRoot of kind card that owns one outView and draws it at a location,
' between the card's Render_Begin and Render_End. Layout sets the card size and sizes the view
' either to the whole card or to the area left inside a margin. flgEvents is mirrored onto the
' owned view. Visible raises OnChanged when it changes, is carried over by Clone together with a
' cloned view, and is saved to and loaded from XML under a prefixed key.
Option Strict On
Imports System.Drawing
Imports System.Xml

Imports PresData.a_EVBEVELType
Imports PresData.a_PointF

Public Class outCard
    Inherits outRoot

    Private Structure outProps
        Dim card_Visible As Boolean
        ' rotation flip
        Dim card_Rotate As RF_RotateType
        Dim card_Flip As RF_FlipType
    End Structure
    Private mudtProps As outProps

    Private moutView As outView

#Region "creation"

    Public Sub New()
        MyBase.New(Type_out.card)

        moutView = New outView

        ' visible
        mudtProps.card_Visible = True

    End Sub

    ''' <summary>
    ''' Without a margin the view gets the full card size.
    ''' </summary>
    Public Sub init_Layout(ByVal cardSize As SizeF)

        ' set size
        Size = cardSize

        ' init view
        moutView.init_Layout(cardSize, 0)

    End Sub
    ''' <summary>
    ''' Example: a 100x60 card with margin 10 on every side gives the view an 80x40 area; if the
    ''' margin clips, its clipped values decide that area.
    ''' </summary>
    Public Sub init_Layout(ByVal cardSize As SizeF, ByVal margin As out_Margin)

        ' set size
        Size = cardSize

        ' set margin
        Me.Margin = margin

        ' init view
        moutView.init_Layout(margin.ToRectF(cardSize).Size, 0)

    End Sub

#End Region

#Region "props"

#Region "views"

    Public ReadOnly Property objView() As outView
        Get
            Return moutView
        End Get
    End Property
    ''' <summary>
    ''' Stores the passed instance itself, not a copy; Clone uses this to attach the cloned view.
    ''' </summary>
    Public Sub objView_Set(ByRef objView As outView)
        moutView = objView
    End Sub

#End Region

    Public Overrides Property flgEvents() As Boolean
        Get
            Return MyBase.flgEvents
        End Get
        Set(ByVal Value As Boolean)
            MyBase.flgEvents = Value
            ' Keeps the owned view's event flag in step with the card's.
            moutView.flgEvents = Value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return mudtProps.card_Visible
        End Get
        Set(ByVal Value As Boolean)
            ' OnChanged fires only on a real change, so assigning the current value raises
            ' nothing.
            If Not Value = mudtProps.card_Visible Then

                ' set prop
                mudtProps.card_Visible = Value

                ' card changed
                OnChanged()

            End If
        End Set
    End Property

#End Region

#Region "render"

    Public Overrides Sub Render(ByVal g As System.Drawing.Graphics)

        ' Draws at the card's own Location.
        Render(g, Location)

    End Sub
    ''' <summary>
    ''' An invisible card returns before Render_Begin, so neither the card nor its view is drawn.
    ''' </summary>
    Public Overloads Sub Render(ByVal g As Graphics, ByVal loc As PointF)

        ' visible and noRender
        If Not mudtProps.card_Visible Then Exit Sub

        ' begin render
        Me.Render_Begin(g, loc)

        ' render contents
        With moutView
            ' draw geometry
            .Render(g)
        End With

        ' end render
        Me.Render_End(g)

    End Sub

#End Region

#Region "inherited methods"

    Public Function Clone() As outCard
        Dim objRet As New outCard
        ' Clone_fill takes the base type, so the new card is passed as outRoot to fill its
        ' inherited part.
        Dim objRoot As outRoot = objRet

        ' out
        Clone_fill(objRoot)

        With objRet
            ' self
            .Visible = mudtProps.card_Visible

            ' child views
            .objView_Set(moutView.Clone)
        End With

        Return objRet
    End Function

#End Region

#Region "state"

    Public Overloads Sub State_Load(ByVal objCard As outCard)
        ' Goes only through the base overload; Visible and the view are not taken from objCard
        ' here.
        MyBase.State_Load(objCard)
    End Sub

    Public Overrides Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)

        ' Base state loads first; Visible is handed to xml_LoadProp as the field, not through the
        ' Visible property, so this load never runs the setter or OnChanged.
        MyBase.State_Load(xDoc, sNode, keyPrefix)

        ' card properties: visible
        State.xml_LoadProp(mudtProps.card_Visible, True, keyPrefix & "Card_Visible", sNode, xDoc)

    End Sub
    ''' <summary>
    ''' Same key and order as State_Load: base state first, then Card_Visible.
    ''' </summary>
    Public Overrides Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)

        MyBase.State_Save(xDoc, sNode, keyPrefix)

        ' card properties: visible 
        State.xml_SetProp(xDoc, sNode, keyPrefix & "Card_Visible", mudtProps.card_Visible)

    End Sub


#End Region

End Class
