' Shows one stereo image on up to four View3D views: an optional preview inside a host control, a
' main view and two views for extra monitors. All four draw from one shared Bitmap_GDI, so a
' single load followed by Render updates every view. The constructor builds the views, sends their
' events through common handlers, and places the secondary views on screens that do not overlap
' the primary one. Loading, blanking, left/right swapping and cursor placement fan out to the
' views, while a Type_Monitor value picks one view through get_View3D. Mouse movement on any view
' copies the stereo cursor to the others and shows toolbars and cursors, and a timer hides them
' again.
Imports belleroLib
Imports belleroLib.cShowToolBar
Imports belleroLib.cShowToolBar.Constants
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Xml
Imports PresData.a_EVBEVELType

Public Class ViewManager

    ''' <summary>
    ''' A structure held in a field, so member assignments such as mudtProps.flgMonBlanked = OnOff
    ''' change the stored value directly.
    ''' </summary>
    Private mudtProps As VMProps
    ''' <summary>
    ''' Passed to every View3D in the constructor, so whatever is loaded into it is what each view
    ''' renders.
    ''' </summary>
    Private mobjBM As New Bitmap_GDI
    ''' <summary>
    ''' mVPreview stays Nothing when the constructor gets no preview control, and
    ''' mudtProps.preview_Init records whether it exists.
    ''' </summary>
    Private mVPreview, mVMain, mVMon2, mVMon3 As View3D

    Private WithEvents mHideTimer As Windows.Forms.Timer
    ''' <summary>
    ''' Result of the most recent load; imgLoadAlign uses it to decide whether to render.
    ''' </summary>
    Private mflgBMLoaded As Boolean
    ''' <summary>
    ''' Updated by imgLoad and imgLoadTwin even when the load fails.
    ''' </summary>
    Private mCurrentImgFile As String

    Private Const mViewDefault As ViewTypes = ViewTypes.CrossEye

    Sub New(ByVal ctrlPreview As Control)
        If Not (ctrlPreview Is Nothing) Then
            mVPreview = New View3D(mobjBM, ctrlPreview)
            With mVPreview
                .IsActive = True
                init_EventHandlers(mVPreview)
                AddHandler mVPreview.MouseMove3D, AddressOf mVPreview_MouseMove3D
            End With
            With mudtProps
                .preview_ViewType = ViewTypes.CrossEye
                ' preview_Init is set only here, so it is True exactly when a preview control was
                ' supplied.
                .preview_Init = True
            End With
        End If

        ' The three monitor views are always created, even when no extra screen exists; only the
        ' screen loop below positions Mon2 and Mon3 and turns them on.
        mVMain = New View3D(mobjBM, True)
        mVMon2 = New View3D(mobjBM, True)
        mVMon3 = New View3D(mobjBM, True)

        init_EventHandlers(mVMain)
        init_EventHandlers(mVMon2)
        init_EventHandlers(mVMon3)

        AddHandler mVMain.MouseMove3D, AddressOf mVMain_MouseMove3D
        AddHandler mVMon2.MouseMove3D, AddressOf mVMon2_MouseMove3D
        AddHandler mVMon3.MouseMove3D, AddressOf mVMon3_MouseMove3D

        ' Next secondary slot to fill: 2 for mVMon2, then 3 for mVMon3.
        Dim iMon As Integer = 2
        Dim cntMon As Integer = Screen.AllScreens.Length
        Dim rcPrimary As Rectangle = Screen.PrimaryScreen.Bounds
        'Since 'SplitScreen' and 'Mirror Display' are not activated under Vista
        'use the second monitor as the third monitor
        For iScreen As Integer = 0 To (cntMon - 1)
            Dim rcScreen As Rectangle = Screen.AllScreens(iScreen).Bounds
            Dim flgTakeScreen As Boolean = True
            Dim rTest As Rectangle = Rectangle.Intersect(rcPrimary, rcScreen)
            ' A screen is used only if its bounds do not overlap the primary screen. Example:
            ' primary (0,0,1920,1080) and a screen at (1920,0,1280,1024) intersect in an empty
            ' rectangle, so it is taken; the primary itself or a mirrored screen with the same
            ' bounds overlaps fully and is skipped.
            flgTakeScreen = (rTest.Width = 0) Or (rTest.Height = 0)

            If flgTakeScreen Then
                'Try using screen #2 for viewManager (if previewControl exists)
                Dim iView As View3D
                ' iMon is advanced only in this branch, so the first qualifying screen goes to
                ' mVMon2 and every later one goes to mVMon3, with the last one setting its
                ' location.
                If iMon = 2 Then
                    iView = Me.mVMon2
                    iMon += 1
                ElseIf iMon = 3 Then
                    iView = mVMon3
                Else
                    iView = Nothing
                End If

                If iView IsNot Nothing Then
                    iView.View_Location = rcScreen.Location
                    iView.IsActive = True
                    iView.Visible = True
                End If
            End If
        Next

        ' The timer is only created here. ShowCursorOn starts it on mouse movement, and the tick
        ' stops it again.
        mHideTimer = New Windows.Forms.Timer
        ' Milliseconds between the first mouse movement and the check that hides toolbars and
        ' cursors.
        mHideTimer.Interval = 2000
    End Sub

    Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>
    ''' All four views share these handlers. MouseMove3D is wired separately per view because each
    ''' handler must know which view moved.
    ''' </summary>
    Private Sub init_EventHandlers(ByVal view As View3D)
        AddHandler view.ShowCmd, AddressOf Me.onShowCmd
        AddHandler view.KeyDown, AddressOf Me.onKeyDown
        AddHandler view.MouseDown, AddressOf Me.onMouseDown
        AddHandler view.Changed_ViewType, AddressOf Me.onChangedViewType
    End Sub

    ''' <summary>
    ''' Matches by reference identity. A view that is none of the four yields Nothing, which is the
    ''' default value of Type_Monitor.
    ''' </summary>
    Friend Function get_mon(ByVal objView3D As View3D) As Type_Monitor
        If (objView3D Is mVPreview) Then
            Return Type_Monitor.Preview
        ElseIf (objView3D Is mVMain) Then
            Return Type_Monitor.Main
        ElseIf (objView3D Is mVMon2) Then
            Return Type_Monitor.Second
        ElseIf (objView3D Is mVMon3) Then
            Return Type_Monitor.Third
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns Nothing for an unmatched value, and for Preview when no preview control was given.
    ''' Callers that use the result directly (mon_SwapRLView, imgShow(mon) and the mon_ properties)
    ''' therefore need a view that exists.
    ''' </summary>
    Friend Function get_View3D(ByVal mon As Type_Monitor) As View3D
        Select Case mon
            Case Type_Monitor.Preview : Return mVPreview
            Case Type_Monitor.Main : Return mVMain
            Case Type_Monitor.Second : Return mVMon2
            Case Type_Monitor.Third : Return mVMon3
        End Select

        Return Nothing
    End Function

