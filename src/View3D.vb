' Displays pictures rendered by a Bitmap_GDI object inside a WinForms control: either a top-most
' window it creates itself or a control the caller passes in. Setters that change view type,
' offset, scaling or blanking call RenderShow. While the view is active, that rebuilds the buffer
' bitmap (a blank fill or a fresh render, then an optional translate/scale pass) and forces a
' repaint. The Paint handler draws the buffer at the origin only after a render has succeeded.
' Key, mouse and toolbar events from the control are raised again with the View3D as sender, and
' mouse moves also drive the stereo cursor.
Option Strict On
Option Explicit On 


Imports PresData.a_EVBEVELType

Imports System.Windows.Forms


Partial Public Class View3D
#Region " Events "
	''' <summary>
	''' Raised again from the toolbar's a_ShowCmd event, with this View3D as sender.
	''' </summary>
	Public Event ShowCmd(ByVal sender As Object, ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd)
	Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
	Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
	' mouse_location.. in frac3D coords
	Public Event MouseMove3D(ByVal sender As View3D, ByVal frac3D As PointF)
	Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
	'
	Public Event Changed_ViewType(ByVal sender As View3D, ByVal vType As ViewTypes)
#End Region

#Region " Inner Objects: View, View_Form "
	''' <summary>
	''' All view state sits in one structure held in a field, so members such as mudtProps.mouse_loc
	''' can be assigned in place.
	''' </summary>
	Private Structure ViewProps
		Public view_Type As ViewTypes
		Public view_BkgColor As Color
		Public view_BlankColor As Color

		Public mouse_loc As Point

		Public view_Offset As Point
		Public view_Scaling As PointF

		'hold the state of view
		Public flgActive As Boolean
		''' <summary>
		''' True only after Render produced a non-Nothing bitmap; Paint checks it before touching
		''' mbm.
		''' </summary>
		Public flgBMRendered As Boolean
		''' <summary>
		''' When set, Render fills the buffer with view_BlankColor instead of asking mobjBM for a
		''' picture.
		''' </summary>
		Public flgViewBlanked As Boolean
	End Structure
	Private mudtProps As ViewProps


	'the render holder.. holds pic until painted
	Private mbm As Drawing.Bitmap


	' the cursor obj that holds the custom cursor bmp
	Private mStereoCursor As StereoCursor

	'the main render view ctrl
	Private WithEvents mToolBar As belleroLib.cShowToolBar
	Private WithEvents mobjBM As belleroLib.Bitmap_GDI
	Private WithEvents mViewCtrl As Control
	'
	Private mIsForm As Boolean
#End Region

#Region " New "
	''' <summary>
	''' Chains to the control constructor first, so mToolBar and mStereoCursor already exist when
	''' the toolbar is added to the new form. With AsFullscreen the window is borderless and
	''' maximized; otherwise it is a sizable tool window.
	''' </summary>
	Public Sub New(ByVal objBM As belleroLib.Bitmap_GDI, ByVal AsFullscreen As Boolean)
		Me.New(objBM, New View3D_form)
		'
		mIsForm = True
		With CType(mViewCtrl, Form)
			.SuspendLayout()
			.TopMost = True
			.ShowInTaskbar = False
			.StartPosition = FormStartPosition.Manual
			' Loads the cursor from a resource embedded alongside the View3D type.
			.Cursor = New System.Windows.Forms.Cursor(Me.GetType(), "CursorPoint.cur")
			.ControlBox = False
			.Text = "Escape to close"
			If AsFullscreen Then
				.FormBorderStyle = FormBorderStyle.None
				.WindowState = FormWindowState.Maximized
			Else
				.FormBorderStyle = FormBorderStyle.SizableToolWindow
			End If
			.Controls.Add(Me.mToolBar)
			.ResumeLayout()
		End With
	End Sub
	''' <summary>
	''' Scaling starts at (1,1) so that, with an empty offset, Render_AdjustView skips its transform
	''' pass; a (0,0) scaling would draw nothing. This constructor does not place the toolbar
	''' anywhere.
	''' </summary>
	Public Sub New(ByVal objBM As belleroLib.Bitmap_GDI, ByVal ViewCtrl As Control)
		mobjBM = objBM
		mViewCtrl = ViewCtrl
		mToolBar = New belleroLib.cShowToolBar
		mStereoCursor = New StereoCursor(Me)
		mudtProps.view_Scaling = New PointF(1, 1)
	End Sub
#End Region

#Region " props "
	Public ReadOnly Property objViewCtrl() As Control
		Get
			Return mViewCtrl
		End Get
	End Property
	Public ReadOnly Property bmBuffer() As System.Drawing.Bitmap
		Get
			Return mbm
		End Get
	End Property

	Protected Property Mouse_Loc() As Point
		Get
			Return mudtProps.mouse_loc
		End Get
		Set(ByVal Value As Point)
			mudtProps.mouse_loc = Value
		End Set
	End Property

	''' <summary>
	''' Setting Visible also sets IsActive, so showing the control renders and paints it.
	''' </summary>
	Public Property Visible() As Boolean
		Get
			Return mViewCtrl.Visible
		End Get
		Set(ByVal Value As Boolean)
			mViewCtrl.Visible = Value
			Me.IsActive = Value
		End Set
	End Property
	Public Property IsActive() As Boolean
		Get
			Return mudtProps.flgActive
		End Get
		Set(ByVal Value As Boolean)
			' Acts only on a change; activating renders and shows, while deactivating just stops
			' later RenderShow and Show calls and keeps the last buffer.
			If Not mudtProps.flgActive = Value Then
				mudtProps.flgActive = Value
				If Value Then
					'ensure view invalidated/rendered
					Me.Render()
					Me.Show()
				End If
			End If
		End Set
	End Property
	Public ReadOnly Property IsForm() As Boolean
		Get
			Return mIsForm
		End Get
	End Property

	Public Property Cursor3D_loc() As PointF
		Get
			Return mStereoCursor.Location_Frac3D
		End Get
		Set(ByVal Value As PointF)
			mStereoCursor.Location_Frac3D = Value
		End Set
	End Property
	Public Property Cursor3D_Visible() As Boolean
		Get
			Return mStereoCursor.Visible
		End Get
		Set(ByVal Value As Boolean)
			mStereoCursor.Visible = Value
		End Set
	End Property
	Public Property ToolBar_Visible() As Boolean
		Get
			Return mToolBar.Visible
		End Get
		Set(ByVal Value As Boolean)
			mToolBar.Visible = Value
		End Set
	End Property

	''' <summary>
	''' On a non-form control the getter returns False and the setter does nothing.
	''' </summary>
	Public Property frm_TopMost() As Boolean
		Get
			If mIsForm Then
				Return CType(Me.mViewCtrl, Form).TopMost
			End If
		End Get
		Set(ByVal Value As Boolean)
			If mIsForm Then
				CType(Me.mViewCtrl, Form).TopMost = Value
			End If
		End Set
	End Property

	Public Property Enabled() As Boolean
		Get
			Return mViewCtrl.Enabled
		End Get
		Set(ByVal Value As Boolean)
			mViewCtrl.Enabled = Value
		End Set
	End Property

	Public Property ViewType() As ViewTypes
		Get
			Return mudtProps.view_Type
		End Get
		Set(ByVal Value As ViewTypes)
			' The new type is rendered before Changed_ViewType is raised, so handlers see the
			' updated picture.
			If Not mudtProps.view_Type = Value Then
				mudtProps.view_Type = Value
				Me.RenderShow()
				RaiseEvent Changed_ViewType(Me, Value)
			End If
		End Set
	End Property
	''' <summary>
	''' No re-render here; the colour is only used by the transform pass of the next render.
	''' </summary>
	Public Property View_BkgColor() As Color
		Get
			Return mudtProps.view_BkgColor
		End Get
		Set(ByVal Value As Color)
			mudtProps.view_BkgColor = Value
		End Set
	End Property
	Public Property View_Offset() As Point
		Get
			Return mudtProps.view_Offset
		End Get
		Set(ByVal Value As Point)
			If Not (Value = mudtProps.view_Offset) Then
				mudtProps.view_Offset = Value
				Me.RenderShow()
			End If
		End Set
	End Property
	Public Property View_Scaling() As PointF
		Get
			Return mudtProps.view_Scaling
		End Get
		Set(ByVal Value As PointF)
			If Not (Value = mudtProps.view_Scaling) Then
				mudtProps.view_Scaling = Value
				Me.RenderShow()
			End If
		End Set
	End Property
	Public Property View_Location() As Point
		Get
			Return mViewCtrl.Location
		End Get
		Set(ByVal Value As Point)
			mViewCtrl.Location = Value
		End Set
	End Property
	''' <summary>
	''' A form reports DesktopBounds (working-area coordinates); a plain control reports Bounds
	''' relative to its parent.
	''' </summary>
	Public Property View_Bounds() As Rectangle
		Get
			If mIsForm Then
				Return CType(mViewCtrl, Form).DesktopBounds
			Else
				Return mViewCtrl.Bounds
			End If
		End Get
		Set(ByVal value As Rectangle)
			If mIsForm Then
				CType(mViewCtrl, Form).DesktopBounds = value
			Else
				mViewCtrl.Bounds = value
			End If
		End Set
	End Property
	Public Property View_Size() As Size
		Get
			Return mViewCtrl.ClientSize
		End Get
		Set(ByVal Value As Size)
			mViewCtrl.ClientSize = Value
		End Set
	End Property

	Public Property View_IsBlanked() As Boolean
		Get
			Return mudtProps.flgViewBlanked
		End Get
		Set(ByVal Value As Boolean)
			' Keeps the current blank colour and only switches blanking on or off.
			Me.Blank(Value, mudtProps.view_BlankColor)
		End Set
	End Property
	Public Overloads Sub Blank(ByVal OnOff As Boolean)
		Me.Blank(OnOff, mudtProps.view_BlankColor)
	End Sub
	Public Overloads Sub Blank(ByVal OnOff As Boolean, ByVal BlankColor As Color)
		' Colours are compared by ToArgb, so a named colour and an unnamed one with the same ARGB
		' count as equal and cause no re-render.
		If Not OnOff = mudtProps.flgViewBlanked Or _
			Not mudtProps.view_BlankColor.ToArgb = BlankColor.ToArgb Then
			mudtProps.view_BlankColor = BlankColor
			mudtProps.flgViewBlanked = OnOff
			Me.RenderShow()
		End If
	End Sub

	Public Function IsMouseOverToolbar() As Boolean
		' mouse_loc is in the view control's client coordinates, which are the same space as the
		' toolbar's Bounds when the toolbar is a child of that control.
		Return (mToolBar.Bounds.Contains(mudtProps.mouse_loc))
	End Function

