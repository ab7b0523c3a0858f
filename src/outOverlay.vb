' Base for drawable overlays laid on a view. A factory builds the concrete kind from its enum
' value, and each subclass supplies only RenderOverlay, while this class keeps the shared colour,
' visibility and stereo depth. Drawing runs Render(g), then Render(g, destRect), then
' Render_Begin, then RenderOverlay in a rectangle anchored at the origin, then Render_End. The
' stereo path wraps that same call in a horizontal translation that is opposite for the two eyes.
' Every setter raises OnChanged only when the value really changes, and State_Load and State_Save
' read and write the same keys under the caller's prefix.
Imports PresData

Public MustInherit Class outOverlay : Inherits outRoot

    Protected MustOverride Sub RenderOverlay(ByVal g As Graphics, ByVal destRect As RectangleF)

    Protected Sub New(ByVal OverlayType As Type_Overlay)
        MyBase.new(Type_out.overlay)
        ' The prefix carries the enum name, so a grid gets "outOgrid." and each kind of overlay
        ' keeps its state keys apart.
        Me.State_keyPrefix = "outO" & OverlayType.ToString & "."
        With mudtProps
            .overlayType = OverlayType
            ' The default colour is a mid grey at alpha 200 of 255, so whatever lies under the
            ' overlay still shows through.
            .color = Color.FromArgb(200, 100, 100, 100)
            .visible = True
        End With
    End Sub
    ''' <summary>
    ''' Maps each enum value to a new instance of its subclass. A value outside the enum gives
    ''' Nothing, so callers must check the result.
    ''' </summary>
    Public Shared Function getOverlay(ByVal OverlayType As Type_Overlay) As outOverlay
        Select Case OverlayType
            Case Type_Overlay.border : Return New outOverlay_Border
            Case Type_Overlay.grid : Return New outOverlay_Grid
            Case Type_Overlay.pic : Return New outOverlay_Pic
            Case Type_Overlay.shape : Return New outOverlay_Shape
            Case Type_Overlay.label : Return New outOverlay_Label
            Case Else : Return Nothing
        End Select
    End Function
    Public Enum Type_Overlay
        border
        grid
        pic
        label
        shape
    End Enum
    Private Structure outProps
        Dim overlayType As Type_Overlay
        Dim color As Color
        Dim visible As Boolean
        Dim stereo_shiftZ As Single
    End Structure
    Private mudtProps As outProps

    Public ReadOnly Property overlayType() As Type_Overlay
        Get
            Return mudtProps.overlayType
        End Get
    End Property

    Public Property foreColor() As Color
        Get
            Return mudtProps.color
        End Get
        Set(ByVal Value As Color)
            If Value <> mudtProps.color Then
                mudtProps.color = Value
                Me.OnChanged()
            End If
        End Set
    End Property

    Public Property visible() As Boolean
        Get
            Return mudtProps.visible
        End Get
        Set(ByVal Value As Boolean)
            If Value <> mudtProps.visible Then
                mudtProps.visible = Value
                Me.OnChanged()
            End If
        End Set
    End Property
    Public Property stereo_shiftZ() As Single
        Get
            Return mudtProps.stereo_shiftZ
        End Get
        Set(ByVal Value As Single)
            If Value <> mudtProps.stereo_shiftZ Then
                mudtProps.stereo_shiftZ = Value
                Me.OnChanged()
            End If
        End Set
    End Property


    Public Overrides Sub Render(ByVal g As System.Drawing.Graphics)
        ' Only the part of the view rectangle inside the current clip is drawn. An empty
        ' intersection skips Render_Begin and Render_End altogether.
        Dim destRect As RectangleF = RectangleF.Intersect(g.ClipBounds, viewRect_get)
        If Not destRect.IsEmpty Then
            Render(g, destRect)
        End If
    End Sub
    Public Overloads Sub Render(ByVal g As Graphics, ByVal destRect As RectangleF)
        If Not mudtProps.visible Then Exit Sub
        MyBase.Render_Begin(g, destRect, Margin)
        ' From here on the rectangle starts at the origin and takes the size Margin.ToRectF yields
        ' for destRect's size, so RenderOverlay never sees destRect's position.
        destRect = New RectangleF(PointF.Empty, Margin.ToRectF(destRect.Size).Size)
        Me.RenderOverlay(g, destRect)
        MyBase.Render_End(g)
    End Sub

    Public Sub RenderStereo(ByVal g As Graphics, ByVal VT As a_EVBEVELType.ViewTypes)
        RenderStereo(g, VT, g.ClipBounds)
    End Sub
    ''' <summary>
    ''' Only the Left and Right view types draw; any other value draws nothing. destRect is passed
    ''' on as it is, without the clip intersection that Render(g) applies.
    ''' </summary>
    Public Sub RenderStereo(ByVal g As Graphics, ByVal VT As a_EVBEVELType.ViewTypes, ByVal destRect As RectangleF)
        If Not visible Then Exit Sub
        Select Case VT
            Case a_EVBEVELType.ViewTypes.Left
                RenderStereo(g, destRect, a_EVBEVELType.ViewLeftOrRight.Left)
            Case a_EVBEVELType.ViewTypes.Right
                RenderStereo(g, destRect, a_EVBEVELType.ViewLeftOrRight.Right)
        End Select
    End Sub
    Protected Overridable Sub RenderStereo(ByVal g As Graphics, ByVal destRect As RectangleF, ByVal LR As a_EVBEVELType.ViewLeftOrRight)
        ' The same depth moves the two eyes opposite ways. With stereo_shiftZ 4, the left eye's
        ' overlay is drawn 4 units to the right and the right eye's 4 units to the left.
        Dim shiftZ As Single = mudtProps.stereo_shiftZ
        If LR = a_EVBEVELType.ViewLeftOrRight.Right Then
            shiftZ = -shiftZ
        End If
        g.TranslateTransform(shiftZ, 0.0F)
        Me.Render(g, destRect)
        ' This undoes the shift by applying the opposite translation rather than by restoring a
        ' saved state, so the caller's transform comes back only if Render leaves it balanced.
        g.TranslateTransform(-shiftZ, 0.0F)
    End Sub

    ''' <summary>
    ''' Copies through the public setters, so the target may raise Changed. The overlay type is not
    ''' copied because the subclass constructor has already fixed it.
    ''' </summary>
    Protected Sub Clone_fill(ByRef overlay As outOverlay)
        MyBase.Clone_fill(overlay)
        With overlay
            .foreColor = mudtProps.color
            .visible = mudtProps.visible
            .stereo_shiftZ = mudtProps.stereo_shiftZ
        End With
    End Sub
    Public Overloads Sub State_Load(ByVal objOverlay As outOverlay)
        MyBase.State_Load(objOverlay)
    End Sub
    Public Overrides Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)
        With mudtProps
            ' Missing keys fall back to the current type, an empty colour (not the grey the
            ' constructor sets), visible, and zero depth.
            .overlayType = xml_GetProp(xDoc, sNode, keyPrefix & "overlay_type", .overlayType)
            xml_LoadProp(.color, Color.Empty, keyPrefix & "overlay_forecolor", sNode, xDoc)
            xml_LoadProp(.visible, True, keyPrefix & "overlay_visible", sNode, xDoc)
            xml_LoadProp(.stereo_shiftZ, 0.0F, keyPrefix & "overlay_stereoshiftz", sNode, xDoc)
        End With
    End Sub
    Public Overrides Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)
        With mudtProps
            xml_SetProp(xDoc, sNode, keyPrefix & "overlay_type", .overlayType)
            xml_SetProp(xDoc, sNode, keyPrefix & "overlay_forecolor", .color)
            xml_SetProp(xDoc, sNode, keyPrefix & "overlay_visible", .visible)
            xml_SetProp(xDoc, sNode, keyPrefix & "overlay_stereoshiftz", .stereo_shiftZ)
        End With
    End Sub
End Class