#Region " View3D properties (shared) "
    ''' <summary>
    ''' The preview view is excluded; only the three monitor views get a toolbar change.
    ''' </summary>
    Public Sub ToolBar_SetVisible(ByVal flgVisible As Boolean)
        With Me
            .mVMain.ToolBar_Visible = flgVisible
            .mVMon2.ToolBar_Visible = flgVisible
            .mVMon3.ToolBar_Visible = flgVisible
        End With
    End Sub
    ''' <summary>
    ''' Read by ShowCursorOn when showing toolbars and by the hide timer when hiding them.
    ''' </summary>
    Public Property ToolBar_IsActive() As Boolean
        Get
            Return mudtProps.flgActive_ToolBar
        End Get
        Set(ByVal value As Boolean)
            mudtProps.flgActive_ToolBar = value
        End Set
    End Property
    Public Sub Cursor_SetVisible(ByVal flgVisible As Boolean)
        With Me
            .mVMain.Cursor3D_Visible = flgVisible
            .mVMon2.Cursor3D_Visible = flgVisible
            .mVMon3.Cursor3D_Visible = flgVisible
        End With
    End Sub
    ''' <summary>
    ''' Unlike the visibility subs, this also moves the preview cursor when a preview exists.
    ''' </summary>
    Public Sub Cursor_Set3DLocation(ByVal loc3D As PointF)
        If mudtProps.preview_Init Then mVPreview.Cursor3D_loc = loc3D
        mVMain.Cursor3D_loc = loc3D
        mVMon2.Cursor3D_loc = loc3D
        mVMon3.Cursor3D_loc = loc3D
    End Sub
    Public Property Cursor_IsActive() As Boolean
        Get
            Return mudtProps.flgActive_Cursor
        End Get
        Set(ByVal value As Boolean)
            mudtProps.flgActive_Cursor = value
        End Set
    End Property
#End Region
#Region " View3D properties (hot) "
    Public Sub hot_BlankMonitors(ByVal OnOff As Boolean)
        hot_BlankMonitors(OnOff, Color.Black)
    End Sub
    ''' <summary>
    ''' The preview is never blanked. flgMonBlanked records the last request, not the state read
    ''' back from the views.
    ''' </summary>
    Public Sub hot_BlankMonitors(ByVal OnOff As Boolean, ByVal BlankColor As Color)
        mVMain.Blank(OnOff, BlankColor)
        mVMon2.Blank(OnOff, BlankColor)
        mVMon3.Blank(OnOff, BlankColor)

        mudtProps.flgMonBlanked = OnOff
    End Sub

    Public Property hot_AreMonitorsBlanked() As Boolean
        Get
            Return mudtProps.flgMonBlanked
        End Get
        Set(ByVal value As Boolean)
            ' The setter always blanks with black.
            hot_BlankMonitors(value)
        End Set
    End Property

    ''' <summary>
    ''' Each view's own ViewType is swapped, so views that differ before the call still differ
    ''' afterwards.
    ''' </summary>
    Public Sub hot_SwapLeftRight()
        If mudtProps.preview_Init Then mon_SwapRLView(Type_Monitor.Preview)
        mon_SwapRLView(Type_Monitor.Main)
        mon_SwapRLView(Type_Monitor.Second)
        mon_SwapRLView(Type_Monitor.Third)
    End Sub
    Public Sub mon_SwapRLView(ByVal mon As Type_Monitor)
        With Me.get_View3D(mon)
            .ViewType = View_SwapLR(.ViewType)
        End With
    End Sub
#End Region
#Region " MonAdjust related "
    Public Sub AdjustMon()
        Dim frmMon As New MonAdjust(Me)
        frmMon.AlignMon()
        frmMon = Nothing
    End Sub

    ''' <summary>
    ''' The keys "monMain", "mon2" and "mon3" must match those used in MonAdjust_Load; the preview
    ''' has no stored alignment.
    ''' </summary>
    Public Sub MonAdjust_Save(ByVal xDoc As XmlDocument)
        MonAdjust.MonAdjust_Save(xDoc, fAlign.AlignProps_Get(mVMain), "monMain")
        MonAdjust.MonAdjust_Save(xDoc, fAlign.AlignProps_Get(mVMon2), "mon2")
        MonAdjust.MonAdjust_Save(xDoc, fAlign.AlignProps_Get(mVMon3), "mon3")
    End Sub
    Public Sub MonAdjust_Load(ByVal xDoc As XmlDocument)
        MonAdjust.MonAdjust_Load(xDoc, mVMain, "monMain")
        MonAdjust.MonAdjust_Load(xDoc, mVMon2, "mon2")
        MonAdjust.MonAdjust_Load(xDoc, mVMon3, "mon3")

    End Sub
#End Region
#Region " Render image "
    Public Sub imgLoad(ByVal File As String)
        ' Render runs even if loading failed, so the views redraw from whatever the bitmap then
        ' holds.
        mflgBMLoaded = mobjBM.Load_WithStereoAutoDetect(File) 'Stereo image is autodetected
        mCurrentImgFile = File
        Render()
    End Sub
    Public Sub imgLoadTwin(ByVal FileLR As String, Optional ByVal flgReverseLR As Boolean = False)
        mflgBMLoaded = mobjBM.Load(FileLR, flgReverseLR)
        mCurrentImgFile = FileLR
        Render()
    End Sub
    Public Sub imgLoadAlign(Optional ByVal flgAlignTwin As Boolean = False)
        ' Target size is the largest width and largest height over the main view and each active
        ' secondary view, taken separately. Example: main 1600x1200 and active Mon2 1920x1080 give
        ' 1920x1200. The main view counts even when inactive.
        Dim szLoad As Size = mVMain.View_Size

        For iMon As Integer = 2 To 3
            Dim iView As View3D
            If iMon = 2 Then
                iView = mVMon2
            Else
                iView = mVMon3
            End If

            With iView
                If .IsActive Then
                    szLoad.Width = Max(szLoad.Width, .View_Size.Width)
                    szLoad.Height = Max(szLoad.Height, .View_Size.Height)
                End If
            End With
        Next

        If flgAlignTwin Then
            mflgBMLoaded = mobjBM.LoadAlignTwin(szLoad)
        Else
            mflgBMLoaded = mobjBM.LoadAlign(szLoad)
        End If

        ' Unlike imgLoad, nothing is rendered when loading fails, and mCurrentImgFile is left
        ' unchanged.
        If mflgBMLoaded Then
            Render()
        End If
    End Sub

    Public Sub imgShow()
        If mudtProps.preview_Init Then mVPreview.Show()
        mVMain.Show()
        mVMon2.Show()
        mVMon3.Show()
    End Sub
    Public Sub imgShow(ByVal mon As Type_Monitor)
        get_View3D(mon).Show()
    End Sub

    ''' <summary>
    ''' Renders one view without checking IsActive.
    ''' </summary>
    Private Function Render(ByVal mon As Type_Monitor) As Boolean
        get_View3D(mon).Render()
    End Function
    ''' <summary>
    ''' Because every view shares mobjBM, this redraws the current image everywhere. The preview is
    ''' rendered whenever it exists, the monitor views only while active.
    ''' </summary>
    Private Sub Render()
        With Me
            If .mudtProps.preview_Init Then
                'Render preview RightEyeImg
                .mVPreview.Render()
            End If

            'Render current image to the screen depending on HW
            If .mVMain.IsActive Then .mVMain.Render()
            If .mVMon2.IsActive Then .mVMon2.Render()
            If .mVMon3.IsActive Then .mVMon3.Render()
        End With
    End Sub
