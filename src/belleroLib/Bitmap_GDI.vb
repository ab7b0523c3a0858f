Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Math

Namespace belleroLib

''' <summary>
''' ************************************************************************************
''' Namespace: belleroLib
''' Module:    Bitmap_GDI
''' 
''' Description:
'''  This module wraps the System.Drawing.Bitmap stuff into a general, easy use 
'''  interface. It serves as the basis for 2DP and EVBEVEL display and rendering.
'''  
'''  This module contains the System.Drawing.Bitmap based code.
''' ************************************************************************************
''' </summary>
Public Class Bitmap_GDI
    Inherits Bitmap_Root

    Private mbmRight As Bitmap
    Private mbmLeft As Bitmap

    Private msrcRight_RawFormat As Drawing.Imaging.ImageFormat
    Private msrcLeft_RawFormat As Drawing.Imaging.ImageFormat

    ''' <summary>
    ''' Create a class
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Calculate the left and right bounding rectangles.
    ''' These are the smallest rectangles that will enclose
    ''' the entire left or right 2d images. Note that this will
    ''' be different from the actual dimensions of the 2D images.
    '''
    ''' Note that Rects are stored in the
    '''
    ''' rcBoundingRectOriginal definition - bounding rectangle
    ''' in pixels centered on [0,0] for the bitmap originally loaded
    ''' from the file. This does not change.
    '''
    ''' rcBoundingRectModified The most recently modified bounding rectangle
    ''' which is a rectangle centered on [0,0] with some extent. This
    ''' changes if the shrink factor or other transforms are changed.
    ''' </summary>
    Protected Overrides Function PrepBoundingRect() As Rectangle
        ' The rect is empty when no view is loaded. It is centred on [0,0], and its width and
        ' height are each the larger of the two views, taken independently. Example: right 800x600
        ' and left 1000x500 give 1000x600 at (-500,-300).
        Dim rc As New Rectangle
        If mudtProps.bmRightIsLoaded Then
            With mbmRight
                rc.Size = .Size
                ' CInt rounds halves to even, so a width of 801 gives X = -400 and 803 gives -402.
                rc.Location = New Point(-CInt(.Width / 2), -CInt(.Height / 2))
            End With
        End If
        If mudtProps.bmLeftIsLoaded Then
            With mbmLeft
                If .Width > rc.Width Then
                    rc.Width = .Width
                    rc.X = -CInt(.Width / 2)
                End If
                If .Height > rc.Height Then
                    rc.Height = .Height
                    rc.Y = -CInt(.Height / 2)
                End If
            End With
        End If
        Return rc
    End Function

    ''' <summary>
    ''' Update
    ''' </summary>
    Private Overloads Function Load(ByRef bm As Bitmap, _
                          ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean

        'if loading failed
        If bm Is Nothing Then

        Else
            ' The bitmap is stored, not copied; this object holds it from here, and UnLoad
            ' disposes it. A Nothing bitmap returns False and leaves the loaded state unchanged.
            If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Left Then
                mbmLeft = bm
                msrcLeft_RawFormat = bm.RawFormat
                mudtProps.bmLeftIsLoaded = True
            Else
                mbmRight = bm
                msrcRight_RawFormat = bm.RawFormat
                mudtProps.bmRightIsLoaded = True
            End If
            Return True
        End If
    End Function


    ''' <summary>
    ''' Load a single left or right 2d file
    ''' </summary>
    Protected Overrides Function LoadSingleFile(ByVal File As String, _
                                                ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean
        ' A file that cannot be loaded gives Nothing, so this returns False.
        Return Load(bm_LoadToBitmap(File), LeftOrRight)
    End Function


    ''' <summary>
    ''' Load a stereo 3d file. Assumes the left and right 2d images
    ''' are side by side.
    ''' </summary>
    Protected Overrides Function LoadStereoFile(ByVal StereoImageFile As String, _
                                                ByVal IsRightLeft As Boolean) As Boolean

        ' Returns False when the file gives no bitmap. The source is disposed once both halves are
        ' cloned, since Clone makes separate bitmaps.
        Dim bm As Bitmap = Nothing
        Try
            bm = bm_LoadToBitmap(StereoImageFile)
            If bm IsNot Nothing Then

                'how big are the views
                Dim width As Integer = CInt(Floor(bm.Width / 2))

                'setup rects that represent the left and right views
                Dim rcLeftView As Rectangle
                ' Each half is Floor(Width / 2) wide, so an odd width drops the last column: 1001
                ' pixels gives two 500-pixel views. A 1-pixel-wide image gives empty halves; Clone
                ' then throws and the call returns False.
                Dim rcRightView As Rectangle
                If IsRightLeft Then
                    rcRightView = New Rectangle(0, 0, width, bm.Height)
                    rcLeftView = New Rectangle(width, 0, width, bm.Height)
                Else
                    rcLeftView = New Rectangle(0, 0, width, bm.Height)
                    rcRightView = New Rectangle(width, 0, width, bm.Height)
                End If

                'get stereo image from into the separate left/right views
                Dim bmRightView As Bitmap = bm.Clone(rcRightView, bm.PixelFormat)
                Dim bmLeftView As Bitmap = bm.Clone(rcLeftView, bm.PixelFormat)
                ' With IsRightLeft the right half of the file is the left view; otherwise the left
                ' half is.
                Load(bmLeftView, PresData.a_EVBEVELType.ViewLeftOrRight.Left)
                Load(bmRightView, PresData.a_EVBEVELType.ViewLeftOrRight.Right)

                bm.Dispose()

                Return True
            End If

        Catch ex As Exception
            If bm IsNot Nothing Then bm.Dispose()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Load a single left or right 2d file from bitmap
    ''' </summary>
    Protected Overrides Function LoadSingleBM(ByRef BM As Bitmap, _
                                              ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean

        Return Load(BM, LeftOrRight)
    End Function

    ''' <summary>
    ''' Load a stereo 3d file from bitmap
    ''' </summary>
    Protected Overrides Function LoadStereoBM(ByRef StereoImageBM As Bitmap, _
                                              ByVal IsRightLeft As Boolean) As Boolean
        Try
            ' StereoImageBM is not disposed here; the caller keeps it. A Nothing argument returns
            ' False.
            If StereoImageBM IsNot Nothing Then
                'how big are the views
                Dim width As Integer = CInt(Floor(StereoImageBM.Width / 2))
                'setup rects that represent the left and right views
                Dim rcLeftView As Rectangle
                Dim rcRightView As Rectangle
                If IsRightLeft Then
                    rcRightView = New Rectangle(0, 0, width, StereoImageBM.Height)
                    rcLeftView = New Rectangle(width, 0, width, StereoImageBM.Height)
                Else
                    rcLeftView = New Rectangle(0, 0, width, StereoImageBM.Height)
                    rcRightView = New Rectangle(width, 0, width, StereoImageBM.Height)
                End If

                'get stereo image from into the separate left/right views
                Dim bmRightView As Bitmap = StereoImageBM.Clone(rcRightView, StereoImageBM.PixelFormat)
                Dim bmLeftView As Bitmap = StereoImageBM.Clone(rcLeftView, StereoImageBM.PixelFormat)
                Load(bmLeftView, PresData.a_EVBEVELType.ViewLeftOrRight.Left)
                Load(bmRightView, PresData.a_EVBEVELType.ViewLeftOrRight.Right)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Protected Overrides Function UnLoad(ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean
        If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Left Then
            If mbmLeft IsNot Nothing Then mbmLeft.Dispose()
        Else
            If mbmRight IsNot Nothing Then mbmRight.Dispose()
        End If
        Return True
    End Function


    ''' <summary>
    ''' Returns the stored field itself, not a copy, so disposing the result disposes the view held
    ''' here. With OrOtherView, the other side stands in when the requested one is not loaded;
    ''' Nothing is returned when neither fits.
    ''' </summary>
    Public Function Bitmap(ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight, _
                           ByVal OrOtherView As Boolean) As Bitmap

        Dim ViewToRender As PresData.a_EVBEVELType.ViewLeftAndRight = PresData.a_EVBEVELType.ViewLeftAndRight.Neither

        If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Right Then
            If mudtProps.bmRightIsLoaded Then
                ViewToRender = PresData.a_EVBEVELType.ViewLeftAndRight.Right
            ElseIf OrOtherView And mudtProps.bmLeftIsLoaded Then
                ViewToRender = PresData.a_EVBEVELType.ViewLeftAndRight.Left
            End If
        Else
            If mudtProps.bmLeftIsLoaded Then
                ViewToRender = PresData.a_EVBEVELType.ViewLeftAndRight.Left
            ElseIf OrOtherView And mudtProps.bmRightIsLoaded Then
                ViewToRender = PresData.a_EVBEVELType.ViewLeftAndRight.Right
            End If
        End If

        Select Case ViewToRender
            Case PresData.a_EVBEVELType.ViewLeftAndRight.Left
                Return mbmLeft
            Case PresData.a_EVBEVELType.ViewLeftAndRight.Right
                Return mbmRight
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Same as Bitmap(LeftOrRight, True). Returns the other view if that view is not loaded.
    ''' </summary>
    Public Function Bitmap(ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Bitmap
        Return Bitmap(LeftOrRight, True)
    End Function

    ''' <summary>
    ''' Return the first view that is loaded
    ''' </summary>
    Public Function Bitmap() As Bitmap
        ' Right is preferred when both views are loaded.
        If mudtProps.bmRightIsLoaded Then Return mbmRight
        If mudtProps.bmLeftIsLoaded Then Return mbmLeft
        Return Nothing
    End Function

    ''' <summary>
    ''' Assign the bitmap.rawformat properties to the
    ''' bitmap.rawformat. The Bitmap.Save() method will throw an
    ''' exception with certain overloads if the bitmap has been
    ''' rotated (a transform has been performed) since the bitmap.rawformat changes
    ''' after a rotation at some point. Doesn't seem to matter if
    ''' all that is desired is that a JPEG quality setting is defined
    ''' but not if one wants to save a tiff with particular compression.
    ''' </summary>
    Protected Property RawFormat(ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Drawing.Imaging.ImageFormat
        Get
            ' Nothing for a side that is not loaded.
            Dim fmt As Drawing.Imaging.ImageFormat = Nothing
            If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Right Then
                If mudtProps.bmRightIsLoaded Then fmt = msrcRight_RawFormat
            Else
                If mudtProps.bmLeftIsLoaded Then fmt = msrcLeft_RawFormat
            End If
            Return fmt
        End Get

        Set(ByVal value As Drawing.Imaging.ImageFormat)
            If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Right Then
                ' Converting replaces mbmRight with a new bitmap decoded in the new format, so
                ' references taken earlier still point at the old one.
                If mudtProps.bmRightIsLoaded Then
                    bm_ConvertFormat(mbmRight, value)
                    msrcRight_RawFormat = value
                End If
            Else
                If mudtProps.bmLeftIsLoaded Then
                    bm_ConvertFormat(mbmLeft, value)
                    msrcLeft_RawFormat = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigns all loaded views to the desired format.
    ''' </summary>
    Protected Property RawFormat() As Drawing.Imaging.ImageFormat
        Get
            ' Reports the right view's format when it is loaded, otherwise the left's.
            If mudtProps.bmRightIsLoaded Then Return msrcRight_RawFormat
            If mudtProps.bmLeftIsLoaded Then Return msrcLeft_RawFormat
            Return Nothing
        End Get
        Set(ByVal value As Drawing.Imaging.ImageFormat)
            ' Unloaded views are skipped.
            If mudtProps.bmRightIsLoaded Then RawFormat(PresData.a_EVBEVELType.ViewLeftOrRight.Right) = value
            If mudtProps.bmLeftIsLoaded Then RawFormat(PresData.a_EVBEVELType.ViewLeftOrRight.Left) = value
        End Set
    End Property


    ''' <summary>
    ''' Render a view type on a destination graphics canvas using default render props
    ''' </summary>
    Public Overloads Function bm_RenderToGDI(ByVal ViewType As PresData.a_EVBEVELType.ViewTypes, _
                                   ByVal gDest As Graphics) As Boolean
        Return bm_RenderToGDI(ViewType, gDest, bm_GetRenderPropsDefault())
    End Function

    ''' <summary>
    ''' Render a view type on a destination graphics canvas.
    ''' The views will be rendered according to the props
    ''' passed in
    ''' </summary>
    Public Overloads Function bm_RenderToGDI(ByVal ViewType As PresData.a_EVBEVELType.ViewTypes, _
                                   ByVal gDest As Graphics, _
                                   ByVal RP As Type_RenderProps) _
                                   As Boolean
        ' Both RP and this instance must be initialised; otherwise nothing is drawn and False is
        ' returned.
        If Not (RP.IsInit And mflgInit) Then Return False

        Dim flgResult As Boolean = False
        Select Case ViewType
            Case PresData.a_EVBEVELType.ViewTypes.Left, PresData.a_EVBEVELType.ViewTypes.LeftMirrored
                ' Mirrored views compose a horizontal flip into RP.RotateFlip before the plain
                ' render.
                If ViewType = PresData.a_EVBEVELType.ViewTypes.LeftMirrored Then RP.RotateFlip = PresData.a_EVBEVELType.RF_TransformRotateFlip(RP.RotateFlip, PresData.a_EVBEVELType.RF_TransformType.FlipX)
                'render the left view into the dest graphics using rendering props
                Return bm_RenderToGDI(Bitmap(PresData.a_EVBEVELType.ViewLeftOrRight.Left), gDest, RP)

            Case PresData.a_EVBEVELType.ViewTypes.Right, PresData.a_EVBEVELType.ViewTypes.RightMirrored
                If ViewType = PresData.a_EVBEVELType.ViewTypes.RightMirrored Then RP.RotateFlip = PresData.a_EVBEVELType.RF_TransformRotateFlip(RP.RotateFlip, PresData.a_EVBEVELType.RF_TransformType.FlipX)
                'render the right view into the dest graphics using rendering props
                Return bm_RenderToGDI(Bitmap(PresData.a_EVBEVELType.ViewLeftOrRight.Right), gDest, RP)


            Case PresData.a_EVBEVELType.ViewTypes.Parallel
                'shift over to the left by one half the view width, render the
                'left view, shift back over and render the right view
                Dim quarterWidth As Single = gDest.VisibleClipBounds.Width / 4
                ' The offset is a quarter of the clip width. Each view is drawn centred on the
                ' origin, so -W/4 centres it in the left half and +W/2 moves it to the centre of
                ' the right half. For 800 pixels the shifts are -200, +400, then -200, a net of
                ' zero, so the caller's transform is left as it was.
                gDest.TranslateTransform(-quarterWidth, 0)
                flgResult = Bitmap_GDI.bm_RenderToGDI(Bitmap(PresData.a_EVBEVELType.ViewLeftOrRight.Left), gDest, RP)
                gDest.TranslateTransform(2 * quarterWidth, 0)
                flgResult = flgResult And Bitmap_GDI.bm_RenderToGDI(Bitmap(PresData.a_EVBEVELType.ViewLeftOrRight.Right), gDest, RP)
                gDest.TranslateTransform(-quarterWidth, 0)

            Case PresData.a_EVBEVELType.ViewTypes.CrossEye
                'same as parallel but swap the render order
                Dim quarterWidth As Single = gDest.VisibleClipBounds.Width / 4
                ' Same shifts as Parallel, but the right view goes in the left half.
                gDest.TranslateTransform(-quarterWidth, 0)
                flgResult = Bitmap_GDI.bm_RenderToGDI(Bitmap(PresData.a_EVBEVELType.ViewLeftOrRight.Right), gDest, RP)
                gDest.TranslateTransform(2 * quarterWidth, 0)
                flgResult = flgResult And Bitmap_GDI.bm_RenderToGDI(Bitmap(PresData.a_EVBEVELType.ViewLeftOrRight.Left), gDest, RP)
                gDest.TranslateTransform(-quarterWidth, 0)

            Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBGrey, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor

                ' A zero-sized clip area exits with False before any bitmap is made.
                Dim sz As Size = gDest.VisibleClipBounds.Size.ToSize()
                If sz.Width = 0 Or sz.Height = 0 Then Exit Select

                'get right and left with default render props
                'and no transforms
                Dim rbm As Bitmap = bm_RenderToBitmap(sz, PresData.a_EVBEVELType.ViewTypes.Right)
                ' RP is not passed on here; both views are rendered only from the clip size and
                ' view type.
                Dim lbm As Bitmap = bm_RenderToBitmap(sz, PresData.a_EVBEVELType.ViewTypes.Left)

                're-render the left and right images into the anaglyph 3d
                'image held in rbm and paint the result onto the dest graphics
                Select Case ViewType
                    Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor
                        flgResult = _Imaging.Filter3DP.Anaglyph(rbm, lbm, _Imaging.Filter3DP.Type_Anaglyph.RB_Color)

                    Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBGrey
                        flgResult = _Imaging.Filter3DP.Anaglyph(rbm, lbm, _Imaging.Filter3DP.Type_Anaglyph.RB_Grey)

                    Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor
                        flgResult = _Imaging.Filter3DP.Anaglyph(rbm, lbm, _Imaging.Filter3DP.Type_Anaglyph.RB_TrueColor)

                End Select
                ' Anaglyph writes its result into rbm, which is then painted with default props
                ' for its size.
                If flgResult Then
                    flgResult = bm_RenderToGDI(rbm, gDest)
                End If

                'dispose all render bitmaps
                If lbm IsNot Nothing Then lbm.Dispose()
                If rbm IsNot Nothing Then rbm.Dispose()


            Case PresData.a_EVBEVELType.ViewTypes.Blank_BkgColor
                'clear the screen to the background color
                gDest.Clear(RP.BkgColor)
                Return True

            Case PresData.a_EVBEVELType.ViewTypes.Blank_Black
                'clear the screen to black
                gDest.Clear(Color.Black)
                Return True

            Case PresData.a_EVBEVELType.ViewTypes.Blank_White
                'clear the screen to white
                gDest.Clear(Color.White)
                Return True

            Case Else
                Return False

        End Select
        Return flgResult
    End Function

    ''' <summary>
    ''' Render a view type into a new bitmap of the given size. Each view is scaled to fit its
    ''' part of the bitmap, a half for the side by side types, and centred there. Returns Nothing
    ''' when nothing is loaded, the size is empty or the view type does not render.
    ''' </summary>
    Public Function bm_RenderToBitmap(ByVal sz As Size, ByVal ViewType As PresData.a_EVBEVELType.ViewTypes) As Bitmap
        If Not mflgInit Or sz.Width <= 0 Or sz.Height <= 0 Then Return Nothing
        Dim destSize As New SizeF(sz.Width, sz.Height)
        If ViewType = PresData.a_EVBEVELType.ViewTypes.Parallel Or ViewType = PresData.a_EVBEVELType.ViewTypes.CrossEye Then
            destSize.Width = destSize.Width / 2
        End If
        Dim srcSize As SizeF = BoundingRect.Size
        Dim rcFit As Rectangle = GetRectFittedToDest(srcSize, destSize)
        Dim RP As Type_RenderProps = bm_GetRenderPropsDefault(New SizeF(rcFit.Width, rcFit.Height))
        RP.Scale = New PointF(rcFit.Width / srcSize.Width, rcFit.Height / srcSize.Height)

        Dim bm As New Bitmap(sz.Width, sz.Height)
        Dim flgResult As Boolean
        Using g As Graphics = Graphics.FromImage(bm)
            g.Clear(RP.BkgColor)
            ' The views are drawn centred on the origin, so the origin is moved to the centre.
            g.TranslateTransform(CSng(sz.Width / 2), CSng(sz.Height / 2))
            flgResult = bm_RenderToGDI(ViewType, g, RP)
        End Using
        If Not flgResult Then
            bm.Dispose()
            Return Nothing
        End If
        Return bm
    End Function

    ''' <summary>
    ''' Return the transform matrix that should be used to
    ''' rotate, scale, shift and flip the image set in the
    ''' RenderProps passed in.
    ''' </summary>
    Public Shared Function bm_RenderPropsToGDITransform(ByVal RenderProps As Type_RenderProps) As Drawing2D.Matrix
        Dim mx As New Drawing2D.Matrix
        ' GDI+ Matrix calls prepend by default, so points are transformed in reverse call order:
        ' scale first, then rotation about RotCenter, then the Shift translation, and the
        ' rotate/flip matrix last. Reordering these calls changes where the image lands.
        mx.Multiply(PresData.a_EVBEVELType.RF_GetTransformMatrix(RenderProps.RotateFlip))
        mx.Translate(RenderProps.Shift.X, RenderProps.Shift.Y)
        mx.RotateAt(RenderProps.Rotate, RenderProps.RotCenter)
        mx.Scale(RenderProps.Scale.X, RenderProps.Scale.Y)

        Return mx
    End Function

    ''' <summary>
    ''' Renders the bitmap into the gdest canvas.
    ''' </summary>
    Public Overloads Shared Function bm_RenderToGDI(ByVal bm As Bitmap, _
                                                    ByVal gDest As Graphics) _
                                                    As Boolean
        Return bm_RenderToGDI(bm, gDest, bm_GetRenderPropsDefault(bm.Size))
    End Function

    ''' <summary>
    ''' Renders the bitmap into the gdest canvas.
    ''' </summary>
    Public Overloads Shared Function bm_RenderToGDI(ByVal bm As Bitmap, _
                                                    ByVal gDest As Graphics, _
                                                    ByVal RP As Type_RenderProps) _
                                                    As Boolean

        'save the initial grap state
        If bm Is Nothing Or gDest Is Nothing Or RP.IsInit = False Then Return False
        ' Save captures the clip, transform and PageUnit, and the Restore after drawing undoes all
        ' three. SetResolution below changes bm itself, matching its DPI to the destination so
        ' DrawImageUnscaled maps one image pixel to one unit before the transform.
        Dim st As Drawing2D.GraphicsState = gDest.Save()

        Dim rcClip As RectangleF
        If RP.flgVisibleClipNoCrop Then
            rcClip = gDest.VisibleClipBounds
        Else
            rcClip = RP.CropRect
        End If
        ' The clip is in the destination's own coordinates, moved only by Shift. It is set after the
        ' transform through the transform's inverse, since Mono's GDI+ drops a clip set before a
        ' scale, flip or rotation is multiplied in.
        rcClip.Offset(RP.Shift)

        'establish a new resolution for the bitamp based
        'on the dpi from the dest graphics object
        'the drawimageunscaled documentation
        bm.SetResolution(gDest.DpiX, gDest.DpiY)

        'do gdi render transform magic
        Dim mx As Drawing2D.Matrix = Bitmap_GDI.bm_RenderPropsToGDITransform(RP)
        gDest.MultiplyTransform(mx)
        mx.Invert()
        Dim rgClip As New Region(rcClip)
        rgClip.Transform(mx)
        gDest.SetClip(rgClip, Drawing2D.CombineMode.Intersect)

        'set the pixel size and draw the image unscaled; the scaling is
        'applied via the transform matrix
        gDest.PageUnit = GraphicsUnit.Pixel
        ' The image is drawn centred on the origin, the same centring PrepBoundingRect uses, so
        ' all transforms act relative to the image centre. Example: an 800x600 bitmap is drawn
        ' from (-400,-300).
        Dim ptTopLeft As New Point(CInt(-bm.Width / 2), CInt(-bm.Height / 2))
        gDest.DrawImageUnscaled(bm, ptTopLeft)

        'restore graphics state
        gDest.Restore(st)

        'blue wash on disabled screen regions if mode is on
        If RP.flgVisibleClipNoCrop Then bm_RenderClipArea(gDest, RP)

        Return True
    End Function

    ''' <summary>
    ''' Renders a semi transparent 'bluewash' onto areas in the
    ''' destination graphics canvas that should not be visible
    ''' based on the RenderProps passed in. Since there is no easy
    ''' way to disable these portions of the screen, rendering a bluewash
    ''' is a good compromise.
    ''' </summary>
    Private Overloads Shared Sub bm_RenderClipArea(ByVal gDest As Graphics, ByVal RP As Type_RenderProps)
        ' The clip saved here is restored at the end, so the exclusion only affects this fill. The
        ' wash covers the visible area minus the shifted CropRect, with alpha 100 of 255, about
        ' 39% opaque.
        Dim SaveRegion As Region = gDest.Clip
        'exclude initial croprect
        Dim rc As RectangleF = RP.CropRect
        rc.Offset(RP.Shift)
        Using rgnExclude As New Region(rc)
            gDest.ExcludeClip(rgnExclude)
        End Using
        Using brWash As New SolidBrush(Color.FromArgb(100, Drawing.Color.Blue))
            gDest.FillRectangle(brWash, gDest.VisibleClipBounds)
        End Using
        gDest.Clip = SaveRegion
    End Sub

    ''' <summary>
    ''' Convert bm to format destformat
    ''' </summary>
    Protected Shared Sub bm_ConvertFormat(ByRef bm As Bitmap, _
                                          ByVal destFormat As Drawing.Imaging.ImageFormat)

        If bm Is Nothing Then Return
        ' If bm is already in the target format, nothing is done. Otherwise bm is encoded to
        ' memory and decoded back, so the ByRef argument ends up as a new bitmap whose RawFormat
        ' is destFormat.
        If bm.RawFormat.Equals(destFormat) Then Return

        'create and load new bitmap with new format
        Dim mstr As New IO.MemoryStream
        ' The stream is left open because a Bitmap created from a stream needs it for the bitmap's
        ' lifetime.
        bm.Save(mstr, destFormat)
        bm = New Bitmap(mstr)
    End Sub

    ''' <summary>
    ''' Load a bitmap - this tweak is needed because a "file is being
    ''' used by another process" error comes up occasionally.
    ''' Create a bitmap from file and return it. Retry several times
    ''' if it's locked.
    ''' </summary>
    Public Overloads Shared Function bm_LoadToBitmap( _
        ByVal srcFile As String) _
        As Bitmap
        ' Files without an image extension return Nothing without being opened.
        If Not PresData.a_EVBEVELType.File_IsType(srcFile, PresData.a_EVBEVELType.Type_FileExt.Image) Then Return Nothing

        Dim bmTemp As Bitmap = Nothing
        Dim bmFinal As Bitmap = Nothing
        Dim gTemp As Graphics = Nothing
        Dim gf As Graphics = Nothing
        Try
            If IO.File.Exists(srcFile) Then
                ' New Bitmap is retried up to 20 times with no pause between tries. If every try
                ' fails, bmTemp stays Nothing, Graphics.FromImage throws, and Nothing is returned.
                For count As Integer = 1 To 20
                    Try
                        bmTemp = New Bitmap(srcFile)
                        Exit For
                    Catch ex As Exception
                        'Do Nothing
                    End Try
                Next
                ' The pixels are copied into a fresh bitmap so bmTemp can be disposed, which
                ' releases the file; a Bitmap opened from a file keeps it locked while it is
                ' alive. Graphics.FromImage throws for indexed pixel formats, so such files also
                ' return Nothing.
                gTemp = Graphics.FromImage(bmTemp)
                ' This constructor takes its resolution from gTemp, which matches bmTemp, so the
                ' DrawImage below copies pixel for pixel.
                bmFinal = New Bitmap(bmTemp.Width, bmTemp.Height, gTemp)
                gf = Graphics.FromImage(bmFinal)
                gf.DrawImage(bmTemp, 0, 0)
            End If
        Catch
        End Try
        If gTemp IsNot Nothing Then gTemp.Dispose()
        If gf IsNot Nothing Then gf.Dispose()
        If bmTemp IsNot Nothing Then bmTemp.Dispose()
        Return bmFinal
    End Function

    ''' <summary>
    ''' Save to file
    ''' </summary>
    Public Overloads Shared Function bm_SaveToFile( _
            ByRef bm As Bitmap, _
            ByVal destFile As String, _
            ByVal destFormat As Drawing.Imaging.ImageFormat) _
            As Boolean
        Try
            ' Any save failure, including a Nothing bm, returns False rather than throwing.
            bm.Save(destFile, destFormat)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Save to file as a jpeg
    ''' </summary>
    Public Overloads Shared Function bm_SaveToFile( _
            ByRef bm As Bitmap, _
            ByVal destFileAsJPeg As String, _
            ByVal JPegQuality As Integer) _
            As Boolean
        Try
            'setup the jpeg encoder
            Dim strImgMimeType As String = "image/jpeg"
            Dim ImgCodecInfo As Drawing.Imaging.ImageCodecInfo = Bitmap_Root.GetImgCodec(strImgMimeType)
            If ImgCodecInfo Is Nothing Then
                Throw New Exception("codec not found for " & strImgMimeType)
            End If
            ' The default EncoderParameters holds one slot, filled below.
            Dim eps As New Drawing.Imaging.EncoderParameters
            ' Quality is passed as Long, as the JPEG encoder expects; the usual range is 0 to 100.
            eps.Param(0) = New Drawing.Imaging.EncoderParameter(Drawing.Imaging.Encoder.Quality, CLng(JPegQuality))

            'save the jpeg file
            bm.Save(destFileAsJPeg, ImgCodecInfo, eps)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Save to file as a tiff with some compression specified.
    ''' </summary>
    Public Overloads Shared Function bm_SaveToFile( _
            ByRef bm As Bitmap, _
            ByVal destFileAsTiff As String, _
            ByVal TiffCompressionEnum As Type_TiffCompression) _
            As Boolean
        Try
            'setup the tiff encoder
            Dim strImgMimeType As String = "image/tiff"
            Dim ImgCodecInfo As Drawing.Imaging.ImageCodecInfo = Bitmap_Root.GetImgCodec(strImgMimeType)
            If ImgCodecInfo Is Nothing Then
                Throw New Exception("codec not found for " & strImgMimeType)
            End If
            Dim eps As New Drawing.Imaging.EncoderParameters
            Dim lngCompression As Long
            ' These are the EncoderValue compression codes: 2 LZW, 3 CCITT3, 4 CCITT4, 5 RLE, 6
            ' none. Any other enum value saves uncompressed.
            Select Case TiffCompressionEnum
                Case Type_TiffCompression.CCITT3
                    lngCompression = 3
                Case Type_TiffCompression.CCITT4
                    lngCompression = 4
                Case Type_TiffCompression.LZW
                    lngCompression = 2
                Case Type_TiffCompression.RLE
                    lngCompression = 5
                Case Else
                    lngCompression = 6
            End Select
            eps.Param(0) = New Drawing.Imaging.EncoderParameter(Drawing.Imaging.Encoder.Compression, lngCompression)

            'save the tiff
            bm.Save(destFileAsTiff, ImgCodecInfo, eps)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Build cross-eye thumbnails for the .jps files of a source directory
    ''' in a destination directory.
    ''' </summary>
    Public Overloads Shared Function bmTool_BuildThumbDir_JPS(ByVal srcDir As String, _
                                                              ByVal destDir As String, _
                                                              ByVal thmSize As Size, _
                                                              Optional ByVal flgOverWriteExisting As Boolean = False) _
                                                            As Boolean

        Try
            ' Missing directories return False through the catch, like any other error, and an
            ' error part way through also ends the loop.
            If Not IO.Directory.Exists(srcDir) Then Throw New Exception("Source directory does not exist")
            If Not IO.Directory.Exists(destDir) Then Throw New Exception("Dest directory does not exist")

            ' One instance is reused for every file.
            Dim bmLoader As New Bitmap_GDI
            For Each srcFile As String In IO.Directory.GetFiles(srcDir)
                ' Only .jps files are processed, matched without regard to case; other files are
                ' ignored.
                If IO.Path.GetExtension(srcFile).ToLower = ".jps" Then
                    'load the file only if the thumbnail needs
                    'to be made
                    Dim thmFile As String = IO.Path.Combine(destDir, IO.Path.GetFileName(srcFile))
                    ' The thumbnail keeps the source name and .jps extension but holds JPEG data
                    ' at quality 50. Existing thumbnails are skipped unless flgOverWriteExisting
                    ' is set.
                    If flgOverWriteExisting Or Not IO.File.Exists(thmFile) Then
                        If bmLoader.Load(srcFile, True) Then
                            Dim bm As Bitmap = bmLoader.bm_RenderToBitmap(thmSize, PresData.a_EVBEVELType.ViewTypes.CrossEye)
                            bm_SaveToFile(bm, thmFile, 50)
                            If bm IsNot Nothing Then bm.Dispose()
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Internally we can transform a colormatrix using our custom version or that
    ''' built into .net.
    ''' </summary>
    Private Enum Type_ColorMatrix
        GreyScale
        GreyScale_Red
        GreyScale_BlueGreen
        IntensityDouble
    End Enum

    ''' <summary>
    ''' Given a type of CM, generate and return an editable colormatrix.
    ''' </summary>
    Private Shared Function View_ColorMatrix( _
                             ByVal cmType As Type_ColorMatrix) _
                             As Imaging.ColorMatrix
        'set 5x5 transform color matrix
        Dim cm As New Imaging.ColorMatrix

        'create the grayscale 'ColorMatrix and the
        'ImageAttributes object associated with it
        Select Case cmType

            Case Type_ColorMatrix.GreyScale
                Dim ptsArray As Single()()
                ' GDI+ applies a ColorMatrix with each row as an input channel and each column as
                ' an output. Rows 0 to 2 weight red, green and blue by 0.299, 0.587 and 0.114, and
                ' the sum goes to all three outputs. Example: (12, 23, 45) gives about 22 in each
                ' channel.
                ptsArray = New Single()() _
                    {New Single() {0.299, 0.299, 0.299, 0, 0}, _
                     New Single() {0.587, 0.587, 0.587, 0, 0}, _
                     New Single() {0.114, 0.114, 0.114, 0, 0}, _
                     New Single() {0, 0, 0, 1, 0}, _
                     New Single() {0, 0, 0, 0, 1}}

                cm = New Imaging.ColorMatrix(ptsArray)

            Case Type_ColorMatrix.GreyScale_Red

                Dim ptsArray As Single()()
                ' Only column 0 is filled, so the luminance goes to red, and green and blue become
                ' 0.
                ptsArray = New Single()() _
                  {New Single() {0.299, 0, 0, 0, 0}, _
                   New Single() {0.587, 0, 0, 0, 0}, _
                   New Single() {0.114, 0, 0, 0, 0}, _
                   New Single() {0, 0, 0, 1, 0}, _
                   New Single() {0, 0, 0, 0, 1}}
                cm = New Imaging.ColorMatrix(ptsArray)

            Case Type_ColorMatrix.GreyScale_BlueGreen

                Dim ptsArray As Single()()
                ' Column 0 is zero, so the red output is 0 and the luminance goes to green and
                ' blue.
                ptsArray = New Single()() _
                    {New Single() {0, 0.299, 0.299, 0, 0}, _
                     New Single() {0, 0.587, 0.587, 0, 0}, _
                     New Single() {0, 0.114, 0.114, 0, 0}, _
                     New Single() {0, 0, 0, 1, 0}, _
                     New Single() {0, 0, 0, 0, 1}}
                cm = New Imaging.ColorMatrix(ptsArray)

            Case Type_ColorMatrix.IntensityDouble
                ' Starts from the identity matrix and doubles red, green and blue; results over
                ' 255 are clamped.
                cm.Matrix00 = 2 : cm.Matrix11 = 2 : cm.Matrix22 = 2
        End Select

        Return cm

    End Function

    Friend Shared Sub Test_GreyScale()

        ' Results are only read into locals; nothing is compared or returned.
        Dim rc As New Rectangle(0, 0, 50, 50)
        Dim bmSrc As New Bitmap(50, 50)
        Dim gf As Graphics = Graphics.FromImage(bmSrc)
        gf.Clear(Drawing.Color.FromArgb(&HC, &H17, &H2D))
        Dim clrSrc As Color = bmSrc.GetPixel(10, 10)


        Dim bmMargin As New Bitmap(50, 50)
        gf = Graphics.FromImage(bmMargin)
        gf.Clear(Drawing.Color.FromArgb(&H28, &H78, &H64))
        Dim clrMargin As Color = bmMargin.GetPixel(10, 10)
        Dim rcMargin As New Rectangle(0, 0, 50, 50)

        Dim bmDest As New Bitmap(50, 50)
        Dim gfD As Graphics = Graphics.FromImage(bmDest)
        Dim ia As New Imaging.ImageAttributes

        Dim cm As Imaging.ColorMatrix = View_ColorMatrix(Type_ColorMatrix.GreyScale_BlueGreen)
        ia.SetColorMatrix(cm)
        gfD.DrawImage(bmSrc, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)

        Dim clrDest As Color = bmDest.GetPixel(10, 10)

        'now redo tests and get some values
        'red + blue = 0.2125 + 0.0721 = 0.2846

        cm = View_ColorMatrix(Type_ColorMatrix.GreyScale_Red)
        ' Matrix33 scales alpha, so 0.5 draws at half opacity.
        cm.Matrix33 = 0.5
        ia.SetColorMatrix(cm)
        gfD.DrawImage(bmMargin, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDestIntensityOnly As Color = bmDest.GetPixel(10, 10)

        cm = View_ColorMatrix(Type_ColorMatrix.IntensityDouble)
        ia.SetColorMatrix(cm)
        gfD.DrawImage(bmDest, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDestIntensityOnly2 As Color = bmDest.GetPixel(10, 10)

    End Sub

    Friend Shared Sub Test_ColorMatrix()
        ' Results are only read into locals; nothing is compared or returned.
        Dim bmSrc As New Bitmap(50, 50)
        Dim bmMargin As New Bitmap(50, 50)
        Dim rc As New Rectangle(0, 0, 50, 50)

        'create source image and get color
        Dim gf As Graphics
        gf = Graphics.FromImage(bmMargin)
        gf.Clear(Drawing.Color.FromArgb(&H28, &H78, &H64))
        gf = Graphics.FromImage(bmSrc)
        gf.Clear(Drawing.Color.FromArgb(&HC, &H17, &H2D))
        Dim clrMargin As Color = bmMargin.GetPixel(10, 10)
        Dim clrSrc As Color = bmSrc.GetPixel(10, 10)
        Dim rcMargin As New Rectangle(0, 0, 50, 50)

        'get a dest graphic context and color entries
        'set 5x5 transform color matrix for grayscale and draw the
        'grayscaled image into the graphics context
        Dim bmDest As New Bitmap(50, 50)
        Dim gfDest As Graphics = Graphics.FromImage(bmDest)

        Dim cm As New Imaging.ColorMatrix
        Dim ia As New Imaging.ImageAttributes

        'get grayscale colormatrix
        'with gray results
        cm = View_ColorMatrix(Type_ColorMatrix.GreyScale)
        ia.SetColorMatrix(cm)
        gfDest.DrawImage(bmSrc, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_gray As Color = bmDest.GetPixel(10, 10)

        'with margin maintained
        gfDest.DrawImage(bmMargin, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_grayM As Color = bmDest.GetPixel(10, 10)

        'clear red
        'with margin maintained
        cm.Matrix00 = 0 : cm.Matrix10 = 0 : cm.Matrix20 = 0
        ia.SetColorMatrix(cm)
        gfDest.DrawImage(bmSrc, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_redM As Color = bmDest.GetPixel(10, 10)

        'original colormatrix (results in gray)
        'with margin maintained
        cm.Matrix00 = 0.3 : cm.Matrix10 = 0.59 : cm.Matrix20 = 0.11
        cm.Matrix01 = 0 : cm.Matrix11 = 0 : cm.Matrix21 = 0
        cm.Matrix02 = 0 : cm.Matrix12 = 0 : cm.Matrix22 = 0
        ia.SetColorMatrix(cm)
        gfDest.DrawImage(bmMargin, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_full_gray As Color = bmDest.GetPixel(10, 10)

        'identity colormatrix with green and blue cleared
        cm = New Imaging.ColorMatrix
        cm.Matrix11 = 0 : cm.Matrix22 = 0
        ia.SetColorMatrix(cm)
        gfDest.DrawImage(bmSrc, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_RedBlue As Color = bmDest.GetPixel(10, 10)

        'with margin maintained
        cm.Matrix00 = 0 : cm.Matrix11 = 1 : cm.Matrix22 = 1 : cm.Matrix33 = 0.5
        ia.SetColorMatrix(cm)
        gfDest.DrawImage(bmMargin, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_RedBlueAHalf As Color = bmDest.GetPixel(10, 10)

        cm.Matrix00 = 2 : cm.Matrix11 = 2 : cm.Matrix22 = 2 : cm.Matrix33 = 1F
        ia.SetColorMatrix(cm)
        gfDest.DrawImage(bmDest, rcMargin, rc.X, rc.Y, rc.Width, rc.Height, GraphicsUnit.Pixel, ia)
        Dim clrDest_RedBlueAHalfTwice As Color = bmDest.GetPixel(10, 10)

        gf.Dispose()
        gfDest.Dispose()

    End Sub

End Class
End Namespace
