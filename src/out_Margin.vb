' Holds four margin widths and turns them into the inner rectangle of an outer size or rectangle.
' Values are stored raw; when clipping is enabled, the public getters clamp each side between
' per-side limits kept in two more copies of the same structure. Each setter group (op_set,
' clip_setMax, clip_setMin) accepts four values, two shared pairs, one value for all sides,
' another margin, or a parent size plus a visible rectangle. Resize and Shift change the raw
' values, while ToRectF and ToRect read the clamped ones.
Option Strict On
Imports System.Text
Imports System.Drawing


Public Class out_Margin
    Private Structure out_MarginProps
        Dim right As Single
        Dim top As Single
        Dim left As Single
        Dim bottom As Single
    End Structure
    ''' <summary>
    ''' Raw side values; IsEmpty, ToString, Clone, Resize and Shift use these, not the clipped ones.
    ''' </summary>
    Private mudtProps As out_MarginProps
    ''' <summary>
    ''' Off by default, so getters return raw values until clip_enable is set.
    ''' </summary>
    Private mflgClip As Boolean
    Private mClipMin As out_MarginProps
    Private mClipMax As out_MarginProps

    ''' <summary>
    ''' Limits start at the full Single range, so enabling clipping without setting limits changes
    ''' nothing.
    ''' </summary>
    Public Sub New()

        clip_setMax(Single.MaxValue)
        clip_setMin(Single.MinValue)

    End Sub
    Public Sub New(ByVal left As Single, ByVal right As Single, ByVal top As Single, ByVal bottom As Single)
        Me.New()

        op_set(left, right, top, bottom)

    End Sub
    Public Sub New(ByVal leftright As Single, ByVal topbottom As Single)
        Me.New()

        op_set(leftright, leftright, topbottom, topbottom)

    End Sub
    Public Sub New(ByVal margin As Single)
        Me.New()

        op_set(margin, margin, margin, margin)

    End Sub
    Public Sub New(ByVal ParentSize As SizeF, ByVal VisibleRect As RectangleF)
        Me.New()

        op_set(ParentSize, VisibleRect)

    End Sub

