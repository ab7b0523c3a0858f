' Turns one stereo source bitmap into a view: either a single eye, or both eyes side by side in
' one of several arrangements, each eye cropped, fitted, turned and shifted by its own render
' props. LoadRenderToBuff stores the source and settings and renders once into a bitmap buffer
' sized from Size, render_Unit and render_Resolution. Render then just stretches that buffer into
' the view. For each eye, Render_GetRP_ derives the props, and the private Render draws the
' bitmap, then the overlays, then the grid. Setters raise OnChanged and the matching events but
' never rebuild the buffer.
Imports PresData.a_EVBEVELType
Imports System.Drawing.Drawing2D
Imports belleroLib

Partial Public Class outView : Inherits outRoot

#Region "initialization and copying"
    ''' <summary>
    ''' A cross-eye view with no crop, shift or septum, 96 x 96 dpi, an empty overlay list and the
    ''' grid at its State_Load defaults (an empty colour, so it draws nothing that shows).
    ''' </summary>
    Public Sub New()
        MyBase.New(Type_out.view)
        moutProps = New outView_props
        moutProps.view_Type = ViewTypes.CrossEye
        moutProps.render_Resolution = New PointF(96, 96)
        mOverlays = New ArrayList
        mOverlay_Grid = New outOverlay_Grid
        mOverlay_Grid.State_Reset()
    End Sub

    ''' <summary>
    ''' Keeps the source, resolution and interpolation, then renders the source into the buffer
    ''' that Render draws.
    ''' </summary>
    Public Sub LoadRenderToBuff(ByVal objBM As Bitmap_GDI, ByVal dpiX As Single, ByVal dpiY As Single, ByVal interpolation As InterpolationMode)
        msrcBM = objBM
        moutProps.render_Resolution = New PointF(dpiX, dpiY)
        moutProps.render_Interpolation = interpolation
        RenderToBuffer()
    End Sub

    ''' <summary>
    ''' Draws the render buffer into the view's margined area, between Render_Begin and Render_End.
    ''' </summary>
    Public Overrides Sub Render(ByVal g As Graphics)
        Render_Begin(g)
        If mbm IsNot Nothing Then
            g.InterpolationMode = moutProps.render_Interpolation
            ' The buffer is stretched to the margined size using the stored interpolation, so a
            ' buffer whose pixel size differs from the target is resampled. Without a buffer, no
            ' image is drawn between Render_Begin and Render_End.
            g.DrawImage(mbm, New RectangleF(PointF.Empty, MarginedBounds.Size))
        End If
        Render_End(g)
    End Sub

    ''' <summary>
    ''' Sets MyBase.Size directly, so unlike the Size setter further down, this does not resize the
    ''' grid overlay.
    ''' </summary>
    Public Sub init_Layout(ByVal viewSize As SizeF, Optional ByVal SeptumWidth As Single = 0.0F)
        MyBase.Size = viewSize
        spacial_SeptumWidth = SeptumWidth
    End Sub

    ''' <summary>
    ''' Re-renders the stored source at a new resolution and interpolation.
    ''' </summary>
    Public Sub LoadRenderToBuff(ByVal dpiX As Single, ByVal dpiY As Single, ByVal interpolation As InterpolationMode)
        LoadRenderToBuff(msrcBM, dpiX, dpiY, interpolation)
    End Sub

    ''' <summary>
    ''' Renders a new source with the resolution and interpolation already stored.
    ''' </summary>
    Public Sub LoadRenderToBuff(ByVal objBM As Bitmap_GDI)
        With moutProps
            LoadRenderToBuff(objBM, .render_Resolution.X, .render_Resolution.Y, .render_Interpolation)
        End With
    End Sub

    ''' <summary>
    ''' Values go through the setters, so the new view raises Changed and events for each one that
    ''' differs from its defaults. The crop is cloned so that the two views do not share one
    ''' out_Margin.
    ''' </summary>
    Public Function Clone() As outView
        Dim objView As New outView
        Clone_fill(objView)
        With objView
            .view_Type = moutProps.view_Type
            .view_leftRotateFlip = moutProps.view_leftRotateFlip
            .view_rightRotateFlip = moutProps.view_rightRotateFlip
            .spacial_SeptumWidth = moutProps.spacial_septumWidth
            .spacial_fracStereoCrop = moutProps.spacial_fracStereoCrop.Clone
            .spacial_fracStereoShift = moutProps.spacial_fracStereoShift
            .render_Resolution = moutProps.render_Resolution
            .render_Interpolation = moutProps.render_Interpolation
        End With
        Return objView
    End Function

    Private mflgUseRenderBuffer As Boolean
    Public Property UseRenderBuffer() As Boolean
        Get
            Return mflgUseRenderBuffer
        End Get
        Set(ByVal Value As Boolean)
            mflgUseRenderBuffer = Value
        End Set
    End Property

    Public Overloads Sub State_Load(ByVal objView As outView)
        MyBase.State_Load(objView)
    End Sub

    ''' <summary>
    ''' Writes the fields directly, so loading raises neither OnChanged nor any of the view events.
    ''' Absent keys give a cross-eye view with no turn, septum, crop or shift, 96 dpi, and the
    ''' default interpolation.
    ''' </summary>
    Public Overrides Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)
        With moutProps
            .view_Type = xml_GetProp(xDoc, sNode, keyPrefix & "view_type", ViewTypes.CrossEye)
            .view_leftRotateFlip = xml_GetProp(xDoc, sNode, keyPrefix & "view_leftRotateFlip", RotateFlipType.RotateNoneFlipNone)
            .view_rightRotateFlip = xml_GetProp(xDoc, sNode, keyPrefix & "view_rightRotateFlip", RotateFlipType.RotateNoneFlipNone)
            xml_LoadProp(.spacial_septumWidth, 0.0F, keyPrefix & "view_stereoseptum", sNode, xDoc)
            xml_LoadProp(.spacial_fracStereoCrop, out_Margin.Empty, keyPrefix & "view_stereocrop", sNode, xDoc)
            xml_LoadProp(.spacial_fracStereoShift, PointF.Empty, keyPrefix & "view_stereoshift", sNode, xDoc)
            xml_LoadProp(.render_Resolution, New PointF(96, 96), keyPrefix & "view_resolution", sNode, xDoc)
            .render_Interpolation = xml_GetProp(xDoc, sNode, keyPrefix & "view_interpolation", InterpolationMode.Default)
        End With
    End Sub

    Public Overrides Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)
        With moutProps
            xml_SetProp(xDoc, sNode, keyPrefix & "view_type", .view_Type)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_leftRotateFlip", .view_leftRotateFlip)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_rightRotateFlip", .view_rightRotateFlip)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_stereoseptum", .spacial_septumWidth)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_stereocrop", .spacial_fracStereoCrop)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_stereoshift", .spacial_fracStereoShift)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_resolution", .render_Resolution)
            xml_SetProp(xDoc, sNode, keyPrefix & "view_interpolation", .render_Interpolation)
        End With
    End Sub
#End Region

#Region "properties"

    Private msrcBM As Bitmap_GDI
    ''' <summary>
    ''' Setting the source alone does not rebuild the buffer; the buffer changes only when a
    ''' LoadRenderToBuff overload runs.
    ''' </summary>
    Public Property objSourceBM() As Bitmap_GDI
        Get
            Return msrcBM
        End Get
        Set(ByVal Value As Bitmap_GDI)
            msrcBM = Value
        End Set
    End Property

    Public Event fracCropChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event fracShiftChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event viewChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private moutProps As outView_props
    ''' <summary>
    ''' The setter stores a clone, so the caller's object stays separate. The getter returns the
    ''' live object, so edits made through it raise no Changed or events.
    ''' </summary>
    Public Property outViewProps() As outView_props
        Get
            Return moutProps
        End Get
        Set(ByVal Value As outView_props)
            moutProps = Value.clone
            Me.OnChanged()
        End Set
    End Property

    ''' <summary>
    ''' Changed is raised before viewChanged, and both are raised only when the type really differs.
    ''' </summary>
    Public Property view_Type() As ViewTypes
        Get
            Return moutProps.view_Type
        End Get
        Set(ByVal Value As ViewTypes)
            If Value <> moutProps.view_Type Then
                moutProps.view_Type = Value
                Me.OnChanged()
                RaiseEvent viewChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property view_leftRotateFlip() As RotateFlipType
        Get
            Return moutProps.view_leftRotateFlip
        End Get
        Set(ByVal Value As RotateFlipType)
            If Value <> moutProps.view_leftRotateFlip Then
                moutProps.view_leftRotateFlip = Value
                OnChanged()
                RaiseEvent viewChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property view_rightRotateFlip() As RotateFlipType
        Get
            Return moutProps.view_rightRotateFlip
        End Get
        Set(ByVal Value As RotateFlipType)
            If Value <> moutProps.view_rightRotateFlip Then
                moutProps.view_rightRotateFlip = Value
                OnChanged()
                RaiseEvent viewChanged(Me, New EventArgs)
            End If
        End Set
    End Property


    Public Property spacial_SeptumWidth() As Single
        Get
            Return moutProps.spacial_septumWidth
        End Get
        Set(ByVal Value As Single)
            If Value <> moutProps.spacial_septumWidth Then
                moutProps.spacial_septumWidth = Value
                OnChanged()
            End If
        End Set
    End Property

    Public Property spacial_fracStereoCrop() As out_Margin
        Get
            Return moutProps.spacial_fracStereoCrop
        End Get
        Set(ByVal Value As out_Margin)
            If Value <> moutProps.spacial_fracStereoCrop Then
                ' Values are copied into the existing margin rather than replacing it, so the
                ' passed object is never held.
                moutProps.spacial_fracStereoCrop.op_set(Value)
                OnChanged()
                RaiseEvent fracCropChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property spacial_fracStereoShift() As PointF
        Get
            Return moutProps.spacial_fracStereoShift
        End Get
        Set(ByVal Value As PointF)
            If Value <> moutProps.spacial_fracStereoShift Then
                moutProps.spacial_fracStereoShift = Value
                OnChanged()
                RaiseEvent fracShiftChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property render_Resolution() As PointF
        Get
            Return moutProps.render_Resolution
        End Get
        Set(ByVal Value As PointF)
            If Value <> moutProps.render_Resolution Then
                moutProps.render_Resolution = Value
                Me.OnChanged()
            End If
        End Set
    End Property

    Public Property render_Interpolation() As InterpolationMode
        Get
            Return moutProps.render_Interpolation
        End Get
        Set(ByVal Value As InterpolationMode)
            If moutProps.render_Interpolation <> Value Then
                moutProps.render_Interpolation = Value
                Me.OnChanged()
            End If
        End Set
    End Property

    Private mOverlays As ArrayList
    ''' <summary>
    ''' The getter returns a new array each time. The setter ignores Nothing, replaces the whole
    ''' list, hooks each new overlay's Changed, and raises Changed once.
    ''' </summary>
    Public Property overlays() As outOverlay()
        Get
            '=== when adding new property, check Clone
            Return mOverlays.ToArray(GetType(outOverlay))
        End Get
        Set(ByVal Value As outOverlay())
            If Not Value Is Nothing Then
                mOverlays.Clear()
                mOverlays.AddRange(Value)
                For Each ovl As outOverlay In Value : AddHandler ovl.Changed, AddressOf overlay_changed : Next
                MyBase.OnChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter throws for an index outside the list. In the setter, a negative index does
    ''' nothing, and an index at or past Count appends instead: with 3 overlays, index 5 adds the
    ''' value at position 3.
    ''' </summary>
    Default Public Property overlay(ByVal index As Integer) As outOverlay
        Get
            Return mOverlays(index)
        End Get
        Set(ByVal Value As outOverlay)
            If index < mOverlays.Count Then
                If index >= 0 Then
                    mOverlays(index) = Value
                    overlay_changed(Me, New EventArgs)
                End If
            Else
                overlay_add(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hooking Changed makes any later edit to the overlay mark the view as changed too.
    ''' </summary>
    Public Sub overlay_add(ByRef overlay As outOverlay)
        mOverlays.Add(overlay)
        AddHandler overlay.Changed, AddressOf overlay_changed
        overlay_changed(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' ArrayList.Remove drops the first matching entry and does nothing if there is none, but
    ''' Changed is raised either way.
    ''' </summary>
    Public Sub overlay_remove(ByRef overlay As outOverlay)
        mOverlays.Remove(overlay)
        overlay_changed(Me, New EventArgs)
    End Sub
    Private Sub overlay_changed(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.OnChanged()
    End Sub


    Private mOverlay_Grid As outOverlay_Grid
    Public ReadOnly Property overlay_grid() As outOverlay_Grid
        Get
            Return mOverlay_Grid
        End Get
    End Property

    ''' <summary>
    ''' Keeps the grid's size in step with the view's size.
    ''' </summary>
    Public Shadows Property Size() As SizeF
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As SizeF)
            MyBase.Size = Value
            mOverlay_Grid.Size = Value
        End Set
    End Property
#End Region

#Region "functions"
    ''' <summary>
    ''' X and Y move the crop window, while Z adds to the horizontal stereo shift. Each part raises
    ''' its own event only when it is non-zero, and Changed is raised at most once. For example, (0,
    ''' 0, 0.01) raises only fracShiftChanged.
    ''' </summary>
    Public Sub spacial_fracShift(ByVal shiftX As Single, ByVal shiftY As Single, ByVal shiftZ As Single)
        Dim blnChanged As Boolean
        If Not (shiftX.Equals(0.0F) And shiftY.Equals(0.0F)) Then
            moutProps.spacial_fracStereoCrop.Shift(shiftX, shiftY)
            RaiseEvent fracCropChanged(Me, New EventArgs)
            blnChanged = True
        End If
        If Not shiftZ.Equals(0.0F) Then
            With moutProps
                .spacial_fracStereoShift.X += shiftZ
            End With
            RaiseEvent fracShiftChanged(Me, New EventArgs)
            blnChanged = True
        End If
        If blnChanged Then MyBase.OnChanged()
    End Sub


    ''' <summary>
    ''' Pixel size at the stored render resolution, which sizes the buffer.
    ''' </summary>
    Public Function pixelSize() As Size
        Return SizeInPixels(Me.Size, Me.render_Unit, moutProps.render_Resolution)
    End Function
    ''' <summary>
    ''' Pixel size at a device's dpi, which the private Render uses to fit the eyes.
    ''' </summary>
    Private Function pixelSize(ByVal dpiX As Single, ByVal dpiY As Single) As Size
        Return SizeInPixels(Me.Size, Me.render_Unit, New PointF(dpiX, dpiY))
    End Function
    ''' <summary>
    ''' Inches are multiplied by dpi and rounded with CInt, so 2.5 in at 96 dpi gives 240 px. Pixel
    ''' sizes are truncated by ToSize. Any other unit throws.
    ''' </summary>
    Public Function SizeInPixels(ByVal size As SizeF, ByVal sizeUnit As GraphicsUnit, ByVal dpiResolution As PointF) As Size
        Dim Ret As New Size
        Select Case sizeUnit
            Case GraphicsUnit.Inch
                Ret.Width = CInt(size.Width * dpiResolution.X)
                Ret.Height = CInt(size.Height * dpiResolution.Y)
            Case GraphicsUnit.Pixel
                Ret = size.ToSize()
            Case Else
                Throw New Exception("Unsupported Graphics Unit")
        End Select
        Return Ret
    End Function

#End Region

#Region "private parts"
    Private mbm As Bitmap
    ''' <summary>
    ''' Any exception is swallowed, so a failure leaves mbm as it was at that point: the old buffer,
    ''' Nothing, or a partly drawn bitmap.
    ''' </summary>
    Private Sub RenderToBuffer()
        Try
            Dim sizeBM As Size = Me.pixelSize
            If msrcBM Is Nothing Or Not msrcBM.IsInit Or sizeBM.Width = 0 Or sizeBM.Height = 0 Then
                mbm = Nothing
                Exit Sub
            End If
            mbm = New Bitmap(sizeBM.Width, sizeBM.Height)
            If Me.render_Unit = GraphicsUnit.Inch Then
                ' Setting the resolution makes Graphics.FromImage report render_Resolution as its
                ' dpi, which the private Render reads back through pixelSize.
                mbm.SetResolution(moutProps.render_Resolution.X, moutProps.render_Resolution.Y)
            End If
            Dim gBM As Graphics = Graphics.FromImage(mbm)
            gBM.InterpolationMode = moutProps.render_Interpolation
            ' The destination size equals the buffer's pixel size, so the eyes fill the whole
            ' bitmap.
            Me.Render(gBM, New SizeF(CSng(sizeBM.Width), CSng(sizeBM.Height)))
        Catch ex As Exception
        End Try
    End Sub

    Private Overloads Sub Render(ByVal g As Graphics, ByVal destSize As SizeF)
        Dim gs As GraphicsState = g.Save
        g.PageUnit = GraphicsUnit.Pixel

        If msrcBM Is Nothing Or Not msrcBM.IsInit Or destSize.Width = 0 Or destSize.Height = 0 Then Exit Sub
        Try
            Dim srcRect As Rectangle = msrcBM.BoundingRect
            ' This is measured from the view Size at the device's dpi, not from destSize. For an
            ' inch-sized buffer they match because of the SetResolution call above.
            Dim destSizePx As Size = pixelSize(g.DpiX, g.DpiY)
            Dim RP As Type_RP = Render_GetRP_(srcRect, destSizePx)
            Dim halfW, halfH As Single
            halfW = destSize.Width / 2
            halfH = destSize.Height / 2
            Dim VT As ViewTypes = moutProps.view_Type
            g.Clear(Me.BackColor)
            Select Case VT
                Case ViewTypes.Parallel, ViewTypes.CrossEye, ViewTypes.PenginL, ViewTypes.PenginR
                    ' The side-by-side types put one eye at a quarter of the width and the other
                    ' at three quarters. For example, an 800 px target puts the centres at 200 and
                    ' 600. CrossEye alone swaps the eyes, so the right eye goes on the left.
                    Dim leftFirst As Boolean = VT <> ViewTypes.CrossEye
                    Dim leftCenterX As Single = halfW / 2.0F
                    Dim rightCenterX As Single = halfW + leftCenterX
                    '------ Left
                    Dim RPLR As Bitmap_Root.Type_RenderProps
                    Dim vtLR As ViewTypes
                    If leftFirst Then
                        RPLR = RP.RP_Left
                        vtLR = ViewTypes.Left
                        If VT = ViewTypes.PenginL Then
                            ' PenginL replaces the left eye's rotate-flip with a plain horizontal
                            ' mirror, and PenginR below does the same for the right eye.
                            RPLR.RotateFlip = RotateFlipType.RotateNoneFlipX
                        End If
                    Else
                        RPLR = RP.RP_Right
                        vtLR = ViewTypes.Right
                    End If
                    Render(g, vtLR, RPLR, leftCenterX, halfH)
                    '------ Right
                    If leftFirst Then
                        RPLR = RP.RP_Right
                        vtLR = ViewTypes.Right
                        If VT = ViewTypes.PenginR Then
                            RPLR.RotateFlip = RotateFlipType.RotateNoneFlipX
                        End If
                    Else
                        RPLR = RP.RP_Left
                        vtLR = ViewTypes.Left
                    End If
                    Render(g, vtLR, RPLR, rightCenterX, halfH)
                Case Else
                    ' Every other type draws a single image centred on the whole target, using the
                    ' left eye's props, with VT passed through unchanged.
                    Render(g, VT, RP.RP_Left, halfW, halfH)
            End Select
        Catch ex As Exception
        End Try
        g.Restore(gs)
    End Sub
    Private Overloads Sub Render(ByVal g As Graphics, ByVal VT As ViewTypes, ByVal RP As Bitmap_Root.Type_RenderProps, ByVal destCenterX As Single, ByVal destCenterY As Single)
        ' The saved state is restored at the end, so each eye's translation, clip and transforms
        ' do not carry over to the other eye.
        Dim gState As GraphicsState = g.Save
        g.TranslateTransform(destCenterX, destCenterY)
        Me.msrcBM.bm_RenderToGDI(VT, g, RP)
        ' The clip is set after the bitmap is drawn, so it limits only the overlays, and before
        ' scaling, so CropRect is in the pane's pixel units.
        g.SetClip(RP.CropRect, CombineMode.Intersect)
        '------ apply Transform matrix for Final scale and rotate
        g.ScaleTransform(RP.Scale.X, RP.Scale.Y)
        g.MultiplyTransform(RF_GetTransformMatrix(RP.RotateFlip))
        '------ direct stereo drawing
        For Each overlay As outOverlay In mOverlays
            ' Each overlay draws into the clip bounds of the current scaled and turned frame,
            ' offset according to its own stereo depth for this eye. The grid is drawn after the
            ' list so it lies on top.
            overlay.RenderStereo(g, VT)
        Next
        mOverlay_Grid.RenderStereo(g, VT)
        g.Restore(gState)
    End Sub

    Private Structure Type_RP
        Dim RP_Left As Bitmap_Root.Type_RenderProps
        Dim RP_Right As Bitmap_Root.Type_RenderProps
    End Structure
    Private Function Render_GetRP_(ByVal srcRect As Rectangle, ByVal destSize As Size) As Type_RP
        Return Render_GetRP_(New RectangleF(srcRect.X, srcRect.Y, srcRect.Width, srcRect.Height), New SizeF(destSize.Width, destSize.Height))
    End Function

    ''' <summary>
    ''' Render props for each eye: the stereo crop of the source scaled to fit the eye's pane (half
    ''' the width less half the septum for the side by side types), centred in the pane and moved
    ''' by half the stereo shift, to the right for the left eye and to the left for the right eye.
    ''' </summary>
    Private Function Render_GetRP_(ByVal srcRect As RectangleF, ByVal destSize As SizeF) As Type_RP
        Dim paneSize As SizeF = destSize
        Select Case moutProps.view_Type
            Case ViewTypes.Parallel, ViewTypes.CrossEye, ViewTypes.PenginL, ViewTypes.PenginR
                Dim septum As Single = 0
                ' The septum is converted from view units to destination pixels. An 8 in view at
                ' 768 px with a 0.5 septum gives 48 px, so each pane is (768 - 48) / 2 = 360 wide.
                ' A view of zero width keeps the septum at 0.
                If Me.Size.Width > 0 Then septum = moutProps.spacial_septumWidth * destSize.Width / Me.Size.Width
                paneSize.Width = (destSize.Width - septum) / 2
        End Select
        Dim crop As out_Margin = moutProps.spacial_fracStereoCrop
        ' Crop values are fractions of the source per side. For a 1000 x 500 source with 0.1
        ' cropped left and right, the crop starts at x 100 and is 800 wide.
        Dim cropRect As New RectangleF(srcRect.X + crop.left * srcRect.Width, srcRect.Y + crop.top * srcRect.Height, _
            srcRect.Width * (1 - crop.left - crop.right), srcRect.Height * (1 - crop.top - crop.bottom))
        Dim RP As Type_RP
        ' Half of the stereo shift goes to each eye, with opposite signs.
        RP.RP_Left = Render_GetRP_(cropRect, paneSize, moutProps.view_leftRotateFlip, moutProps.spacial_fracStereoShift.X / 2)
        RP.RP_Right = Render_GetRP_(cropRect, paneSize, moutProps.view_rightRotateFlip, -moutProps.spacial_fracStereoShift.X / 2)
        Return RP
    End Function
    Private Function Render_GetRP_(ByVal cropRect As RectangleF, ByVal paneSize As SizeF, ByVal rf As RotateFlipType, ByVal fracShiftX As Single) As Bitmap_Root.Type_RenderProps
        Dim fitSize As SizeF = cropRect.Size
        ' A quarter turn lays the crop on its side in the pane.
        If (CInt(rf) And 1) = 1 Then fitSize = New SizeF(cropRect.Height, cropRect.Width)
        Dim scale As Single = 1
        ' The smaller ratio keeps the whole crop inside the pane. An 800 x 500 crop in a 360 x 400
        ' pane gives min(0.45, 0.8) = 0.45. A crop with no width or height keeps a scale of 1.
        If fitSize.Width > 0 And fitSize.Height > 0 Then scale = Math.Min(paneSize.Width / fitSize.Width, paneSize.Height / fitSize.Height)
        Dim RP As Bitmap_Root.Type_RenderProps = Bitmap_Root.bm_GetRenderPropsDefault(New SizeF(cropRect.Width * scale, cropRect.Height * scale))
        RP.BkgColor = Me.BackColor
        RP.RotateFlip = rf
        RP.Scale = New PointF(scale, scale)
        Dim cropCenter As New PointF(cropRect.X + cropRect.Width / 2, cropRect.Y + cropRect.Height / 2)
        ' The clip is taken before the rotate/flip, so it has the turned crop's shape.
        RP.CropRect = New RectangleF((cropCenter.X - fitSize.Width / 2) * scale, (cropCenter.Y - fitSize.Height / 2) * scale, fitSize.Width * scale, fitSize.Height * scale)
        ' This moves the crop's centre to the origin, then adds the eye's share of the shift in
        ' scaled units. With a stereo shift of 0.02, the left eye gets 0.01 × 800 × 0.45 = 3.6.
        RP.Shift = New PointF(-cropCenter.X * scale + fracShiftX * cropRect.Width * scale, -cropCenter.Y * scale)
        Return RP
    End Function

#End Region
End Class

''' <summary>
''' The settings bag for a view. clone copies the value fields and makes a new copy of the crop
''' margin, the only field that holds an object.
''' </summary>
Public Class outView_props
    Public view_Type As ViewTypes
    Public view_leftRotateFlip As RotateFlipType
    Public view_rightRotateFlip As RotateFlipType

    Public spacial_septumWidth As Single
    ''' <summary>
    ''' Created up front so that the crop setter always has a margin to copy values into.
    ''' </summary>
    Public spacial_fracStereoCrop As New out_Margin
    Public spacial_fracStereoShift As PointF

    Public render_Resolution As PointF
    Public render_Interpolation As InterpolationMode

    Public Function clone() As outView_props
        Dim prop As New outView_props
        With prop
            .view_Type = view_Type
            .view_leftRotateFlip = view_leftRotateFlip
            .view_rightRotateFlip = view_rightRotateFlip
            .spacial_septumWidth = spacial_septumWidth
            .spacial_fracStereoCrop = spacial_fracStereoCrop.Clone
            .spacial_fracStereoShift = spacial_fracStereoShift
            .render_Resolution = render_Resolution
            .render_Interpolation = render_Interpolation
        End With
        Return prop
    End Function
End Class
