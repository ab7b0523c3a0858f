' Four numeric up-down controls edit a margin's left, right, top and bottom, which are read and
' written together as one out_Margin value. The controls' own ValueChanged events are all routed
' into this control's single ValueChanged event. A bulk write first compares the new margin with
' the current one. It then writes all four values with forwarding switched off and raises one
' event at the end.
Imports belleroLib

Public Class cMargin

    Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' After Init runs, this holds top, left, right and bottom in that order. It is only looped
    ''' over, so the loops do not depend on the order.
    ''' </summary>
    Private marrUpDown(3) As cNumUpDown
    ''' <summary>
    ''' Controls forwarding in onValueChanged. It stays False until Init has attached the handlers,
    ''' and it is False again while m_setValue writes the values.
    ''' </summary>
    Private mflgEvents As Boolean

    Public Sub New()

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Call Init()

    End Sub

    Private Sub Init()

        ' This step must run after InitializeComponent, because the crop_ controls it stores are
        ' created there.
        marrUpDown.SetValue(crop_top, 0)
        marrUpDown.SetValue(crop_left, 1)
        marrUpDown.SetValue(crop_right, 2)
        marrUpDown.SetValue(crop_bottom, 3)

        For Each objUpDown As cNumUpDown In marrUpDown
            AddHandler objUpDown.ValueChanged, AddressOf onValueChanged
        Next

        mflgEvents = True

    End Sub

    Public Sub Init(ByVal objMargin As out_Margin)

        Call m_setValue(objMargin)

    End Sub

    Public Property m_valLeft() As Single
        Get
            Return crop_left.a_Value
        End Get
        Set(ByVal value As Single)
            crop_left.a_Value = value
        End Set
    End Property

    Public Property m_valRight() As Single

        Get
            Return crop_right.a_Value
        End Get
        Set(ByVal value As Single)
            crop_right.a_Value = value
        End Set
    End Property

    Public Property m_valTop() As Single
        Get
            Return crop_top.a_Value
        End Get
        Set(ByVal value As Single)
            crop_top.a_Value = value
        End Set
    End Property

    Public Property m_valBottom() As Single
        Get
            Return crop_bottom.a_Value
        End Get
        Set(ByVal value As Single)
            crop_bottom.a_Value = value
        End Set
    End Property

    Public Sub m_Increments(ByVal course As Single, ByVal fine As Single, ByVal xfine As Single)

        For Each objUpDown As cNumUpDown In marrUpDown
            objUpDown.a_setIncrement(course, fine, xfine)
        Next

    End Sub

    Public Sub m_DecimalPlaces(ByVal value As Integer)

        For Each objUpDown As cNumUpDown In marrUpDown
            objUpDown.NumUpDown.DecimalPlaces = value
        Next

    End Sub

    Public Sub m_setValue(ByVal left As Single, ByVal right As Single, ByVal top As Single, ByVal bottom As Single)

        Call m_setValue(New out_Margin(left, right, top, bottom))

    End Sub

    Public Sub m_setValue(ByVal objMargin As out_Margin)

        ' If the margin equals the current one, the method does nothing, so writing an unchanged
        ' margin raises no event.
        If Not objMargin = m_ToMargin() Then
            ' With forwarding off, any change notices the four controls send are dropped, so the
            ' assignments cannot produce as many as four events.
            mflgEvents = False

            With objMargin
                crop_left.a_Value = .left
                crop_right.a_Value = .right
                crop_top.a_Value = .top
                crop_bottom.a_Value = .bottom
            End With

            mflgEvents = True
            RaiseEvent ValueChanged(Me, New System.EventArgs)
        End If

    End Sub

    Public Function m_ToMargin() As out_Margin

        Return New out_Margin(crop_left.a_Value, crop_right.a_Value, crop_top.a_Value, crop_bottom.a_Value)

    End Function

    Private Sub onValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If mflgEvents Then RaiseEvent ValueChanged(Me, New System.EventArgs)

    End Sub

End Class