#Region "props"

    Public Property left() As Single
        Get
            ' Clipping happens on read only; the stored value stays, so turning clipping off
            ' returns the original.
            If mflgClip Then Return clip(mudtProps.left, mClipMax.left, mClipMin.left)
            Return mudtProps.left
        End Get
        Set(ByVal Value As Single)
            mudtProps.left = Value
        End Set
    End Property
    Public Property right() As Single
        Get
            If mflgClip Then Return clip(mudtProps.right, mClipMax.right, mClipMin.right)
            Return mudtProps.right
        End Get
        Set(ByVal Value As Single)
            mudtProps.right = Value
        End Set
    End Property
    Public Property top() As Single
        Get
            If mflgClip Then Return clip(mudtProps.top, mClipMax.top, mClipMin.top)
            Return mudtProps.top
        End Get
        Set(ByVal Value As Single)
            mudtProps.top = Value
        End Set
    End Property
    Public Property bottom() As Single
        Get
            If mflgClip Then Return clip(mudtProps.bottom, mClipMax.bottom, mClipMin.bottom)
            Return mudtProps.bottom
        End Get
        Set(ByVal Value As Single)
            mudtProps.bottom = Value
        End Set
    End Property
    ''' <summary>
    ''' Checks raw values, so a margin whose clipped values are all zero can still be non-empty.
    ''' </summary>
    Public ReadOnly Property IsEmpty() As Boolean
        Get
            If mudtProps.left = 0 And mudtProps.top = 0 And _
                mudtProps.right = 0 And mudtProps.bottom = 0 Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Max is applied before min, so when max is below min the result is min: value 8, max 5, min 6
    ''' gives 6. Parameter order is value, max, min.
    ''' </summary>
    Private Function clip(ByVal value As Single, ByVal max As Single, ByVal min As Single) As Single
        Dim sngRet As Single = value
        sngRet = Math.Min(sngRet, max)
        sngRet = Math.Max(sngRet, min)
        Return sngRet
    End Function
    Public Property clip_enable() As Boolean
        Get
            Return mflgClip
        End Get
        Set(ByVal Value As Boolean)
            mflgClip = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns a new margin built from the limits; changing it does not touch this margin until it
    ''' is assigned back.
    ''' </summary>
    Public Property clip_max() As out_Margin
        Get
            Return New out_Margin(mClipMax.left, mClipMax.right, mClipMax.top, mClipMax.bottom)
        End Get
        Set(ByVal Value As out_Margin)
            clip_setMax(Value)
        End Set
    End Property
    Public Property clip_min() As out_Margin
        Get
            Return New out_Margin(mClipMin.left, mClipMin.right, mClipMin.top, mClipMin.bottom)
        End Get
        Set(ByVal Value As out_Margin)
            clip_setMin(Value)
        End Set
    End Property

#End Region

#Region "methods"

#Region "clip"
    Public Sub clip_setMax(ByVal left As Single, ByVal right As Single, ByVal top As Single, ByVal bottom As Single)
        mClipMax.right = right
        mClipMax.left = left
        mClipMax.top = top
        mClipMax.bottom = bottom
    End Sub
    Public Sub clip_setMax(ByVal leftright As Single, ByVal topbottom As Single)
        clip_setMax(leftright, leftright, topbottom, topbottom)
    End Sub
    Public Sub clip_setMax(ByVal value As Single)
        clip_setMax(value, value, value, value)
    End Sub
    ''' <summary>
    ''' Reads the other margin's getters, so if that margin clips, its clipped values become the
    ''' limits.
    ''' </summary>
    Public Sub clip_setMax(ByVal margin As out_Margin)
        clip_setMax(margin.left, margin.right, margin.top, margin.bottom)
    End Sub
    ''' <summary>
    ''' Turns a rectangle inside a parent into side widths: parent 200x100 with a rect at (20,10) of
    ''' size 150x70 gives left 20, top 10, right 30, bottom 20.
    ''' </summary>
    Public Sub clip_setMax(ByVal ParentSize As SizeF, ByVal VisibleRect As RectangleF)
        mClipMax.left = VisibleRect.Left
        mClipMax.top = VisibleRect.Top
        mClipMax.right = ParentSize.Width - VisibleRect.Right
        mClipMax.bottom = ParentSize.Height - VisibleRect.Bottom
    End Sub

    Public Sub clip_setMin(ByVal left As Single, ByVal right As Single, ByVal top As Single, ByVal bottom As Single)
        mClipMin.right = right
        mClipMin.left = left
        mClipMin.top = top
        mClipMin.bottom = bottom
    End Sub
    Public Sub clip_setMin(ByVal leftright As Single, ByVal topbottom As Single)
        clip_setMin(leftright, leftright, topbottom, topbottom)
    End Sub
    Public Sub clip_setMin(ByVal value As Single)
        clip_setMin(value, value, value, value)
    End Sub
    Public Sub clip_setMin(ByVal margin As out_Margin)
        clip_setMin(margin.left, margin.right, margin.top, margin.bottom)
    End Sub
    Public Sub clip_setMin(ByVal ParentSize As SizeF, ByVal VisibleRect As RectangleF)
        mClipMin.left = VisibleRect.Left
        mClipMin.top = VisibleRect.Top
        mClipMin.right = ParentSize.Width - VisibleRect.Right
        mClipMin.bottom = ParentSize.Height - VisibleRect.Bottom
    End Sub

#End Region

#Region "operator"
    Public Sub op_set(ByVal left As Single, ByVal right As Single, ByVal top As Single, ByVal bottom As Single)
        mudtProps.right = right
        mudtProps.left = left
        mudtProps.top = top
        mudtProps.bottom = bottom
    End Sub
    Public Sub op_set(ByVal leftright As Single, ByVal topbottom As Single)
        op_set(leftright, leftright, topbottom, topbottom)
    End Sub
    Public Sub op_set(ByVal value As Single)
        op_set(value, value, value, value)
    End Sub
    ''' <summary>
    ''' Copies only side values, not clip settings; Clone copies both.
    ''' </summary>
    Public Sub op_set(ByVal margin As out_Margin)
        op_set(margin.left, margin.right, margin.top, margin.bottom)
    End Sub
    Public Sub op_set(ByVal ParentSize As SizeF, ByVal VisibleRect As RectangleF)
        mudtProps.left = VisibleRect.Left
        mudtProps.top = VisibleRect.Top
        mudtProps.right = ParentSize.Width - VisibleRect.Right
        mudtProps.bottom = ParentSize.Height - VisibleRect.Bottom
    End Sub
#End Region

#End Region

