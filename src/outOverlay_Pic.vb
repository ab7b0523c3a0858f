' Defines a picture overlay that loads an image file on each draw and places it, at its natural
' pixel size, inside the destination rectangle according to a ContentAlignment. Rendering picks a
' loader by file type, then hands the bitmap to a private overload. That overload positions it
' through align_getLoc and, when transparency is on, keys out the top-left pixel's colour and
' draws at half opacity. Stereo output shifts the whole base rendering sideways by stereo_shiftZ,
' in opposite directions for the two eyes. Clone copies the path, transparency and alignment, and
' the XML state methods round-trip them under the key prefix.
Option Explicit On
Option Strict On

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports System.Math
Imports belleroLib

''' <summary>Picture Class</summary>
Public Class outOverlay_Pic
    Inherits outOverlay

    Private Structure outProps
        ''' <summary>Holds the overlay property values for the 'Picture' overlay type, used to render the overlay to the screen and
        ''' part of save/load</summary>
        Public picFile As String
        Public transparent As Boolean
        Public alignment As ContentAlignment
    End Structure
    Private mudtProps As outProps
    Private mbm As Bitmap_GDI

    Public Sub New()
        MyBase.New(Type_Overlay.pic)
        mudtProps.alignment = ContentAlignment.TopLeft
    End Sub

#Region "properties"
    Public Property picFile() As String
        Get
            Return mudtProps.picFile
        End Get
        Set(ByVal Value As String)
            ' String.Compare in this form is case-sensitive, so a path that differs only in letter
            ' case counts as a change.
            If String.Compare(Value, mudtProps.picFile) <> 0 Then
                mudtProps.picFile = Value
                OnChanged()
            End If
        End Set
    End Property
    Public Property alignment() As ContentAlignment
        Get
            Return mudtProps.alignment
        End Get
        Set(ByVal Value As ContentAlignment)
            If Value <> mudtProps.alignment Then
                mudtProps.alignment = Value
                MyBase.OnChanged()
            End If
        End Set
    End Property
    Public Property transparency() As Boolean
        Get
            Return mudtProps.transparent
        End Get
        Set(ByVal Value As Boolean)
            mudtProps.transparent = Value
        End Set
    End Property
#End Region

    Private Overloads Sub RenderOverlay(ByVal g As Graphics, ByVal destRect As RectangleF, ByVal bm As Bitmap)

        Dim srcSize As New SizeF(bm.Size.Width, bm.Size.Height)
        Dim dest As PointF = align_getLoc(srcSize, destRect, mudtProps.alignment)

        ' Every pixel with the colour of pixel (0,0) becomes fully transparent. Only the bitmap
        ' loaded for this draw is altered, not the file.
        If mudtProps.transparent Then
            bm.MakeTransparent(bm.GetPixel(0, 0))
        End If

        Dim ia As New ImageAttributes

        If mudtProps.transparent Then
            Try
                Dim cm As ColorMatrix
                cm = New ColorMatrix

                ' Red, green and blue pass unchanged and alpha is scaled by 0.5, so every
                ' remaining pixel draws at half its opacity. If this step fails, the attributes
                ' stay empty and the image draws opaque.
                cm.Matrix00 = 1
                cm.Matrix11 = 1
                cm.Matrix22 = 1
                cm.Matrix33 = 0.5F

                ia.SetColorMatrix(cm)
            Catch ex As Exception
            End Try
        End If

        ' destination rectangle
        Dim rDest As New RectangleF(dest.X, dest.Y, srcSize.Width, srcSize.Height)
        ' Drawn into rDest, so with no skew or scaling. The rectangle overload is used because
        ' Mono's corner-points overload of DrawImage ignores the world transform.
        Dim rSrc As New RectangleF(0, 0, bm.Width, bm.Height)
        g.DrawImage(bm, Rectangle.Round(rDest), rSrc.X, rSrc.Y, rSrc.Width, rSrc.Height, render_Unit, ia)
    End Sub

    Protected Overrides Sub RenderOverlay(ByVal g As Graphics, ByVal destRect As RectangleF)
        ' Paths that File_IsType reports as images go through Bitmap_GDI's
        ' Load_WithStereoAutoDetect; anything else is opened as a plain Bitmap. Either way, the
        ' bitmap is disposed right after drawing, so the file is read again on every render.
        If PresData.a_EVBEVELType.File_IsType(mudtProps.picFile, PresData.a_EVBEVELType.Type_FileExt.Image) Then
            Using bm As New Bitmap_GDI
                bm.Load_WithStereoAutoDetect(mudtProps.picFile)
                RenderOverlay(g, destRect, bm.Bitmap)
            End Using
        Else
            Using bm As New Bitmap(mudtProps.picFile)
                RenderOverlay(g, destRect, bm)
            End Using
        End If
    End Sub

    Protected Overrides Sub RenderStereo(ByVal g As Graphics, ByVal destRect As System.Drawing.RectangleF, ByVal LR As PresData.a_EVBEVELType.ViewLeftOrRight)
        Dim shift As Single = stereo_shiftZ
        ' Example: with stereo_shiftZ = 5, the left view is drawn 5 units right and the right view
        ' 5 units left.
        If LR = PresData.a_EVBEVELType.ViewLeftOrRight.Right Then shift = -shift    ' move to the other "eye"
        g.TranslateTransform(shift, 0)

        ' Drawn through the base Render, so visibility, margin and back colour apply as to every
        ' overlay.
        Me.Render(g, destRect)

        ' Undoes the translation so later drawing on the same Graphics is not offset.
        g.TranslateTransform(-shift, 0)
    End Sub

#Region "public shared methods"
    ''' <summary>
    ''' Draws at the image's natural size at the aligned point, with no transparency keying or
    ''' colour matrix.
    ''' </summary>
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal destRect As RectangleF, ByVal bm As Bitmap, ByVal align As ContentAlignment)
        Dim srcSize As New SizeF(bm.Size.Width, bm.Size.Height)
        Dim loc As PointF = align_getLoc(srcSize, destRect, align)

        g.DrawImage(bm, loc)
    End Sub
    ''' <summary>
    ''' Returns the top-left corner that places an image of srcSize inside destRect. Example: a 200
    ''' x 100 image in rect (0, 0, 400, 300) gives (100, 100) for MiddleCenter and (200, 200) for
    ''' BottomRight. An image larger than the rect gets a negative offset, and an alignment outside
    ''' the nine members leaves that coordinate at 0.
    ''' </summary>
    Public Shared Function align_getLoc(ByVal srcSize As SizeF, ByVal destRect As RectangleF, ByVal align As ContentAlignment) As PointF
        Dim ret As PointF

        Select Case align
            Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, ContentAlignment.TopLeft
                ret.X = destRect.X

            Case ContentAlignment.BottomCenter, ContentAlignment.MiddleCenter, ContentAlignment.TopCenter
                ret.X = destRect.X + destRect.Width / 2 - srcSize.Width / 2

            Case ContentAlignment.BottomRight, ContentAlignment.MiddleRight, ContentAlignment.TopRight
                ret.X = destRect.X + destRect.Width - srcSize.Width
        End Select
        Select Case align
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                ret.Y = destRect.Y

            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                ret.Y = destRect.Y + destRect.Height / 2 - srcSize.Height / 2

            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                ret.Y = destRect.Y + destRect.Height - srcSize.Height
        End Select
        Return ret
    End Function
#End Region

    ''' <summary>
    ''' The setters copy the path and alignment and raise the copy's change event when these differ;
    ''' the transparency setter raises none.
    ''' </summary>
    Public Function Clone() As outOverlay_Pic
        Dim ret As New outOverlay_Pic

        Clone_fill(CType(ret, outOverlay))
        With ret
            .picFile = mudtProps.picFile
            .transparency = mudtProps.transparent
            .alignment = mudtProps.alignment
        End With

        Return ret
    End Function

#Region "state xml"
    Public Overloads Overrides Sub State_Load(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)

        ' Base state loads first. Absent keys default to an empty path, not transparent, and
        ' TopLeft alignment, which is read through an integer temporary.
        State.xml_LoadProp(mudtProps.picFile, "", keyPrefix & "overlay_picfile", sNode, xDoc)
        State.xml_LoadProp(mudtProps.transparent, False, keyPrefix & "overlay_transparent", sNode, xDoc)
        Dim iTemp As Integer = CInt(mudtProps.alignment)
        State.xml_LoadProp(iTemp, CInt(ContentAlignment.TopLeft), keyPrefix & "overlayAlignment", sNode, xDoc)
        mudtProps.alignment = CType(iTemp, ContentAlignment)
    End Sub
    Public Overloads Overrides Sub State_Save(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)

        State.xml_SetProp(xDoc, sNode, keyPrefix & "overlay_picfile", mudtProps.picFile)
        State.xml_SetProp(xDoc, sNode, keyPrefix & "overlay_transparent", mudtProps.transparent)
        State.xml_SetProp(xDoc, sNode, keyPrefix & "overlayAlignment", CInt(mudtProps.alignment))
    End Sub
#End Region

End Class