#End Region

#Region " Rendering "
	''' <summary>
	''' While inactive, changes are only stored; the next activation renders them.
	''' </summary>
	Private Sub RenderShow()
		If Me.IsActive Then
			Me.Render()
			Me.Show()
		End If
	End Sub

	Public Sub Render()
		' The flag is cleared before the old buffer is disposed, so a paint in between never draws
		' a disposed bitmap.
		If mbm IsNot Nothing Then
			mudtProps.flgBMRendered = False
			mbm.Dispose()
		End If
		If mudtProps.flgViewBlanked Then
			mbm = New Bitmap(mViewCtrl.ClientSize.Width, mViewCtrl.ClientSize.Height)
			With Graphics.FromImage(mbm)
				.Clear(mudtProps.view_BlankColor)
				.Dispose()
			End With
		Else
			' If this returns Nothing the flag stays False and Paint draws nothing.
			mbm = mobjBM.bm_RenderToBitmap(mViewCtrl.ClientSize, mudtProps.view_Type)
		End If
		If mbm Is Nothing Then
			mudtProps.flgBMRendered = False
		Else
			Me.Render_AdjustView(mbm)
			mudtProps.flgBMRendered = True
		End If
	End Sub
	''' <summary>
	''' ByRef so the transformed copy replaces the caller's mbm. For example, with offset (10,5) and
	''' scaling (2,2), a source pixel (x,y) lands at (2x+10, 2y-5): a positive Y offset moves the
	''' image up. The output keeps the source size, so parts pushed outside are clipped and
	''' uncovered areas show view_BkgColor.
	''' </summary>
	Private Sub Render_AdjustView(ByRef bm As Drawing.Bitmap)
		'if affine then transform it
		Dim flgAffine As Boolean
		' A transform is needed when the offset is non-zero or either scale factor differs from 1.
		If (mudtProps.view_Offset.IsEmpty) Then
			If Not (mudtProps.view_Scaling.X = 1 And mudtProps.view_Scaling.Y = 1) Then
				flgAffine = True
			End If
		Else
			flgAffine = True
		End If
		If flgAffine Then
			Dim bmD As Drawing.Bitmap
			bmD = New Drawing.Bitmap(bm.Size.Width, bm.Size.Height)
			With Drawing.Graphics.FromImage(bmD)
				.TranslateTransform(mudtProps.view_Offset.X, -mudtProps.view_Offset.Y)
				.ScaleTransform(mudtProps.view_Scaling.X, mudtProps.view_Scaling.Y)
				.Clear(mudtProps.view_BkgColor)
				.DrawImage(bm, 0, 0)
				' The source is disposed only after DrawImage has copied it.
				bm.Dispose()
				bm = bmD
				.Dispose()
			End With
		End If
	End Sub

#End Region
	''' <summary>
	''' Does nothing while inactive.
	''' </summary>
	Public Sub Show()
		If mudtProps.flgActive Then
			mViewCtrl.Invalidate()
			' Refresh paints now instead of waiting for the message queue, so the new bitmap
			' appears before control returns. A view with nothing rendered is repainted too, so
			' the last picture does not stay.
			mViewCtrl.Refresh()
		End If
	End Sub

	Private Sub mViewCtrl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mViewCtrl.KeyDown
		RaiseEvent KeyDown(Me, e)
	End Sub

	Private Sub mViewCtrl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mViewCtrl.MouseDown
		' While the control is disabled, mouse presses and moves are not passed on.
		If Not mViewCtrl.Enabled Then Exit Sub
		RaiseEvent MouseDown(Me, e)
	End Sub

	Private Sub mViewCtrl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mViewCtrl.MouseMove
		'mark the loc.. then raise the event..
		If Not mViewCtrl.Enabled Then Exit Sub
		Dim loc As New Point(e.X, e.Y)
		' Repeated moves to the same point are dropped, so listeners only hear about real changes.
		If Not loc.Equals(mudtProps.mouse_loc) Then
			mudtProps.mouse_loc = loc
			mStereoCursor.Location = loc
			RaiseEvent MouseMove3D(Me, mStereoCursor.Location_Frac3D)
			RaiseEvent MouseMove(Me, e)
		End If
	End Sub

	Private Sub mViewCtrl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles mViewCtrl.Resize
		'only if active then continue
		If Not mudtProps.flgActive Then Exit Sub
		' if there is no sizing then skip
		If mViewCtrl.Size.IsEmpty Then Exit Sub
		' render then show it
		mudtProps.flgBMRendered = False
		Me.Render()
		Me.Show()
	End Sub

	Private Sub mViewCtrl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mViewCtrl.Paint
		'If the bitmap data is empty then no image was set in the form.. possible because the show cmd was called when form not loaded
		If mudtProps.flgBMRendered = False Then Exit Sub
		' Drawn unscaled at the origin because the buffer was rendered at the control's client
		' size.
		e.Graphics.DrawImageUnscaled(mbm, 0, 0)
	End Sub

	Private Sub mToolBar__ShowCmd(ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd) Handles mToolBar.a_ShowCmd
		RaiseEvent ShowCmd(Me, cmd)
	End Sub

End Class

''' <summary>
''' Window used by the fullscreen constructor. With user painting, double buffering and
''' AllPaintingInWmPaint, the Paint handler draws the buffer without the background being erased
''' first, which avoids flicker.
''' </summary>
Friend Class View3D_form
	Inherits System.Windows.Forms.Form

	Public Sub New()
		' An initial size only; the View3D constructor may then maximize the form.
		Me.Size = New Size(800, 600)
		Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
		 ControlStyles.DoubleBuffer Or _
		 ControlStyles.UserPaint, True)
		Me.UpdateStyles()
	End Sub
End Class
