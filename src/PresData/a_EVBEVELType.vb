' Collects the presentation enums and helpers for rotating and flipping images, for naming and
' laying out mono and stereo view types, for numbered component types and for matching image file
' extensions. The rotate/flip helpers chain together. RF_TransformRotateFlip splits a
' RotateFlipType with RF_GetRotateType and RF_GetFlipType, changes one part and rebuilds it with
' RF_GetRotateFlipType, while RF_GetTransformMatrix combines RF_GetFlipScale and
' RF_GetRotateAngle. View helpers work by enum value: ViewName indexes ViewNames, ViewsNNV filters
' and names the members, and View_Rect and View_Size convert between one eye's area and the whole
' frame. The only instance state is the component table, which CompsPrep fills and CompNames and
' CompName read; the shared helpers rebuild their lookup arrays on each call.
Namespace PresData
Public Class a_EVBEVELType

    ''' <summary>
    ''' Maps each component name string to its CompTypes value; CompsPrep fills it and CompNames and
    ''' CompName read it.
    ''' </summary>
    Private mcolComps As Hashtable

#Region " Flip / Rotate "
    ''' <summary>A rotation in graphics is this transformation ... if you can collide all imaginary lines (see Line Figure below) then it has the Point transformation.</summary>
    Public Enum RF_RotateType
        ''' <summary>
        ''' Values count quarter turns. The rotation tables in RF_TransformRotateFlip amount to
        ''' adding quarter turns modulo 4, e.g. Rotate270 (3) advanced by Rotate90 (1) gives 4 mod 4
        ''' = RotateNone.
        ''' </summary>
        RotateNone = 0
        Rotate90 = 1
        Rotate180 = 2
        Rotate270 = 3
    End Enum

    ''' <summary>
    ''' One step for RF_TransformRotateFlip: the Rotate members advance the rotation part and the
    ''' Flip members toggle the named axes of the flip part, while None changes neither. The flip
    ''' members' numbers differ from those of RF_FlipType, so the two enums cannot be cast into each
    ''' other.
    ''' </summary>
    Public Enum RF_TransformType
        None
        Rotate90
        Rotate180
        Rotate270
        FlipY
        FlipX
        FlipXY
    End Enum

    ''' <summary>A flip in graphics is this transformation ... if the Length of Horizontal or Vertical Imaginary Line is parallel with X or Y  Axes and collides together then it has the Line transformation.</summary>
    Public Enum RF_FlipType
        ''' <summary>
        ''' The values act as two bits, FlipY = 1 and FlipX = 2, with FlipXY = 3 as both. The flip
        ''' tables in RF_TransformRotateFlip match an exclusive or with the step, e.g. FlipY (1)
        ''' flipped by FlipX (2) gives FlipXY (3).
        ''' </summary>
        FlipNone = 0
        FlipY = 1
        FlipX = 2
        FlipXY = 3
    End Enum

    ''' <summary>Create a Custom Rotate & Flip Types (each with combination of Flip & Rotate Types)</summary>
    Structure RF_udtTransform
        ''' <summary>Additional option to enable this transform (only works in Preview Scenes for multi connected Views as view joiner tool)</summary>
        Public flgEnabled As Boolean
        ''' <summary>
        ''' Holds a Type_Half value beside the rotate and flip parts; the rotate and flip pair can
        ''' be passed to RF_GetRotateFlipType to get a single RotateFlipType.
        ''' </summary>
        Public halfPart As Type_Half
        Public rotate As RF_RotateType
        Public flip As RF_FlipType
    End Structure

    ''' <summary>
    ''' Combines a rotation and a flip into the RotateFlipType that rotates first and then flips. A
    ''' flip involving Y is rewritten as 180 degrees more rotation, since flipping both axes equals
    ''' a half turn. So RotateNone with FlipXY gives Rotate180FlipNone, and Rotate90 with FlipY
    ''' gives 90 + 180 = Rotate270FlipX. Input outside the listed cases falls through to the default
    ''' return, RotateNoneFlipNone.
    ''' </summary>
    Public Shared Function RF_GetRotateFlipType(ByVal Rotate As RF_RotateType, ByVal Flip As RF_FlipType) As RotateFlipType
        Select Case Rotate
            Case RF_RotateType.RotateNone
                Select Case Flip
                    Case RF_FlipType.FlipNone : Return RotateFlipType.RotateNoneFlipNone
                    Case RF_FlipType.FlipX : Return RotateFlipType.RotateNoneFlipX
                    Case RF_FlipType.FlipXY : Return RotateFlipType.Rotate180FlipNone
                    Case RF_FlipType.FlipY : Return RotateFlipType.Rotate180FlipX
                End Select
            Case RF_RotateType.Rotate90
                Select Case Flip
                    Case RF_FlipType.FlipNone : Return RotateFlipType.Rotate90FlipNone
                    Case RF_FlipType.FlipX : Return RotateFlipType.Rotate90FlipX
                    Case RF_FlipType.FlipXY : Return RotateFlipType.Rotate270FlipNone
                    Case RF_FlipType.FlipY : Return RotateFlipType.Rotate270FlipX
                End Select
            Case RF_RotateType.Rotate180
                Select Case Flip
                    Case RF_FlipType.FlipNone : Return RotateFlipType.Rotate180FlipNone
                    Case RF_FlipType.FlipX : Return RotateFlipType.Rotate180FlipX
                    Case RF_FlipType.FlipXY : Return RotateFlipType.RotateNoneFlipNone
                    Case RF_FlipType.FlipY : Return RotateFlipType.RotateNoneFlipX
                End Select
            Case RF_RotateType.Rotate270
                Select Case Flip
                    Case RF_FlipType.FlipNone : Return RotateFlipType.Rotate270FlipNone
                    Case RF_FlipType.FlipX : Return RotateFlipType.Rotate270FlipX
                    Case RF_FlipType.FlipXY : Return RotateFlipType.Rotate90FlipNone
                    Case RF_FlipType.FlipY : Return RotateFlipType.Rotate90FlipX
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Reads the rotation from the name text that ToString gives for the value, by substring; a
    ''' name with none of the three angle markers counts as RotateNone.
    ''' </summary>
    Public Shared Function RF_GetRotateType(ByVal RotateFlip As RotateFlipType) As RF_RotateType
        Dim s As String = RotateFlip.ToString
        If (s.IndexOf("Rotate90") > -1) Then Return RF_RotateType.Rotate90
        If (s.IndexOf("Rotate180") > -1) Then Return RF_RotateType.Rotate180
        If (s.IndexOf("Rotate270") > -1) Then Return RF_RotateType.Rotate270
        Return RF_RotateType.RotateNone
    End Function

    Public Shared Function RF_GetFlipType(ByVal RotateFlip As RotateFlipType) As RF_FlipType
        Dim s As String = RotateFlip.ToString
        ' FlipXY must be tested before FlipX because "FlipX" is contained in "FlipXY"; in the
        ' other order a name ending in FlipXY would report FlipX. A name with no flip marker
        ' yields FlipNone.
        If (s.IndexOf("FlipXY") > -1) Then Return RF_FlipType.FlipXY
        If (s.IndexOf("FlipX") > -1) Then Return RF_FlipType.FlipX
        If (s.IndexOf("FlipY") > -1) Then Return RF_FlipType.FlipY
        Return RF_FlipType.FlipNone
    End Function

    ''' <summary>
    ''' Applies one step to an existing RotateFlipType: the value is split into rotation and flip
    ''' parts, exactly one part is changed, and the result is rebuilt through RF_GetRotateFlipType.
    ''' Example: with parts Rotate90 and FlipNone, a Rotate180 step sets r to Rotate270, giving
    ''' Rotate270FlipNone. With parts RotateNone and FlipX, a FlipY step sets f to FlipXY, which
    ''' RF_GetRotateFlipType returns as Rotate180FlipNone.
    ''' </summary>
    Public Shared Function RF_TransformRotateFlip(ByVal RotateFlip As RotateFlipType, ByVal Transform As RF_TransformType) As RotateFlipType
        Dim r As RF_RotateType = RF_GetRotateType(RotateFlip)
        Dim f As RF_FlipType = RF_GetFlipType(RotateFlip)
        Select Case Transform
            Case RF_TransformType.Rotate90
                Select Case r
                    Case RF_RotateType.Rotate90 : r = RF_RotateType.Rotate180
                    Case RF_RotateType.Rotate180 : r = RF_RotateType.Rotate270
                    Case RF_RotateType.Rotate270 : r = RF_RotateType.RotateNone
                    Case RF_RotateType.RotateNone : r = RF_RotateType.Rotate90
                End Select
            Case RF_TransformType.Rotate180
                Select Case r
                    Case RF_RotateType.Rotate90 : r = RF_RotateType.Rotate270
                    Case RF_RotateType.Rotate180 : r = RF_RotateType.RotateNone
                    Case RF_RotateType.Rotate270 : r = RF_RotateType.Rotate90
                    Case RF_RotateType.RotateNone : r = RF_RotateType.Rotate180
                End Select
            Case RF_TransformType.Rotate270
                Select Case r
                    Case RF_RotateType.Rotate90 : r = RF_RotateType.RotateNone
                    Case RF_RotateType.Rotate180 : r = RF_RotateType.Rotate90
                    Case RF_RotateType.Rotate270 : r = RF_RotateType.Rotate180
                    Case RF_RotateType.RotateNone : r = RF_RotateType.Rotate270
                End Select
            Case RF_TransformType.FlipX
                Select Case f
                    Case RF_FlipType.FlipX : f = RF_FlipType.FlipNone
                    Case RF_FlipType.FlipXY : f = RF_FlipType.FlipY
                    Case RF_FlipType.FlipY : f = RF_FlipType.FlipXY
                    Case RF_FlipType.FlipNone : f = RF_FlipType.FlipX
                End Select
            Case RF_TransformType.FlipXY
                Select Case f
                    Case RF_FlipType.FlipX : f = RF_FlipType.FlipY
                    Case RF_FlipType.FlipXY : f = RF_FlipType.FlipNone
                    Case RF_FlipType.FlipY : f = RF_FlipType.FlipX
                    Case RF_FlipType.FlipNone : f = RF_FlipType.FlipXY
                End Select
            Case RF_TransformType.FlipY
                Select Case f
                    Case RF_FlipType.FlipX : f = RF_FlipType.FlipXY
                    Case RF_FlipType.FlipXY : f = RF_FlipType.FlipX
                    Case RF_FlipType.FlipY : f = RF_FlipType.FlipNone
                    Case RF_FlipType.FlipNone : f = RF_FlipType.FlipY
                End Select
        End Select
        Return RF_GetRotateFlipType(r, f)
    End Function

    ''' <summary>
    ''' Converts quarter turns to degrees; anything outside the three rotations, RotateNone
    ''' included, gives 0.
    ''' </summary>
    Public Shared Function RF_GetRotateAngle(ByVal Rotate As RF_RotateType) As Single
        Select Case Rotate
            Case RF_RotateType.Rotate90 : Return 90
            Case RF_RotateType.Rotate180 : Return 180
            Case RF_RotateType.Rotate270 : Return 270
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Overload for a combined value; only its rotation part, as read by RF_GetRotateType, decides
    ''' the angle.
    ''' </summary>
    Public Shared Function RF_GetRotateAngle(ByVal RF As RotateFlipType) As Single
        Return RF_GetRotateAngle(RF_GetRotateType(RF))
    End Function

    ''' <summary>
    ''' Gives per-axis scale factors where -1 mirrors that axis: FlipX negates X, FlipY negates Y,
    ''' FlipXY both, and anything else keeps (1, 1).
    ''' </summary>
    Public Shared Function RF_GetFlipScale(ByVal Flip As RF_FlipType) As PointF
        Select Case Flip
            Case RF_FlipType.FlipX : Return New PointF(-1, 1)
            Case RF_FlipType.FlipY : Return New PointF(1, -1)
            Case RF_FlipType.FlipXY : Return New PointF(-1, -1)
            Case Else : Return New PointF(1, 1)
        End Select
    End Function

    Public Shared Function RF_GetFlipScale(ByVal RF As RotateFlipType) As PointF
        Return RF_GetFlipScale(RF_GetFlipType(RF))
    End Function

    ''' <summary>
    ''' Scale and Rotate both prepend by default, so the later Rotate acts on points first. The
    ''' matrix therefore rotates and then mirrors, the same order as RotateFlipType. Both act about
    ''' the origin, with no translation. For parts Rotate90 and FlipX, the point (0, 1) rotates to
    ''' (-1, 0) and the X flip takes it to (1, 0).
    ''' </summary>
    Public Shared Function RF_GetTransformMatrix(ByVal RF As RotateFlipType) As Drawing2D.Matrix
        Dim m As New Drawing2D.Matrix
        Dim s As PointF = RF_GetFlipScale(RF)
        m.Scale(s.X, s.Y)
        m.Rotate(RF_GetRotateAngle(RF))
        Return m
    End Function
