Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Namespace belleroLib
	Partial Public MustInherit Class Bitmap_Root
		Implements System.IDisposable


#Region "Enums"
		Protected Enum Type_scrFile
			SingleImage ' just a single image, displayed twice to create stereo illusion
			StereoTwinFile ' the bitmap is two identical sized images that must be split when rendered
			StereoFile_RL  ' File contains both a right and a left image, Right First.
			StereoFile_LR  ' File contains both a right and a left image, Left First
		End Enum

		Public Enum Type_TiffCompression
			CCITT3 = 0
			CCITT4
			LZW
			RLE
			None
			Unspecified
		End Enum
#End Region

		Public Event Changed(ByVal sender As Object, ByVal e As System.EventArgs)

		''' <summary>
		''' This is a structure held in a field, so its members can be set in place. Reading it
		''' through a property would give a copy, and writes to that copy would be lost.
		''' </summary>
		Protected mudtProps As CompBitmapProps
		Protected WithEvents mWatchRight As FileSystemWatcher 'used to detect when the image has been modified
		Protected WithEvents mWatchLeft As FileSystemWatcher 'used to detect when the image has been modified
		Private mobjTag As Object ' for misc use
		Protected mflgInit As Boolean
		' The context of the thread that made this object (the UI thread in the program).
		Private mSync As Threading.SynchronizationContext = Threading.SynchronizationContext.Current

		'Derived class must overload these guys
		Protected MustOverride Function UnLoad(ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean
		Protected MustOverride Function PrepBoundingRect() As System.Drawing.Rectangle
		Protected MustOverride Function LoadSingleFile(ByVal File As String, ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean
		Protected MustOverride Function LoadStereoFile(ByVal StereoImageFile As String, ByVal IsRightLeft As Boolean) As Boolean
		Protected MustOverride Function LoadSingleBM(ByRef BM As Bitmap, ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean
		Protected MustOverride Function LoadStereoBM(ByRef StereoImageBM As Bitmap, ByVal IsRightLeft As Boolean) As Boolean




		'determines the Real world (i.e. a view render) boundaries of the Bitmap
		' -for SingleImage, the BitmapBoundingRect exactly
		'-for TwinFile, the the left BitmapBoundingRect exactly, but is only valid if the image was loaded from a Left View
		'-for StereoFile, the the BitmapBoundingRect exactly, but is only valid if the image was loaded from a Left View
		Public Property BoundingRect() As System.Drawing.Rectangle
			Get
				Return mudtProps.BoundingRect
			End Get
			Protected Set(ByVal Value As System.Drawing.Rectangle)
				mudtProps.BoundingRect = Value
			End Set
		End Property

		Protected Function PrepWatcher(ByVal fileName As String) As FileSystemWatcher
			' Returns Nothing when the file does not exist, and that side is then not watched for
			' changes.
			If File.Exists(fileName) Then
				Dim watcher As FileSystemWatcher = New FileSystemWatcher()
				With watcher
					.Path = Path.GetDirectoryName(Path.GetFullPath(fileName))
					' The filter is the bare file name, so only this file in the folder raises
					' events. FileName in NotifyFilter lets a rename raise Renamed.
					.Filter = Path.GetFileName(fileName)
					.NotifyFilter = NotifyFilters.LastWrite Or NotifyFilters.FileName
					.EnableRaisingEvents = True
				End With
				Return watcher
			Else
				Return Nothing
			End If
		End Function

		''' <summary>
		''' Dispose only calls UnLoad. No finalizer is declared here, so release depends on callers
		''' disposing.
		''' </summary>
		Public Sub Dispose() Implements System.IDisposable.Dispose
			UnLoad()
		End Sub

		Public Sub UnLoad()
			If Not (mWatchRight Is Nothing) Then
				mWatchRight.Dispose()
				mWatchRight = Nothing
			End If
			If Not (mWatchLeft Is Nothing) Then
				mWatchLeft.Dispose()
				mWatchLeft = Nothing
			End If
			' UnLoad(side) returning True means success, so a failed unload leaves that side's
			' flag set.
			If mudtProps.bmRightIsLoaded Then mudtProps.bmRightIsLoaded = Not (UnLoad(PresData.a_EVBEVELType.ViewLeftOrRight.Right))
			If mudtProps.bmLeftIsLoaded Then mudtProps.bmLeftIsLoaded = Not (UnLoad(PresData.a_EVBEVELType.ViewLeftOrRight.Left))
			' Nothing here is the empty, all-zero rectangle.
			BoundingRect = Nothing
			mflgInit = False
		End Sub


		Public Function Load(ByVal StereoImageFile As String, ByVal IsRightLeft As Boolean) As Boolean

			' Only a previous successful load is cleared here, and clearing also disposes the
			' watchers.
			If mflgInit Then UnLoad()

			LoadStereoFile(StereoImageFile, IsRightLeft)

			' Success is judged by the two loaded flags, not by the loader's return value.
			' Type_Src is set before PrepBoundingRect, so the override can read the new source
			' type.
			If mudtProps.bmRightIsLoaded And mudtProps.bmLeftIsLoaded Then
				If IsRightLeft = True Then
					mudtProps.Type_Src = Type_scrFile.StereoFile_RL
				Else
					mudtProps.Type_Src = Type_scrFile.StereoFile_LR
				End If
				BoundingRect = PrepBoundingRect()
				' A stereo file is one file, so only the right-side watcher is used.
				mWatchRight = PrepWatcher(StereoImageFile)
				mflgInit = True
			End If

			' Changed is raised whether or not the load succeeded. The LoadBM overloads never
			' raise it.
			RaiseEvent Changed(Me, New EventArgs)
			Return mflgInit
		End Function

		Public Function Load(ByVal LeftFile As String, ByVal RightFile As String) As Boolean

			If mflgInit Then UnLoad()

			LoadSingleFile(LeftFile, PresData.a_EVBEVELType.ViewLeftOrRight.Left)
			LoadSingleFile(RightFile, PresData.a_EVBEVELType.ViewLeftOrRight.Right)

			' If one file fails to load, the load still succeeds as SingleImage from the side that
			' loaded, and only that side is watched.
			If mudtProps.bmLeftIsLoaded And mudtProps.bmRightIsLoaded Then
				mudtProps.Type_Src = Type_scrFile.StereoTwinFile
				BoundingRect = PrepBoundingRect()
				mWatchLeft = PrepWatcher(LeftFile)
				mWatchRight = PrepWatcher(RightFile)
				mflgInit = True
			ElseIf mudtProps.bmLeftIsLoaded Then
				mudtProps.Type_Src = Type_scrFile.SingleImage
				BoundingRect = PrepBoundingRect()
				mWatchLeft = PrepWatcher(LeftFile)
				mflgInit = True
			ElseIf mudtProps.bmRightIsLoaded Then
				mudtProps.Type_Src = Type_scrFile.SingleImage
				BoundingRect = PrepBoundingRect()
				mWatchRight = PrepWatcher(RightFile)
				mflgInit = True
			End If

			RaiseEvent Changed(Me, New EventArgs)
			Return mflgInit
		End Function

		Public Function Load(ByVal SingleImageFile As String) As Boolean

			If mflgInit Then UnLoad()

			' A lone image is always held as the Right view.
			LoadSingleFile(SingleImageFile, PresData.a_EVBEVELType.ViewLeftOrRight.Right)

			If mudtProps.bmRightIsLoaded = True Then
				mudtProps.Type_Src = Type_scrFile.SingleImage
				BoundingRect = PrepBoundingRect()
				mWatchRight = PrepWatcher(SingleImageFile)
				mflgInit = True
			End If

			RaiseEvent Changed(Me, New EventArgs)
			Return mflgInit
		End Function

		Public Function Load_WithStereoAutoDetect(ByVal SingleImageFile As String) As Boolean
			' Only the StereoRL file type is detected. Anything else loads as a single image.
			If PresData.a_EVBEVELType.File_IsType(SingleImageFile, PresData.a_EVBEVELType.Type_FileExt.StereoRL) Then
				Return Load(SingleImageFile, True)
			Else
				Return Load(SingleImageFile)
			End If
		End Function

		Public Shadows Function LoadBM(ByRef StereoBitmap As Bitmap, ByVal IsRightleft As Boolean) As Boolean

			If mflgInit Then UnLoad()

			LoadStereoBM(StereoBitmap, IsRightleft)

			' Bitmaps have no file, so no watcher is set.
			If mudtProps.bmRightIsLoaded And mudtProps.bmLeftIsLoaded Then
				If IsRightleft = True Then
					mudtProps.Type_Src = Type_scrFile.StereoFile_RL
				Else
					mudtProps.Type_Src = Type_scrFile.StereoFile_LR
				End If
				BoundingRect = PrepBoundingRect()
				mflgInit = True
			End If

			Return mflgInit
		End Function

		Public Shadows Function LoadBM(ByRef LeftBM As Bitmap, ByVal RightBM As Bitmap) As Boolean

			If mflgInit Then UnLoad()

			LoadSingleBM(LeftBM, PresData.a_EVBEVELType.ViewLeftOrRight.Left)
			LoadSingleBM(RightBM, PresData.a_EVBEVELType.ViewLeftOrRight.Right)

			If mudtProps.bmLeftIsLoaded And mudtProps.bmRightIsLoaded Then
				mudtProps.Type_Src = Type_scrFile.StereoTwinFile
				BoundingRect = PrepBoundingRect()
				mflgInit = True
			ElseIf mudtProps.bmLeftIsLoaded Then
				mudtProps.Type_Src = Type_scrFile.SingleImage
				BoundingRect = PrepBoundingRect()
				mflgInit = True
			ElseIf mudtProps.bmRightIsLoaded Then
				mudtProps.Type_Src = Type_scrFile.SingleImage
				BoundingRect = PrepBoundingRect()
				mflgInit = True
			End If
			Return mflgInit
		End Function

		Public Shadows Function LoadBM(ByRef BM As Bitmap) As Boolean

			If mflgInit Then UnLoad()

			LoadSingleBM(BM, PresData.a_EVBEVELType.ViewLeftOrRight.Right)

			If mudtProps.bmRightIsLoaded = True Then
				mudtProps.Type_Src = Type_scrFile.SingleImage
				BoundingRect = PrepBoundingRect()
				mflgInit = True
			End If

			Return mflgInit
		End Function

		Public Function LoadAlign(ByVal bmSize As Size) As Boolean
			' Two alignment cards passed as left and right give a StereoTwinFile source.
			Return LoadBM(bm_GetAlign(bmSize, PresData.a_EVBEVELType.ViewLeftOrRight.Left), bm_GetAlign(bmSize, PresData.a_EVBEVELType.ViewLeftOrRight.Right))
		End Function

		Public Function LoadAlignTwin(ByVal bmSize As Size) As Boolean
			Return LoadBM(bm_GetAlignTwin(bmSize, PresData.a_EVBEVELType.ViewLeftOrRight.Left), bm_GetAlignTwin(bmSize, PresData.a_EVBEVELType.ViewLeftOrRight.Right))
		End Function

		Private Function reLoad(ByVal file As String, ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Boolean
			Stop
		End Function

		'source type of the bitmap, indicates how the bitmap is stored (i.e. splite files vs twins, etc)
		Protected Property SourceType() As Type_scrFile
			Get
				Return mudtProps.Type_Src
			End Get
			Set(ByVal value As Type_scrFile)
				mudtProps.Type_Src = value
			End Set
		End Property

		'height/width of the bitmap
		Public ReadOnly Property ImageAspect() As Single
			Get
				' For example, 480 / 640 = 0.75. An empty BoundingRect gives NaN or infinity
				' rather than an exception, since "/" works in Double.
				Return CSng(mudtProps.BoundingRect.Height / mudtProps.BoundingRect.Width)
			End Get
		End Property

		'based on the Bitmaps Bound Rect and the the current monitor DPI information, return the best render properties.  
		'CAUTION: this is slow!
		Public Function bm_GetRenderPropsDefault() As Type_RenderProps
			' Uses the size of BoundingRect, which is empty after UnLoad.
			Return bm_GetRenderPropsDefault(mudtProps.BoundingRect.Size)
		End Function

		Public ReadOnly Property IsStereo() As Boolean
			Get
				' False when nothing is loaded or the source is SingleImage.
				If mflgInit Then
					Select Case mudtProps.Type_Src
						Case Type_scrFile.StereoFile_RL, Type_scrFile.StereoFile_LR, Type_scrFile.StereoTwinFile
							Return True
					End Select
				End If
			End Get
		End Property

		Public ReadOnly Property IsInit() As Boolean
			Get
				Return mflgInit
			End Get
		End Property

		'Given the original Bitmap size and a destination size, return the scaling parameter for a given ViewType
		Public Function GetScaling(ByVal destSize As Size, ByVal vType As PresData.a_EVBEVELType.ViewTypes) As Single
			Return GetScaling(Me.BoundingRect.Size, destSize, vType)
		End Function

		'use for your custom stuff. My Object can not access it...that's what "Tag" is reserved for.
		Public Property Tag() As Object
			Get
				Return mobjTag
			End Get
			Set(ByVal Value As Object)
				mobjTag = Value
			End Set
		End Property

		Protected Structure CompBitmapProps
			Public BoundingRect As System.Drawing.Rectangle

			' basis for rendering
			Public Type_Src As Type_scrFile

			'Bitmaps can be loaded in left/right order or 
			Public bmRightIsLoaded As Boolean
			''' <summary>
			''' The base class only clears these flags, and only when the derived unload succeeds.
			''' </summary>
			Public bmLeftIsLoaded As Boolean
		End Structure


		Public Shared Function GetScaling(ByVal srcMonoSize As Size, ByVal destSize As Size, ByVal vType As PresData.a_EVBEVELType.ViewTypes) As Single

			'get the individual scaling
			Return GetScaling(New SizeF(srcMonoSize.Width, srcMonoSize.Height), New SizeF(destSize.Width, destSize.Height), vType)
		End Function

		'Given the original Bitmap size and a destination size, return the scaling parameter for a given ViewType
		'note this does not take into account any cropping!
		Public Shared Function GetScaling(ByVal srcMonoSize As SizeF, ByVal destSize As SizeF, ByVal vType As PresData.a_EVBEVELType.ViewTypes) As Single

			'get the individual scaling
			Dim scaleX, scaleY As Single
			' Example: 640x480 into a double-wide 1920x1080 gives scaleX 3, halved to 1.5, and
			' scaleY 2.25, so 1.5 is returned. Halving is needed because both views share the
			' destination width. A zero source dimension gives infinity on that axis.
			scaleX = destSize.Width / (srcMonoSize.Width)
			scaleY = destSize.Height / (srcMonoSize.Height)

			'adjust for stereo scaling
			If PresData.a_EVBEVELType.IsViewDoubleWide(vType) Then scaleX /= 2

			'return the lowest scaling
			Return IIf((scaleX > scaleY), scaleY, scaleX)
		End Function

		Protected Shared Function GetImgCodec(ByVal MimeType As String) As ImageCodecInfo
			For Each e As ImageCodecInfo In ImageCodecInfo.GetImageEncoders
				' The match is an exact, case-sensitive string compare. Returns Nothing when no
				' installed encoder has this MIME type.
				If e.MimeType = MimeType Then Return e
			Next
			Return Nothing
		End Function

		'Given two sizes calculate the rectangle in size srcSize to fit into size destSize, the center is offset to align with destSize
		Protected Shared Function GetRectFittedToDest(ByVal srcSize As Size, ByVal destSize As Size) As System.Drawing.Rectangle
			Dim minRelative As Double 'the minimum relative size of src to dest

			'if either of the sizes are non-valid...the make the relative size is 1
			If (srcSize.Width = 0) Or (srcSize.Height = 0) Then
				minRelative = 1
			Else
				Dim scaleX As Double = destSize.Width / srcSize.Width
				Dim scaleY As Double = destSize.Height / srcSize.Height
				minRelative = IIf(scaleX < scaleY, scaleX, scaleY)
			End If

			'draw rect centered on the dest
			Dim rect As New Rectangle
			' Assigning a Double to an Integer field rounds to the nearest value, to even on .5.
			rect.Width = minRelative * srcSize.Width
			rect.Height = minRelative * srcSize.Height
			rect.X = CInt((destSize.Width - rect.Width) / 2)
			rect.Y = CInt((destSize.Height - rect.Height) / 2)

			Return rect
		End Function

		Protected Shared Function GetRectFittedToDest(ByVal srcSize As SizeF, ByVal destSize As SizeF) As System.Drawing.Rectangle
			Dim minRelative As Double 'the minimum relative size of src to dest

			'if either of the sizes are non-valid...the make the relative size is 1
			If (srcSize.Width = 0) Or (srcSize.Height = 0) Then
				minRelative = 1
			Else
				Dim scaleX As Double = destSize.Width / srcSize.Width
				Dim scaleY As Double = destSize.Height / srcSize.Height
				minRelative = IIf(scaleX < scaleY, scaleX, scaleY)
			End If

			'draw rect centered on the dest
			Dim rect As New Rectangle
			rect.Width = minRelative * srcSize.Width
			rect.Height = minRelative * srcSize.Height
			rect.X = (destSize.Width - rect.Width) / 2
			rect.Y = (destSize.Height - rect.Height) / 2

			Return rect
		End Function

		'Given a BitmapSize, return the default render properties
		Public Shared Function bm_GetRenderPropsDefault(ByVal sz As Size) As Type_RenderProps
			Return bm_GetRenderPropsDefault(New SizeF(sz.Width, sz.Height))
		End Function

		'Given a BitmapSize, return the default render properties: no transform, cropped to the
		'bitmap drawn centred on the origin
		Public Shared Function bm_GetRenderPropsDefault(ByVal sz As SizeF) As Type_RenderProps
			Dim RP As New Type_RenderProps
			RP.IsInit = True
			RP.BkgColor = Color.Black
			RP.RotateFlip = RotateFlipType.RotateNoneFlipNone
			RP.CropRect = New RectangleF(-sz.Width / 2, -sz.Height / 2, sz.Width, sz.Height)
			RP.Scale = New PointF(1, 1)
			Return RP
		End Function

		Public Shared Function bm_GetAlign(ByVal bmSize As Size, ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Bitmap

			' The layout is in percentages of bmSize. The caller owns the returned bitmap.
			Dim bmNew As New Bitmap(bmSize.Width, bmSize.Height)
			Dim g As Graphics = Graphics.FromImage(bmNew)

			'set these as variables incase we want to reuse the code later
			Dim alignColor As Color = Color.BlueViolet
			Dim bkColor As Color = Color.Beige


			Dim brColors As SolidBrush = New SolidBrush(alignColor)
			Dim fontText As Font = New Font("Arial", 12)
			Dim fontSmall As Font = New Font("Arial", 8)
			Dim strFormat As StringFormat = New StringFormat()

			Dim halfBmWidth As Single = CSng(bmSize.Width / 2) '/this should be 640
			Dim halfBmHeight As Single = CSng(bmSize.Height / 2) '/this should be 480
			Dim oneBmWidth As Single = CSng(bmSize.Width / 100) ' /one percent of the the bm in width, i.e. the pixel map
			Dim oneBmHeight As Single = CSng(bmSize.Height / 100) ' one percent of the bm in height

			g.Clear(bkColor)

			bmAlign_DrawLines(g, alignColor)

			' Both points start at 1% of width and mid height. The multipliers below turn them
			' into percentages of width.
			Dim ptStart As PointF = New PointF(oneBmWidth, halfBmHeight)
			Dim ptEnd As PointF = New PointF(oneBmWidth, halfBmHeight)

			'draw stereo denotation
			If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Right Then
				strFormat.Alignment = StringAlignment.Far
				' Far alignment ends the "R" at 8% of width. The "L" below starts at 92%.
				g.DrawString("R", fontSmall, brColors, 8 * oneBmWidth, 8 * oneBmHeight, strFormat)
				' Here In sits at 25% and Out at 75%, against 24% and 76% on the Left card, a
				' one-percent horizontal shift between the views.
				ptStart.X = ptStart.X * 25
				ptEnd.X = ptEnd.X * 75
			Else
				strFormat.Alignment = StringAlignment.Near
				g.DrawString("L", fontSmall, brColors, 92 * oneBmWidth, 8 * oneBmHeight, strFormat)
				ptStart.X = ptStart.X * 24
				ptEnd.X = ptEnd.X * 76
			End If

			'Draw "In" and "Out" text
			strFormat.Alignment = StringAlignment.Near
			g.DrawString("In", fontText, brColors, ptStart, strFormat)
			g.DrawString("Out", fontText, brColors, ptEnd, strFormat)

			Dim spacing As Integer = 2
			' At 1280x960 the bars are 1024x96 at (128, 576), centred horizontally with the top
			' one bar-height below the middle.
			Dim szBars As SizeF = New SizeF(80 * oneBmWidth, 10 * oneBmHeight)
			Dim ptBars As PointF = New PointF(halfBmWidth - (szBars.Width / 2), halfBmHeight + szBars.Height)
			Dim rectBars As RectangleF = New RectangleF(ptBars, szBars)

			'Draw the bars and gradient area
			bmAlign_DrawColorBars(g, rectBars, True, spacing)

			' Gradient rows are one sixth narrower and shifted by half that to stay centred. Each
			' row moves down by its height plus twice the spacing. At 1280x960 the rows are 853.33
			' wide and the first is at (213.33, 676).
			Dim gradSep As Single = rectBars.Width / 6

			rectBars.Width = rectBars.Width - gradSep

			rectBars.Offset(gradSep / 2, rectBars.Height + (2 * spacing))
			bmAlign_DrawColorGrad(g, rectBars, True)

			rectBars.Offset(0, rectBars.Height + (2 * spacing))
			bmAlign_DrawBWGrad(g, rectBars, True)

			strFormat.Dispose()
			fontSmall.Dispose()
			fontText.Dispose()
			brColors.Dispose()
			g.Dispose()

			Return bmNew
		End Function

		'Create a wide aligment bitmap with left and right align cards
		Public Shared Function bm_GetAlignTwin(ByVal bmSize As Size, ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight) As Bitmap

			' Same percentage layout as bm_GetAlign. The caller owns the returned bitmap.
			Dim bmNew As New Bitmap(bmSize.Width, bmSize.Height)
			Dim g As Graphics = Graphics.FromImage(bmNew)

			Dim lineColor As Color = Color.BlueViolet
			Dim titleColor As Color = Color.GhostWhite
			Dim bkField As Color = Color.Beige

			Dim brColors As SolidBrush = New SolidBrush(Color.Black)
			Dim fontText As Font = New Font("Arial", 12)
			Dim strFormat As StringFormat = New StringFormat()

			Dim HalfBMWidth As Single = CSng(bmSize.Width / 2) '/this should be 640
			Dim HalfBMHeight As Single = CSng(bmSize.Height / 2) '/this should be 480
			Dim OneBMWidth As Single = CSng(bmSize.Width / 100) ' /one percent of the the bm in width, i.e. the pixel map
			Dim OneBMHeight As Single = CSng(bmSize.Height / 100) ' one percent of the bm in height

			g.Clear(bkField)

			bmAlign_DrawLines(g, lineColor)

			' The black panel covers the central 80%, including the centre square left by
			' bmAlign_DrawLines.
			g.FillRectangle(brColors, New RectangleF(10 * OneBMWidth, 10 * OneBMHeight, 80 * OneBMWidth, 80 * OneBMHeight))
			' The brush is recoloured after the panel fill, so the title text is drawn in
			' GhostWhite on black.
			brColors.Color = titleColor

			Dim spacing As Integer = 2
			Dim rect As New RectangleF()
			' Each strip is 9% wide and 80% tall, vertically centred, with its left edge on the
			' centre line.
			rect.Size = New SizeF(9 * OneBMWidth, 80 * OneBMHeight)
			rect.Location = New PointF(HalfBMWidth, HalfBMHeight - (rect.Height / 2))
			Dim gradSep As Single = rect.Height / 6

			Dim xSep As Single
			If LeftOrRight = PresData.a_EVBEVELType.ViewLeftOrRight.Right Then
				xSep = rect.Width + (2 * spacing)

				strFormat.Alignment = StringAlignment.Far
				g.DrawString("Twin Align Right View", fontText, brColors, 88 * OneBMWidth, 12 * OneBMHeight, strFormat)
			Else
				' The Left card starts one strip left of centre and steps leftwards. The Right
				' card starts at centre and steps rightwards, so the two cards mirror each other.
				xSep = -rect.Width - (2 * spacing)

				rect.Offset(-rect.Width, 0)

				strFormat.Alignment = StringAlignment.Near
				g.DrawString("Twin Align Left View", fontText, brColors, 12 * OneBMWidth, 12 * OneBMHeight, strFormat)
			End If
			bmAlign_DrawColorBars(g, rect, False, spacing)


			' Strips run outward from the centre: colour bars, grey bars, colour gradient, grey
			' gradient.
			rect.Offset(xSep, 0)
			bmAlign_DrawBWBars(g, rect, False, spacing)

			' Gradient strips lose a sixth of their height and move down half of that to stay
			' centred.
			rect.Height = rect.Height - gradSep

			rect.Offset(xSep, gradSep / 2)
			bmAlign_DrawColorGrad(g, rect, False)
			rect.Offset(xSep, 0)
			bmAlign_DrawBWGrad(g, rect, False)

			strFormat.Dispose()
			fontText.Dispose()
			brColors.Dispose()
			g.Dispose()

			Return bmNew
		End Function

		Private Shared Sub bmAlign_DrawBWGrad(ByVal g As Graphics, ByVal gradRect As RectangleF, ByVal AsHorizontal As Boolean)
			Dim br As LinearGradientBrush
			If AsHorizontal Then
				br = New LinearGradientBrush(gradRect, Color.Black, Color.White, LinearGradientMode.Horizontal)
			Else
				br = New LinearGradientBrush(gradRect, Color.Black, Color.White, LinearGradientMode.Vertical)
			End If
			g.FillRectangle(br, gradRect)
			br.Dispose()
		End Sub

		Private Shared Sub bmAlign_DrawColorGrad(ByVal g As Graphics, ByVal gradRect As RectangleF, ByVal AsHorizontal As Boolean)
			' The upper bound of 1 gives two colours, the count LinearColors takes.
			Dim gradColors(1) As Color
			Dim gradSep As Single

			Dim br As LinearGradientBrush
			If AsHorizontal Then
				gradSep = gradRect.Width / 5
				gradRect.Width = gradSep ' 100 / 5
				' The brush spans only the first fifth. Each later fill moves the rect by exactly
				' that width, and the brush tiles by default, so every fifth starts again at its
				' first colour.
				br = New LinearGradientBrush(gradRect, Color.Red, Color.Yellow, LinearGradientMode.Horizontal)
			Else
				gradSep = gradRect.Height / 5
				gradRect.Height = gradSep ' 100 / 5
				br = New LinearGradientBrush(gradRect, Color.Red, Color.Yellow, LinearGradientMode.Vertical)
			End If
			g.FillRectangle(br, gradRect)

			gradColors(0) = Color.Yellow
			gradColors(1) = Color.Green
			br.LinearColors = gradColors
			If AsHorizontal Then
				gradRect.X = gradRect.X + gradSep
			Else
				gradRect.Y = gradRect.Y + gradSep
			End If
			g.FillRectangle(br, gradRect)

			gradColors(0) = Color.Green
			gradColors(1) = Color.Cyan
			br.LinearColors = gradColors
			If AsHorizontal Then
				gradRect.X = gradRect.X + gradSep
			Else
				gradRect.Y = gradRect.Y + gradSep
			End If
			g.FillRectangle(br, gradRect)

			gradColors(0) = Color.Cyan
			gradColors(1) = Color.Blue
			br.LinearColors = gradColors
			If AsHorizontal Then
				gradRect.X = gradRect.X + gradSep
			Else
				gradRect.Y = gradRect.Y + gradSep
			End If
			g.FillRectangle(br, gradRect)

			gradColors(0) = Color.Blue
			gradColors(1) = Color.Magenta
			br.LinearColors = gradColors
			If AsHorizontal Then
				gradRect.X = gradRect.X + gradSep
			Else
				gradRect.Y = gradRect.Y + gradSep
			End If
			g.FillRectangle(br, gradRect)
			br.Dispose()
		End Sub

		Private Shared Sub bmAlign_DrawBWBars(ByVal g As Graphics, ByVal colorRect As RectangleF, ByVal AsHorizontal As Boolean, ByVal spacing As Integer)
			Dim bwRect As New RectangleF(colorRect.Location, colorRect.Size)
			If AsHorizontal Then
				' Each bar is a sixth of the rect less spacing, and each step advances a full
				' sixth. Six bars therefore fill the rect except for a trailing gap.
				bwRect.Width = colorRect.Width / 6 - spacing
			Else
				bwRect.Height = colorRect.Height / 6 - spacing
			End If

			'draw black bar
			Dim br As New SolidBrush(Color.FromArgb(0, 0, 0))
			g.FillRectangle(br, bwRect)

			' Grey levels step by 51 (255 / 5), giving six even steps from black to white.
			br.Color = Color.FromArgb(51, 51, 51)
			If AsHorizontal Then
				bwRect.X = bwRect.X + (bwRect.Width + spacing)
			Else
				bwRect.Y = bwRect.Y + (bwRect.Height + spacing)
			End If
			g.FillRectangle(br, bwRect)

			br.Color = Color.FromArgb(102, 102, 102)
			If AsHorizontal Then
				bwRect.X = bwRect.X + (bwRect.Width + spacing)
			Else
				bwRect.Y = bwRect.Y + (bwRect.Height + spacing)
			End If
			g.FillRectangle(br, bwRect)

			br.Color = Color.FromArgb(153, 153, 153)
			If AsHorizontal Then
				bwRect.X = bwRect.X + (bwRect.Width + spacing)
			Else
				bwRect.Y = bwRect.Y + (bwRect.Height + spacing)
			End If
			g.FillRectangle(br, bwRect)

			br.Color = Color.FromArgb(204, 204, 204)
			If AsHorizontal Then
				bwRect.X = bwRect.X + (bwRect.Width + spacing)
			Else
				bwRect.Y = bwRect.Y + (bwRect.Height + spacing)
			End If
			g.FillRectangle(br, bwRect)

			br.Color = Color.FromArgb(255, 255, 255)
			If AsHorizontal Then
				bwRect.X = bwRect.X + (bwRect.Width + spacing)
			Else
				bwRect.Y = bwRect.Y + (bwRect.Height + spacing)
			End If

			g.FillRectangle(br, bwRect)
			br.Dispose()
		End Sub

		Private Shared Sub bmAlign_DrawColorBars(ByVal g As Graphics, ByVal colorRect As RectangleF, ByVal AsHorizontal As Boolean, ByVal spacing As Integer)
			Dim barRect As New RectangleF(colorRect.Location, colorRect.Size)
			If AsHorizontal Then
				' Same layout as the grey bars: six bars, each step one sixth of the rect.
				barRect.Width = colorRect.Width / 6 - spacing
			Else
				barRect.Height = colorRect.Height / 6 - spacing
			End If

			'this creates the solid color bars
			Dim br As New SolidBrush(Color.Red)
			g.FillRectangle(br, barRect)

			br.Color = Color.Yellow
			If AsHorizontal Then
				barRect.X = barRect.X + (barRect.Width + spacing)
			Else
				barRect.Y = barRect.Y + (barRect.Height + spacing)
			End If
			g.FillRectangle(br, barRect)

			br.Color = Color.Green
			If AsHorizontal Then
				barRect.X = barRect.X + (barRect.Width + spacing)
			Else
				barRect.Y = barRect.Y + (barRect.Height + spacing)
			End If
			g.FillRectangle(br, barRect)

			br.Color = Color.Cyan
			If AsHorizontal Then
				barRect.X = barRect.X + (barRect.Width + spacing)
			Else
				barRect.Y = barRect.Y + (barRect.Height + spacing)
			End If
			g.FillRectangle(br, barRect)

			br.Color = Color.Blue
			If AsHorizontal Then
				barRect.X = barRect.X + (barRect.Width + spacing)
			Else
				barRect.Y = barRect.Y + (barRect.Height + spacing)
			End If
			g.FillRectangle(br, barRect)

			br.Color = Color.Magenta
			If AsHorizontal Then
				barRect.X = barRect.X + (barRect.Width + spacing)
			Else
				barRect.Y = barRect.Y + (barRect.Height + spacing)
			End If
			g.FillRectangle(br, barRect)
			br.Dispose()

		End Sub

		Private Shared Sub bmAlign_DrawLines(ByVal g As Graphics, ByVal color As Color)
			Dim penLines As New Pen(color)
			' The size comes from the visible clip, so this must run before any clip is set on g.
			' Both callers call it straight after Clear.
			Dim bmSize As Size = g.VisibleClipBounds.Size.ToSize

			Dim OneBMWidth As Single = CSng(bmSize.Width / 100) ' /one percent of the the bm in width, i.e. the pixel map
			Dim OneBMHeight As Single = CSng(bmSize.Height / 100) ' one percent of the bm in height

			Dim halfBmWidth As Single = CSng(bmSize.Width / 2) '/this should be 640
			Dim halfBmHeight As Single = CSng(bmSize.Height / 2) '/this should be 480

			' Excluding the 10–90% box and then adding back the 40–60% box limits the lines to the
			' outer border band and the centre square.
			g.SetClip(New RectangleF(10 * OneBMWidth, 10 * OneBMHeight, 80 * OneBMWidth, 80 * OneBMHeight), Drawing2D.CombineMode.Exclude)
			g.SetClip(New RectangleF(40 * OneBMWidth, 40 * OneBMHeight, 20 * OneBMWidth, 20 * OneBMHeight), Drawing2D.CombineMode.Union)

			g.DrawLine(penLines, 0, 0, bmSize.Width, bmSize.Height)
			g.DrawLine(penLines, 0, bmSize.Height, bmSize.Width, 0)

			g.DrawLine(penLines, 0, halfBmHeight, bmSize.Width, halfBmHeight)
			g.DrawLine(penLines, halfBmWidth, 0, halfBmWidth, bmSize.Height)

			g.DrawRectangle(penLines, 2 * OneBMWidth, 2 * OneBMHeight, 96 * OneBMWidth, 96 * OneBMHeight)
			g.DrawRectangle(penLines, 4 * OneBMWidth, 4 * OneBMHeight, 92 * OneBMWidth, 92 * OneBMHeight)
			g.DrawRectangle(penLines, 6 * OneBMWidth, 6 * OneBMHeight, 88 * OneBMWidth, 88 * OneBMHeight)

			' Reset so later drawing by the caller is not confined to the border band and centre
			' square.
			g.ResetClip()

			penLines.Dispose()
		End Sub

		''' <summary>
		''' The watchers raise their events on a worker thread, so the reload is posted on to the thread
		''' that made this object, where the views are drawn and Changed is heard. Reloading calls
		''' UnLoad, which disposes the watcher that raised this event and makes a new one.
		''' </summary>
		Private Sub mWatchChanged(ByVal file As String, ByVal LeftOrRight As PresData.a_EVBEVELType.ViewLeftOrRight, Optional ByVal flgPosted As Boolean = False)
			If mSync IsNot Nothing And Not flgPosted Then mSync.Post(Sub(o) mWatchChanged(file, LeftOrRight, True), Nothing) : Return
			Select Case mudtProps.Type_Src '.ViewingSetup
				Case Type_scrFile.StereoFile_RL
					Me.Load(file, True)
				Case Type_scrFile.StereoFile_LR
					Me.Load(file, False)
				Case Type_scrFile.SingleImage
					Me.Load(file)
				Case Type_scrFile.StereoTwinFile
					reLoad(file, LeftOrRight)
			End Select
		End Sub

		Private Sub mWatchRight_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles mWatchRight.Changed
			mWatchChanged(e.FullPath, PresData.a_EVBEVELType.ViewLeftOrRight.Right)
		End Sub

		Private Sub mWatchLeft_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles mWatchLeft.Changed
			mWatchChanged(e.FullPath, PresData.a_EVBEVELType.ViewLeftOrRight.Left)
		End Sub

		Private Sub mWatchRight_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs) Handles mWatchRight.Renamed
			' For a rename, e.FullPath is the new path. Only a rename onto the watched name reloads.
			If String.Compare(e.Name, CType(sender, FileSystemWatcher).Filter, True) = 0 Then mWatchChanged(e.FullPath, PresData.a_EVBEVELType.ViewLeftOrRight.Right)
		End Sub

		Private Sub mWatchLeft_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs) Handles mWatchLeft.Renamed
			If String.Compare(e.Name, CType(sender, FileSystemWatcher).Filter, True) = 0 Then mWatchChanged(e.FullPath, PresData.a_EVBEVELType.ViewLeftOrRight.Left)
		End Sub

		Public Structure Type_RenderProps
			Public IsInit As Boolean
			'Provides aspect ratio preservation via automatic centering and scaling to fit the the dest
			Public BkgColor As Color
			Public RotateFlip As System.Drawing.RotateFlipType

			'these properties are calculated
			Public Center As PointF
			Public CropRect As RectangleF
			Public Shift As PointF
			Public Scale As PointF
			Public Rotate As Single
			Public RotCenter As PointF
			Public flgVisibleClipNoCrop As Boolean
		End Structure


	End Class
End Namespace