#Region "inherited methods"

    ''' <summary>
    ''' The clip_max and clip_min getters yield margins with clipping off, so their setters copy the
    ''' limits unchanged.
    ''' </summary>
    Public Function Clone() As out_Margin
        Dim objRet As out_Margin

        objRet = New out_Margin(mudtProps.left, mudtProps.right, mudtProps.top, mudtProps.bottom)

        With objRet
            .clip_enable = clip_enable
            .clip_max = clip_max
            .clip_min = clip_min
        End With

        Return objRet
    End Function

    ''' <summary>
    ''' Uses the getters, so clipping applies. Outer 100x50 with left 10, right 5, top 2, bottom 3
    ''' gives location (10,2) and size 85x45; margins wider than the outer size give a negative
    ''' width or height.
    ''' </summary>
    Public Function ToRectF(ByVal outerSize As SizeF) As RectangleF
        Dim objSize As New SizeF(left + right, top + bottom)
        Dim objRet As New RectangleF
        With objRet
            .Size = outerSize - objSize
            .Location = New PointF(left, top)
        End With
        Return objRet
    End Function
    ''' <summary>
    ''' CInt rounds left and top while ToSize truncates the summed margins, so left 1.6 and right
    ''' 1.6 put the rect at x 2 but subtract only 3 from the width.
    ''' </summary>
    Public Function ToRect(ByVal outerSize As Size) As Rectangle
        Dim objSize As New SizeF(left + right, top + bottom)
        Dim objRet As New Rectangle
        With objRet
            .Size = outerSize - objSize.ToSize
            .Location = New Point(CInt(left), CInt(top))
        End With
        Return objRet
    End Function
    ''' <summary>
    ''' Same inner rectangle as for the size alone, moved by the outer rectangle's location.
    ''' </summary>
    Public Function ToRectF(ByVal outerRect As RectangleF) As RectangleF
        Dim objRet As RectangleF = ToRectF(outerRect.Size)
        objRet.Offset(outerRect.Location)
        Return objRet
    End Function
    Public Function ToRect(ByVal outerRect As Rectangle) As Rectangle
        Dim objRet As Rectangle = ToRect(outerRect.Size)
        objRet.Offset(outerRect.Location)
        Return objRet
    End Function

    ''' <summary>
    ''' Shows raw values, not clipped ones.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim objSb As New StringBuilder
        objSb.Append("{Left=" & mudtProps.left.ToString)
        objSb.Append(",Right=" & mudtProps.right.ToString)
        objSb.Append(",Top=" & mudtProps.top.ToString)
        objSb.Append(",Bottom=" & mudtProps.bottom.ToString & "}")
        Return objSb.ToString
    End Function

    ''' <summary>
    ''' Scales left and right by scaleX, top and bottom by scaleY: left 10 with scaleX 1.5 becomes
    ''' 15.
    ''' </summary>
    Public Sub Resize(ByVal scaleX As Single, ByVal scaleY As Single)
        mudtProps.left *= scaleX
        mudtProps.top *= scaleY
        mudtProps.right *= scaleX
        mudtProps.bottom *= scaleY
    End Sub
    ''' <summary>
    ''' Moves the inner area without resizing it: left 10 and right 5 shifted by 3 become 13 and 2,
    ''' keeping their sum of 15.
    ''' </summary>
    Public Sub Shift(ByVal shiftX As Single, ByVal shiftY As Single)
        mudtProps.left += shiftX
        mudtProps.right -= shiftX
        mudtProps.top += shiftY
        mudtProps.bottom -= shiftY
    End Sub

#End Region

#Region "static methods"

    ''' <summary>
    ''' Compares through the getters, so clipped values count when clipping is on, and clip settings
    ''' are not compared. Any Nothing operand, even both, gives False; a difference falls through to
    ''' the default False.
    ''' </summary>
    Public Shared Operator =(ByVal left As out_Margin, ByVal right As out_Margin) As Boolean
        If left Is Nothing Or right Is Nothing Then Return False
        With left
            If .left = right.left And .right = right.right And _
                .top = right.top And .bottom = right.bottom Then Return True
        End With
    End Operator
    ''' <summary>
    ''' Two Nothing operands give False and one gives True; otherwise any differing side gives True,
    ''' and no difference falls through to False.
    ''' </summary>
    Public Shared Operator <>(ByVal left As out_Margin, ByVal right As out_Margin) As Boolean
        If left Is Nothing And right Is Nothing Then Return False
        If left Is Nothing Or right Is Nothing Then Return True
        With left
            If Not .left = right.left Or Not .right = right.right Or _
                Not .top = right.top Or Not .bottom = right.bottom Then Return True
        End With
    End Operator

    ''' <summary>
    ''' Zero on every side, full-range limits, clipping off.
    ''' </summary>
    Public Shared Function Empty() As out_Margin
        Return New out_Margin()
    End Function

#End Region

#Region "overrides"

    ''' <summary>
    ''' A non-out_Margin object makes CType throw; the catch swallows it and the default False is
    ''' returned. Nothing converts, and = then gives False.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Try
            Return Me = CType(obj, out_Margin)
        Catch ex As Exception
        End Try
    End Function

#End Region

End Class