#End Region

#Region " View Types "
    ''' <summary>
    ''' The numeric values index the ViewNames array directly; the gaps between groups (1, 6, 14, 17
    ''' to 19) have no member and no name.
    ''' </summary>
    Public Enum ViewTypes
        None = 0
        ' Mono View
        Left = 2
        Right = 3
        ' Stereo Views
        Parallel = 4
        CrossEye = 5
        ' Stereo Anaglyphs
        Anaglyph_RBGrey = 7
        Anaglyph_RBColor = 8
        Anaglyph_RBTrueColor = 9
        ' Interlace
        PenginL = 10
        PenginR = 11
        ' Stereo Top/Bottom
        OverUnderRL = 12
        OverUnderLR = 13
        ' Mirror View
        LeftMirrored = 15
        RightMirrored = 16
        ' Full View
        Blank_Black = 20
        Blank_White = 21
        Blank_BkgColor = 22
    End Enum

    Public Enum Type_ViewSet
        All
        NoNone
        Reduced
        ReducedAndNoNum
        StereoOnly
        Alignment
    End Enum

    ''' <summary>
    ''' True for the three anaglyphs, CrossEye and Parallel; interlaced and over/under types are not
    ''' counted. As in the other Is checks below, an unmatched type reaches the end and returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Shared Function IsViewTypeStereo(ByVal vType As ViewTypes) As Boolean
        If IsViewAnaglyph(vType) Then Return True
        Select Case vType
            Case ViewTypes.CrossEye : Return True
            Case ViewTypes.Parallel : Return True
        End Select
    End Function

    Public Shared Function IsViewTypeMono(ByVal vType As ViewTypes) As Boolean
        Select Case vType
            Case ViewTypes.Left, ViewTypes.Right, ViewTypes.LeftMirrored, ViewTypes.RightMirrored
                Return True
        End Select
    End Function

    Public Shared Function IsViewTypeBlank(ByVal vType As ViewTypes) As Boolean
        Select Case vType
            Case ViewTypes.Blank_Black, ViewTypes.Blank_White, ViewTypes.Blank_BkgColor
                Return True
        End Select
    End Function

    Public Shared Function IsViewAnaglyph(ByVal vType As ViewTypes) As Boolean
        Select Case vType
            Case ViewTypes.Anaglyph_RBGrey, ViewTypes.Anaglyph_RBColor, ViewTypes.Anaglyph_RBTrueColor
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Types that place the two eyes next to each other, so View_Size doubles their width: both
    ''' side-by-side and both interlaced types.
    ''' </summary>
    Public Shared Function IsViewDoubleWide(ByVal vType As ViewTypes) As Boolean
        Select Case vType
            Case ViewTypes.Parallel, ViewTypes.CrossEye
                Return True
            Case ViewTypes.PenginL, ViewTypes.PenginR
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Types that stack the two eyes, so View_Size doubles their height.
    ''' </summary>
    Public Shared Function IsViewDoubleHigh(ByVal vType As ViewTypes) As Boolean
        Select Case vType
            Case ViewTypes.OverUnderRL, ViewTypes.OverUnderLR
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Built anew on each call and sized to the highest value, Blank_BkgColor (22), so its 23 slots
    ''' are indexed by enum value and the unused values keep Nothing.
    ''' </summary>
    Private Shared Function ViewNames() As String()
        Dim names(ViewTypes.Blank_BkgColor) As String
        names(ViewTypes.None) = "None"
        names(ViewTypes.Left) = "Left"
        names(ViewTypes.Right) = "Right"
        names(ViewTypes.Parallel) = "Parallel"
        names(ViewTypes.CrossEye) = "CrossEye"
        names(ViewTypes.Anaglyph_RBGrey) = "Anaglyph RBGrey"
        names(ViewTypes.Anaglyph_RBColor) = "Anaglyph RBColor"
        names(ViewTypes.Anaglyph_RBTrueColor) = "Anaglyph RBTrueColor"
        names(ViewTypes.PenginL) = "Pengin in"
        names(ViewTypes.PenginR) = "Pengin out"
        names(ViewTypes.OverUnderRL) = "OverUnder RL"
        names(ViewTypes.OverUnderLR) = "OverUnder LR"
        names(ViewTypes.LeftMirrored) = "Left mirrored"
        names(ViewTypes.RightMirrored) = "Right mirrored"
        names(ViewTypes.Blank_Black) = "Blank Black"
        names(ViewTypes.Blank_White) = "Blank White"
        names(ViewTypes.Blank_BkgColor) = "Blank BkgColor"
        Return names
    End Function

    ''' <summary>
    ''' Lists view types with their names and numbers as NumNameValue entries, in the ascending
    ''' order Enum.GetValues returns, leaving out those the chosen set excludes. The array starts
    ''' with room for every member and is trimmed once the count is known.
    ''' </summary>
    Public Shared Function ViewsNNV(Optional ByVal ViewSet As Type_ViewSet = Type_ViewSet.All) As NumNameValue()
        Dim values() As Integer = CType([Enum].GetValues(GetType(ViewTypes)), Integer())
        Dim upper As Integer = values.Length - 1
        Dim arrNNV(upper) As NumNameValue
        Dim count As Integer
        For Each value As Integer In values
            Dim vType As ViewTypes = CType(value, ViewTypes)
            Dim skip As Boolean = False
            ' Select Case True runs only the first case whose test is True. Parallel, CrossEye,
            ' the anaglyphs and the over/under types match no case and stay in every set. Of the
            ' 17 members, All keeps 17 and Alignment 14, since it drops the blanks, and NoNone
            ' keeps 13. Reduced drops the two interlaced and three blank types for 12,
            ' ReducedAndNoNum also drops None for 11, and StereoOnly drops None, the four mono
            ' types and the blanks for 9.
            Select Case True
                Case vType = ViewTypes.None
                    If ViewSet = Type_ViewSet.NoNone Or ViewSet = Type_ViewSet.ReducedAndNoNum Or ViewSet = Type_ViewSet.StereoOnly Then skip = True
                Case IsViewTypeMono(vType)
                    If ViewSet = Type_ViewSet.StereoOnly Then skip = True
                Case vType = ViewTypes.PenginL, vType = ViewTypes.PenginR
                    If ViewSet = Type_ViewSet.Reduced Or ViewSet = Type_ViewSet.ReducedAndNoNum Then skip = True
                Case IsViewTypeBlank(vType)
                    If ViewSet <> Type_ViewSet.All Then skip = True
            End Select
            If Not skip Then
                Dim nnv As New NumNameValue(vType, ViewName(vType), CInt(vType))
                nnv.UseNumPrefix = False
                arrNNV.SetValue(nnv, count)
                count += 1
            End If
        Next
        ' Shrinks the array to the entries actually filled; Preserve keeps their contents.
        ReDim Preserve arrNNV(count - 1)
        Return arrNNV
    End Function

    ''' <summary>
    ''' Returns the position of the first entry whose number equals the view type, or -1 when none
    ''' does; the array is only read.
    ''' </summary>
    Public Shared Function ViewsNNV_GetIndexOf(ByVal vType As ViewTypes, ByRef arrNNV() As NumNameValue) As Integer
        For i As Integer = 0 To arrNNV.Length - 1
            If arrNNV(i).Num = vType Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' A fixed list of seven names, both single eyes, both side-by-side types and the three
    ''' anaglyphs, in that order; ViewNamesForPreview and ViewNamesForScene both return it.
    ''' </summary>
    Private Shared Function ViewNamesReducedSet() As String()
        Dim names(6) As String
        names(0) = ViewName(ViewTypes.Left)
        names(1) = ViewName(ViewTypes.Right)
        names(2) = ViewName(ViewTypes.Parallel)
        names(3) = ViewName(ViewTypes.CrossEye)
        names(4) = ViewName(ViewTypes.Anaglyph_RBGrey)
        names(5) = ViewName(ViewTypes.Anaglyph_RBColor)
        names(6) = ViewName(ViewTypes.Anaglyph_RBTrueColor)
        Return names
    End Function

    ''' <summary>
    ''' Reverse of ViewName: a name's position in ViewNames is its enum value, so "CrossEye" gives
    ''' 5. Matching is exact and case-sensitive, and an unknown name gives IndexOf's -1 cast to
    ''' ViewTypes.
    ''' </summary>
    Public Shared Function ViewType(ByVal ViewName As String) As ViewTypes
        Return CType(Array.IndexOf(ViewNames(), ViewName), ViewTypes)
    End Function

    ''' <summary>
    ''' A plain cast; the integer is not compared against the defined members.
    ''' </summary>
    Public Shared Function ViewType(ByVal Index As Integer) As ViewTypes
        Return CType(Index, ViewTypes)
    End Function

    ''' <summary>
    ''' Indexes ViewNames by value, so a gap value yields Nothing and a value outside 0 to 22 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function ViewName(ByVal value As ViewTypes) As String
        Return ViewNames()(value)
    End Function

    Public Shared Function ViewNamesForPreview() As String()
        Return ViewNamesReducedSet()
    End Function

    Public Shared Function ViewNamesForScene() As String()
        Return ViewNamesReducedSet()
    End Function

    Public Enum ViewAspectTypes
        FullView = 0
        Video_4by3 = 1
        VideoDouble = 2
        HDTV_16by9 = 3
        HDTVDouble = 4
    End Enum
    ''' <summary>
    ''' Width-to-height ratios rounded to two places, 4:3 as 1.33 and 16:9 as 1.78, with the Double
    ''' members returning twice these. FullView returns -1, and an undefined value reaches the end
    ''' and returns the Double default, 0.
    ''' </summary>
    Public Shared Function ViewAspectRatio(ByVal value As ViewAspectTypes) As Double
        Select Case value
            Case ViewAspectTypes.FullView : Return -1
            Case ViewAspectTypes.Video_4by3 : Return 1.33
            Case ViewAspectTypes.VideoDouble : Return 2.66
            Case ViewAspectTypes.HDTV_16by9 : Return 1.78
            Case ViewAspectTypes.HDTVDouble : Return 3.56
        End Select
    End Function

    ''' <summary>
    ''' Gives the part of a frame of size srcSize that holds the requested eye for a view type. Left
    ''' and Right give the whole frame only to their own eye, and anaglyphs give it to both. Any
    ''' other pairing, and the over/under, mirrored, blank and None types, gets an empty rectangle
    ''' at (0, 0).
    ''' </summary>
    Public Shared Function View_Rect(ByVal srcSize As Size, ByVal vType As ViewTypes, ByVal LeftOrRight As ViewLeftOrRight) As Rectangle
        Dim s As New Size
        Dim p As New Point
        Select Case vType
            Case ViewTypes.Left : If LeftOrRight = ViewLeftOrRight.Left Then s = srcSize
            Case ViewTypes.Right : If LeftOrRight = ViewLeftOrRight.Right Then s = srcSize
            Case ViewTypes.Anaglyph_RBGrey, ViewTypes.Anaglyph_RBColor, ViewTypes.Anaglyph_RBTrueColor : s = srcSize
            Case ViewTypes.CrossEye, ViewTypes.Parallel
                ' x-------------------------------------x
                ' | Stereo Side by Side as "Parallel"  |
                ' | works for "Parallel" projection    |
                ' | AND        for "Magicgo" projection |
                ' x-------------------------------------x
                ' Me.Height 1771
                ' Me.Width 2268
                ' src.Width/Height 2268/1771 = 1.28
                ' x-------------------------------------x
                ' | s.Width   = Math.Floor(2268/2) = 1134
                ' | s.Height  = 1771
                ' | p.X       = 1134
                ' | dst.Width = 1134
                ' | draw      = 1134
                ' x-------------------------------------x
                ' | Each picture displayed in original  |
                ' | size and there is no distortion !  |
                ' x-------------------------------------x
                s.Height = srcSize.Height
                ' Parallel keeps the left eye in the left half and the right eye in the right
                ' half. CrossEye swaps them, so only the eye placed on the right half is moved
                ' across, to start where the other half ends. The left eye takes the rounded-up half
                ' and the right eye the rounded-down half; for an odd width of 2269 that is 1135
                ' and 1134.
                If (LeftOrRight = ViewLeftOrRight.Right) Then
                    s.Width = System.Math.Floor(srcSize.Width / 2)
                    If vType = ViewTypes.Parallel Then p.X = srcSize.Width - s.Width
                Else
                    s.Width = System.Math.Ceiling(srcSize.Width / 2)
                    If vType = ViewTypes.CrossEye Then p.X = srcSize.Width - s.Width
                End If

            ' Both interlaced types split like Parallel, whichever of the two is given. For a
            ' width of 2268 the left eye gets x 0 to 1134, and the right eye starts at 2268 - 1134
            ' = 1134 with width 1134.
            Case ViewTypes.PenginL, ViewTypes.PenginR
                s.Height = srcSize.Height
                If (LeftOrRight = ViewLeftOrRight.Right) Then
                    s.Width = System.Math.Floor(srcSize.Width / 2)
                    p.X = srcSize.Width - s.Width
                Else
                    s.Width = System.Math.Ceiling(srcSize.Width / 2)
                End If
        End Select
        Return New Rectangle(p, s)
    End Function

    ''' <summary>
    ''' Left and Right reuse the ViewTypes values 2 and 3, so they cast directly to and from the
    ''' matching ViewTypes members.
    ''' </summary>
    Public Enum ViewLeftAndRight
        Both = -1
        Neither = 0
        Left = ViewTypes.Left
        Right = ViewTypes.Right
    End Enum

    Public Enum ViewLeftOrRight
        Left = ViewTypes.Left
        Right = ViewTypes.Right
    End Enum

    ''' <summary>
    ''' Turns one eye's size into the whole frame's size, testing double width first. A 1134 x 1771
    ''' eye gives 2268 x 1771 for Parallel and 1134 x 3542 for OverUnderLR; other types keep the
    ''' eye's size.
    ''' </summary>
    Public Shared Function View_Size(ByVal monoSize As Size, ByVal vType As ViewTypes) As Size
        If IsViewDoubleWide(vType) Then
            Return New Size(2 * monoSize.Width, monoSize.Height)
        ElseIf IsViewDoubleHigh(vType) Then
            Return New Size(monoSize.Width, 2 * monoSize.Height)
        Else
            Return monoSize
        End If
    End Function

    ''' <summary>
    ''' Swaps eye order by mapping each type to its partner, and also trades Blank_Black and
    ''' Blank_White. Types with no case, such as the anaglyphs, the mirrored views and
    ''' Blank_BkgColor, come back unchanged because newView starts as the input.
    ''' </summary>
    Public Shared Function View_SwapLR(ByVal view As ViewTypes) As ViewTypes
        Dim newView As ViewTypes = view
        Select Case view
            Case ViewTypes.Left : newView = ViewTypes.Right
            Case ViewTypes.Right : newView = ViewTypes.Left
            Case ViewTypes.CrossEye : newView = ViewTypes.Parallel
            Case ViewTypes.Parallel : newView = ViewTypes.CrossEye
            Case ViewTypes.PenginL : newView = ViewTypes.PenginR
            Case ViewTypes.PenginR : newView = ViewTypes.PenginL
            Case ViewTypes.OverUnderLR : newView = ViewTypes.OverUnderRL
            Case ViewTypes.OverUnderRL : newView = ViewTypes.OverUnderLR
            Case ViewTypes.Blank_Black : newView = ViewTypes.Blank_White
            Case ViewTypes.Blank_White : newView = ViewTypes.Blank_Black
            Case ViewTypes.None : newView = ViewTypes.None
        End Select
        Return newView
    End Function
#End Region

#Region " Component Types "
    ''' <summary>The number represents the Catagory by increments of 100</summary>
    Public Enum CompTypes
        ''' <summary>
        ''' Each member is a category base plus an offset, so Frame_EVBEVEL is 110 + 1 = 111;
        ''' CompTypeCatagory classifies by these ranges, and None stays 0, inside none of them.
        ''' </summary>
        None

        ' 100
        ' Gallery Levels are different from Page Levels which are different from Shape Levels.
        ' Page Levels
        ' 110
        Frame_EVBEVEL = 110 + 1 '<collect a3DPFrame from i3DPFrame.h>
        Frame_XFile = 110 + 2 '<filter XFile, GUID>
        Frame_XOF = 110 + 3 '<filter XOF, GUID>
        ' 120
        Mesh_EVBEVEL = 120 + 1 '<collect a3DPMeshBuffer from i3DPMeshBuffer.h>
        Mesh_XFile = 120 + 2 '<filter XFile, GUID>
        Mesh_XOF = 120 + 3 '<filter XOF, GUID>
        ' 130
        Surf_Background = 130 + 1 '<collect a3DPMeshBuffer from i3DPMeshBuffer.h>
        Surf_StereoRect = 130 + 2 '<collect a3DPMeshBuffer from i3DPMeshBuffer.h>
        ' Shape Levels 
        ' 200
        ' 210
        Shape1D_Point = 210 + 1
        Shape1D_Line = 210 + 2
        Shape1D_Vector = 210 + 3
        ' 300
        ' 310
        Shape2D_Triangle = 310 + 1
        Shape2D_Rectangle = 310 + 2
        Shape2D_RectStereo = 310 + 3
        ' 400
        ' 410
        Shape3D_Cube = 410 + 1
        Shape3D_CubeEx = 410 + 2
    End Enum

    Public Enum Type_CompCatagory
        Frame
        Mesh
        Surface
        Shape1D
        Shape2D
        Shape3D
        Unknown
    End Enum

    ''' <summary>
    ''' Registers each named member under its own name as key. mcolComps must already hold a
    ''' Hashtable, and a second run throws because Hashtable.Add refuses a key already present.
    ''' </summary>
    Private Sub CompsPrep()
        mcolComps.Add("Frame_EVBEVEL", CompTypes.Frame_EVBEVEL)
        mcolComps.Add("Frame_XFile", CompTypes.Frame_XFile)
        mcolComps.Add("Frame_XOF", CompTypes.Frame_XOF)
        mcolComps.Add("Mesh_EVBEVEL", CompTypes.Mesh_EVBEVEL)
        mcolComps.Add("Mesh_XFile", CompTypes.Mesh_XFile)
        mcolComps.Add("Mesh_XOF", CompTypes.Mesh_XOF)
        mcolComps.Add("Surf_Background", CompTypes.Surf_Background)
        mcolComps.Add("Surf_StereoRect", CompTypes.Surf_StereoRect)
        mcolComps.Add("Shape1D_Point", CompTypes.Shape1D_Point)
        mcolComps.Add("Shape1D_Line", CompTypes.Shape1D_Line)
        mcolComps.Add("Shape1D_Vector", CompTypes.Shape1D_Vector)
        mcolComps.Add("Shape2D_Triangle", CompTypes.Shape2D_Triangle)
        mcolComps.Add("Shape2D_Rectangle", CompTypes.Shape2D_Rectangle)
        mcolComps.Add("Shape2D_RectStereo", CompTypes.Shape2D_RectStereo)
        mcolComps.Add("Shape3D_Cube", CompTypes.Shape3D_Cube)
        mcolComps.Add("Shape3D_CubeEx", CompTypes.Shape3D_CubeEx)
    End Sub

    ''' <summary>
    ''' Returns the very table the instance holds, so changes a caller makes to it also show up in
    ''' CompName.
    ''' </summary>
    Public Function CompNames() As Hashtable
        Return mcolComps
    End Function

    Public Function CompType(ByVal value As String) As CompTypes
    End Function

    ''' <summary>
    ''' A reverse lookup that scans every entry without stopping at a match. If two names held the
    ''' same value, the one enumerated last would win, and no match returns Nothing.
    ''' </summary>
    Public Function CompName(ByVal value As CompTypes) As String
        Dim name As String = Nothing
        For Each entry As DictionaryEntry In mcolComps
            If CType(entry.Value, CompTypes) = value Then name = CStr(entry.Key)
        Next
        Return name
    End Function

    ''' <summary>
    ''' Case ranges include both ends and the first match wins, so exactly 120 is Frame and 130 is
    ''' Mesh. The defined members lie at 111 to 113, 121 to 123, 131 to 132, 211 to 213, 311 to 313
    ''' and 411 to 412, and None (0) gives Unknown.
    ''' </summary>
    Public Shared Function CompTypeCatagory(ByVal value As CompTypes) As Type_CompCatagory
        Select Case value
            Case 110 To 120 : Return Type_CompCatagory.Frame
            Case 120 To 130 : Return Type_CompCatagory.Mesh
            Case 130 To 140 : Return Type_CompCatagory.Surface
            Case 200 To 300 : Return Type_CompCatagory.Shape1D
            Case 300 To 400 : Return Type_CompCatagory.Shape2D
            Case 400 To 500 : Return Type_CompCatagory.Shape3D
            Case Else : Return Type_CompCatagory.Unknown
        End Select
    End Function
#End Region

#Region " Halves "
    Public Enum Type_Half
        none
        mono
        left
        right
        top
        bottom
    End Enum

    Public Enum Type_HalfSwitch
        none
        LeftRight
        TopBottom
        LeftRight_to_TopBottom
        TopBottom_to_LeftRight
    End Enum
#End Region

#Region " Monitors "
    Public Enum Type_Monitor
        Preview
        Main
        Second
        Third
        Thumbs
    End Enum

    Public Enum Type_MonitorNumber
        Mon1
        Mon2
        Mon3
    End Enum
#End Region

#Region " Files "
    Public Enum Type_FileExt
        All
        Image
        StereoRL
    End Enum

    ''' <summary>
    ''' Image lists ".jpg" plus the stereo extension, and StereoRL only the stereo one. All returns
    ''' a one-element array whose element is Nothing, and an undefined value returns Nothing.
    ''' </summary>
    Public Shared Function File_Extensions(ByVal FileType As Type_FileExt) As String()
        Select Case FileType
            Case Type_FileExt.Image : Return File_ExtImages
            Case Type_FileExt.StereoRL : Return File_ExtStereoImages
            Case Type_FileExt.All : Return Array.CreateInstance(GetType(String), 1)
        End Select
    End Function
    ''' <summary>
    ''' Built anew on each read as ".jpg" followed by every stereo extension, so the image list
    ''' always contains the stereo list.
    ''' </summary>
    Private Shared ReadOnly Property File_ExtImages() As String()
        Get
            Dim a As New ArrayList
            a.Add(".jpg")
            a.AddRange(File_ExtStereoImages)
            Return CType(a.ToArray(GetType(String)), String())
        End Get
    End Property
    Private Shared ReadOnly Property File_ExtStereoImages() As String()
        Get
            Dim exts(0) As String : exts(0) = ".jps" : Return exts
        End Get
    End Property

    ''' <summary>
    ''' Compares the lowercased extension, dot included, as Path.GetExtension returns it, so
    ''' "Pair.JPS" gives ".jps" and matches both StereoRL and Image. All returns True without
    ''' reading the path, and an undefined kind returns False.
    ''' </summary>
    Public Shared Function File_IsType(ByVal path As String, ByVal FileType As Type_FileExt) As Boolean
        If FileType = Type_FileExt.All Then Return True
        Dim ext As String = IO.Path.GetExtension(path).ToLower
        Select Case FileType
            Case Type_FileExt.StereoRL : Return Array.IndexOf(File_ExtStereoImages, ext) >= 0
            Case Type_FileExt.Image : Return Array.IndexOf(File_ExtImages, ext) >= 0
        End Select
    End Function
    ''' <summary>
    ''' Lists every kind other than All that the path matches: a stereo file gives StereoRL then
    ''' Image, a ".jpg" file only Image, and anything else an empty array.
    ''' </summary>
    Public Shared Function File_IsType(ByVal path As String) As Type_FileExt()
        Dim a As New ArrayList
        If File_IsType(path, Type_FileExt.StereoRL) Then
            a.Add(Type_FileExt.StereoRL) : a.Add(Type_FileExt.Image)
        ElseIf File_IsType(path, Type_FileExt.Image) Then
            a.Add(Type_FileExt.Image)
        End If
        Return CType(a.ToArray(GetType(Type_FileExt)), Type_FileExt())
    End Function

    ''' <summary>
    ''' The same test as File_IsType with StereoRL; when nothing matches, the end is reached and the
    ''' Boolean default, False, is returned.
    ''' </summary>
    Public Shared Function File_IsStereoImage(ByVal path As String) As Boolean
        If Array.IndexOf(File_ExtStereoImages, IO.Path.GetExtension(path).ToLower) >= 0 Then Return True
    End Function
#End Region

#Region " Versions "
    Public Enum Type_User
        None
        Trial
        Unregistered
        Registered
        Licensed
        DevBeta
        Development
        DevDebug
    End Enum
#End Region

End Class
End Namespace