#End Region

#Region " ViewType properties "
    Public Property CurrentImageFile() As String
        'Returns the name of the file that is being displayed
        Get
            Return mCurrentImgFile
        End Get
        Set(ByVal Value As String)
            ' Assigning a file name loads and renders it at once, with stereo auto-detection.
            imgLoad(Value)
        End Set
    End Property
    ''' <summary>
    ''' Default property, so vm(mon) reads or sets one view's blanking. It does not update
    ''' flgMonBlanked, which only hot_BlankMonitors maintains.
    ''' </summary>
    Default Public Property mon_Blanked(ByVal mon As Type_Monitor) As Boolean
        Get
            With get_View3D(mon)
                Return .View_IsBlanked
            End With
        End Get
        Set(ByVal Value As Boolean)
            With get_View3D(mon)
                .View_IsBlanked = Value
            End With
        End Set
    End Property
    Public Property mon_Visible(ByVal mon As Type_Monitor) As Boolean
        Get
            With get_View3D(mon)
                Return .Visible
            End With
        End Get
        Set(ByVal Value As Boolean)
            With Me
                ' Preview and main view are switched against each other: turning the preview on
                ' hides the main view, and showing the main view turns the preview off.
                Select Case mon
                    Case Type_Monitor.Preview 'Preview can only be de/activated by Form_ViewManager.onClickPreview
                        ' This branch does not check preview_Init, so it needs an existing preview
                        ' view.
                        .mVPreview.IsActive = Value
                        .mVMain.Visible = Not Value 'Ensure that every gets rendered (prevent flickering)
                    Case Type_Monitor.Main
                        .mVMain.Visible = Value
                        If .mudtProps.preview_Init Then .mVPreview.IsActive = Not Value 'Ensure that every gets rendered (prevent flickering)
                    Case Else
                        get_View3D(mon).Visible = Value
                End Select
            End With
        End Set
    End Property
    Public Property mon_IsActive(ByVal mon As Type_Monitor) As Boolean
        Get
            With get_View3D(mon)
                Return .IsActive
            End With
        End Get
        Set(ByVal Value As Boolean)
            With get_View3D(mon)
                .IsActive = Value
            End With
        End Set

    End Property
    Public Property mon_Offset(ByVal mon As Type_Monitor) As Point
        Get
            ' The preview reports neutral values: offset (0,0) here and scaling (1,1) below.
            If mon = Type_Monitor.Preview Then
                Return New Point(0, 0)
            Else
                With get_View3D(mon)
                    Return .View_Offset
                End With
            End If
        End Get
        Set(ByVal Value As Point)
            ' The setter rejects the preview with a message box and returns without changing
            ' anything.
            If mon = Type_Monitor.Preview Then
                MessageBox.Show("Preview can not be scaled")
                Exit Property
            End If

            With get_View3D(mon)
                .View_Offset = Value
            End With
        End Set
    End Property
    Public Property mon_Scaling(ByVal mon As Type_Monitor) As PointF
        Get
            If mon = Type_Monitor.Preview Then
                Return New PointF(1, 1)
            Else
                With get_View3D(mon)
                    Return .View_Scaling
                End With
            End If
        End Get
        Set(ByVal Value As PointF)
            If mon = Type_Monitor.Preview Then
                MessageBox.Show("Preview can not be scaled")
                Exit Property
            End If

            With get_View3D(mon)
                .View_Scaling = Value
            End With
        End Set
    End Property
    Public Property ViewType(ByVal mon As Type_Monitor) As ViewTypes
        Get
            With get_View3D(mon)
                Return .ViewType
            End With
        End Get
        Set(ByVal Value As ViewTypes)
            With get_View3D(mon)
                .ViewType = Value
            End With
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Only ShowCursorOn reads this flag. The hide timer decides with flgActive_Cursor instead.
    ''' </summary>
    Public Property CursorOnMouseMove() As Boolean
        'Will activate/deactivate StereoCursor in all monitors while the user moves
        'the mouse outside the Toolbar
        Get
            Return mudtProps.flgStereoCursor
        End Get
        Set(ByVal value As Boolean)
            mudtProps.flgStereoCursor = value
        End Set
    End Property
#Region " MouseMessages "
    ''' <summary>
    ''' Runs once the interval elapses after ShowCursorOn has enabled the timer. It hides toolbars
    ''' and cursors on the three monitor views unless the mouse is over the toolbar of the view that
    ''' last reported movement.
    ''' </summary>
    Private Sub mHideTimer_Tick(ByVal sender As Object, _
         ByVal e As System.EventArgs) Handles mHideTimer.Tick
        ' This is only reached after a MouseMove3D handler has set MonWithCursor, because only
        ' ShowCursorOn enables the timer.
        Dim fView3D As View3D = get_View3D(mudtProps.MonWithCursor)

        If Not fView3D.IsMouseOverToolbar Then
            If mudtProps.flgActive_ToolBar Then ToolBar_SetVisible(False)
            If mudtProps.flgActive_Cursor Then Cursor_SetVisible(False)
        End If

        ' The timer stops in both cases, so a pointer resting on the toolbar keeps everything
        ' shown until the next movement enables the timer again.
        mHideTimer.Stop()
    End Sub
#End Region
#Region " Events "
    ''' <summary>
    ''' The first three events drop the sender, so subscribers cannot tell which view raised them.
    ''' Changed_ViewType maps the sender to its monitor.
    ''' </summary>
    Public Event ShowCmd(ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd)
    Public Event KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event Changed_ViewType(ByVal mon As Type_Monitor, ByVal vType As ViewTypes)

    Private Sub onShowCmd(ByVal sender As Object, _
          ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd)
        RaiseEvent ShowCmd(cmd)
    End Sub
    Private Sub onKeyDown(ByVal sender As Object, _
          ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyDown(e)
    End Sub
    Private Sub onMouseDown(ByVal sender As Object, _
          ByVal e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent MouseDown(e)
    End Sub
    Private Sub onChangedViewType(ByVal sender As View3D, ByVal vType As ViewTypes)
        ' If sender is none of the four views, get_mon returns the default Type_Monitor value.
        RaiseEvent Changed_ViewType(get_mon(sender), vType)
    End Sub
#End Region
#Region " MousMove3D events from mView3D object"
    ''' <summary>
    ''' Moves the cursor only on v3D, but the visibility calls act on all three monitor views. With
    ''' two or three calls per movement, these settings are applied repeatedly, which leaves the
    ''' same end result.
    ''' </summary>
    Private Sub ShowCursorOn(ByVal v3D As View3D, ByVal frac3D As PointF)
        v3D.Cursor3D_loc = frac3D

        'Activate/Deactivate cursor
        If mudtProps.flgStereoCursor Then Cursor_SetVisible(True)

        'Activate toolbar in v3D
        If mudtProps.flgActive_ToolBar Then ToolBar_SetVisible(True)

        mHideTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Each MouseMove3D handler forwards the cursor to every view except its sender. The preview is
    ''' set directly and never through ShowCursorOn.
    ''' </summary>
    Private Sub mVPreview_MouseMove3D(ByVal sender As View3D, ByVal frac3D As PointF)

        ' MonWithCursor is recorded first so that the hide timer checks the toolbar of the view
        ' under the mouse.
        mudtProps.MonWithCursor = Type_Monitor.Preview
        ShowCursorOn(mVMain, frac3D)
        ShowCursorOn(mVMon2, frac3D)
        ShowCursorOn(mVMon3, frac3D)
    End Sub
    Private Sub mVMain_MouseMove3D(ByVal sender As View3D, ByVal frac3D As PointF)

        mudtProps.MonWithCursor = Type_Monitor.Main
        ' The preview is updated directly so that preview movement never shows toolbars or cursors
        ' on it.
        If mudtProps.preview_Init Then mVPreview.Cursor3D_loc = frac3D
        ShowCursorOn(mVMon2, frac3D)
        ShowCursorOn(mVMon3, frac3D)
    End Sub
    Private Sub mVMon2_MouseMove3D(ByVal sender As View3D, ByVal frac3D As PointF)

        mudtProps.MonWithCursor = Type_Monitor.Second
        If mudtProps.preview_Init Then mVPreview.Cursor3D_loc = frac3D
        ShowCursorOn(mVMain, frac3D)
        ShowCursorOn(mVMon3, frac3D)
    End Sub
    Private Sub mVMon3_MouseMove3D(ByVal sender As View3D, ByVal frac3D As PointF)
        mudtProps.MonWithCursor = Type_Monitor.Third
        If mudtProps.preview_Init Then mVPreview.Cursor3D_loc = frac3D
        ShowCursorOn(mVMain, frac3D)
        ShowCursorOn(mVMon2, frac3D)
    End Sub
#End Region

    ''' <summary>
    ''' Settings shared by all views. Fields not set in the constructor start at their defaults:
    ''' False for the flags, and the zero value for MonWithCursor until the first mouse movement.
    ''' </summary>
    Private Structure VMProps
        Public preview_Init As Boolean
        Public preview_ViewType As ViewTypes

        Public MonWithCursor As Type_Monitor
        Public flgStereoCursor As Boolean
        Public flgMonBlanked As Boolean
        Public flgActive_ToolBar As Boolean
        Public flgActive_Cursor As Boolean
    End Structure
End Class
