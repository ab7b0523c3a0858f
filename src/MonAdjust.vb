' Runs the monitor alignment session over three 3D views and stores each monitor's offset and
' scaling in XML. AlignMon snapshots each view into mudtProps, shows the alignment slide, disables
' the views and opens fAlign modally. While the dialog is open, its events reach the handlers
' below, which move, scale, blank or swap the slide on the live views. Once it closes, the views
' are re-enabled and the slide is reloaded on each monitor's default view. MonAdjust_Save and
' MonAdjust_Load write and read the same four keys per KeyRoot.
Imports System.Xml
Imports System.Windows.Forms

Public Class MonAdjust

#Region "Structures"
    ''' <summary>
    ''' A snapshot per monitor taken when AlignMon starts; its DefaultView fields are updated by the
    ''' dialog's default-view event and reapplied when the session ends.
    ''' </summary>
    Private Structure MonAdjustProps
        Dim apMain As fAlign.Type_AlignProps
        Dim apMon2 As fAlign.Type_AlignProps
        Dim apMon3 As fAlign.Type_AlignProps
    End Structure
#End Region

#Region "Fields"
    Private mudtProps As MonAdjustProps

    ''' <summary>
    ''' WithEvents binds the handlers below to the dialog that AlignMon assigns here.
    ''' </summary>
    Private WithEvents mfAlign As fAlign
#End Region

#Region "Class Level Variables"

    Private mVManager As ViewManager
    Private mVMain As View3D
    Private mVMon2 As View3D
    Private mVMon3 As View3D

    Private mImageFile As String
#End Region

#Region "New"
    Public Sub New(ByVal VManager As ViewManager)
        mVManager = VManager
        mVMain = mVManager.get_View3D(PresData.a_EVBEVELType.Type_Monitor.Main)
        mVMon2 = mVManager.get_View3D(PresData.a_EVBEVELType.Type_Monitor.Second)
        mVMon3 = mVManager.get_View3D(PresData.a_EVBEVELType.Type_Monitor.Third)
    End Sub
#End Region

#Region "Methods"
    Public Sub AlignMon()
        ' These are taken before anything changes, so the visibility and default views captured
        ' here are what the end of the session restores.
        mudtProps.apMain = fAlign.AlignProps_Get(mVMain)
        mudtProps.apMon2 = fAlign.AlignProps_Get(mVMon2)
        mudtProps.apMon3 = fAlign.AlignProps_Get(mVMon3)

        ' Kept so that CurrentSlide and the end of the session can reload the slide that the
        ' alignment image replaces.
        mImageFile = mVManager.CurrentImageFile
        mVManager.imgLoadAlign(False)
        mVManager.imgShow()

        mVMain.frm_TopMost = False
        mVMain.Enabled = False
        mVMon2.Enabled = False
        mVMon3.Enabled = False

        mfAlign = New fAlign(mudtProps.apMain, mudtProps.apMon2, mudtProps.apMon3)
        mfAlign.TopMost = True
        ' Blocks until the dialog closes; offset and scaling changes made meanwhile reach the
        ' views through a_Changed and stay after it closes.
        mfAlign.ShowDialog()
        mfAlign.Close()

        mVMon3.Enabled = True
        mVMon2.Enabled = True
        mVMain.Enabled = True
        mVMain.frm_TopMost = True
        ' Undoes any a_MainVisible change made during the session, the preview's state with it.
        mVManager.mon_Visible(PresData.a_EVBEVELType.Type_Monitor.Main) = Not mudtProps.apMain.flgDisabled

        ' The slide is reloaded as the slide show loads it (a pair, .jps right/left) before the
        ' view types are set, so each monitor ends on its DefaultView, replacing any blank chosen
        ' while aligning.
        mVManager.imgLoadTwin(mImageFile, PresData.a_EVBEVELType.File_IsStereoImage(mImageFile))
        ' Since mfAlign_ChangeDefaultView writes into mudtProps, these are the defaults last
        ' chosen in the dialog.
        mVMon3.ViewType = mudtProps.apMon3.DefaultView
        mVMon2.ViewType = mudtProps.apMon2.DefaultView
        mVMain.ViewType = mudtProps.apMain.DefaultView
        mVManager.imgShow()
    End Sub

    ''' <summary>
    ''' Example: KeyRoot "Mon2" gives the keys Mon2.OffsetX, Mon2.OffsetY, Mon2.ScalingX and
    ''' Mon2.ScalingY under module "monAdjust", which are the names MonAdjust_Load reads.
    ''' </summary>
    Public Shared Sub MonAdjust_Save(ByVal xDoc As XmlDocument, ByVal AProps As fAlign.Type_AlignProps, ByVal KeyRoot As String)
        Const mc_ModuleName = "monAdjust"
        With AProps
            State.xml_SetProp(xDoc, mc_ModuleName, KeyRoot & ".OffsetX", .Offset.X.ToString)
            State.xml_SetProp(xDoc, mc_ModuleName, KeyRoot & ".OffsetY", .Offset.Y.ToString)
            State.xml_SetProp(xDoc, mc_ModuleName, KeyRoot & ".ScalingX", .Scaling.X.ToString)
            State.xml_SetProp(xDoc, mc_ModuleName, KeyRoot & ".ScalingY", .Scaling.Y.ToString)
        End With
    End Sub

    ''' <summary>
    ''' Reads back what MonAdjust_Save wrote, passing 0 as the fallback offset and 1 as the fallback
    ''' scaling.
    ''' </summary>
    Public Shared Sub MonAdjust_Load(ByVal xDoc As XmlDocument, ByVal vMon As View3D, ByVal KeyRoot As String)
        Const mc_ModuleName = "monAdjust"
        Dim p As Point
        Dim s As PointF


        State.xml_LoadProp(p.X, 0, KeyRoot & ".OffsetX", mc_ModuleName, xDoc)
        State.xml_LoadProp(p.Y, 0, KeyRoot & ".OffsetY", mc_ModuleName, xDoc)
        With vMon
            .View_Offset = p

            State.xml_LoadProp(s.X, 1!, KeyRoot & ".ScalingX", mc_ModuleName, xDoc)
            State.xml_LoadProp(s.Y, 1!, KeyRoot & ".ScalingY", mc_ModuleName, xDoc)
            ' A zero or negative scaling becomes 1 on that axis alone, so a stored (0, 1.25) is
            ' applied as (1, 1.25).
            If s.X <= 0 Then s.X = 1
            If s.Y <= 0 Then s.Y = 1
            .View_Scaling = s
        End With
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Offset and scaling arrive together, so one handler serves changes to either; an unknown
    ''' MonNum is ignored.
    ''' </summary>
    Private Sub mfAlign__Changed(ByVal MonNum As fAlign.Type_MonNum, ByVal offset As Point, ByVal scaling As PointF) Handles mfAlign.a_Changed
        Dim vMon As View3D

        Select Case MonNum
            Case fAlign.Type_MonNum.Main : vMon = mVMain
            Case fAlign.Type_MonNum.Mon2 : vMon = mVMon2
            Case fAlign.Type_MonNum.Mon3 : vMon = mVMon3
            Case Else
                Exit Sub
        End Select
        With vMon
            .View_Scaling = scaling
            .View_Offset = offset
        End With

    End Sub

    ''' <summary>
    ''' CurrentSlide reloads the slide kept in AlignMon the same way the session's end does; an
    ''' unlisted value does nothing.
    ''' </summary>
    Private Sub mfAlign__ChangeSlide(ByVal SlideType As fAlign.Type_Slide) Handles mfAlign.a_ChangeSlide
        Select Case SlideType
            Case fAlign.Type_Slide.Align
                mVManager.imgLoadAlign(False)
                mVManager.imgShow()
            Case fAlign.Type_Slide.AlignTwin
                mVManager.imgLoadAlign(True)
                mVManager.imgShow()
            Case fAlign.Type_Slide.CurrentSlide
                mVManager.imgLoadTwin(mImageFile, PresData.a_EVBEVELType.File_IsStereoImage(mImageFile))
                mVManager.imgShow()
        End Select
    End Sub

    ''' <summary>
    ''' View returns the monitor to its default as mudtProps holds it now, so a default changed
    ''' while the monitor was blanked is used; unknown values change nothing.
    ''' </summary>
    Private Sub mfAlign__ChangeAlignView(ByVal MonNum As fAlign.Type_MonNum, ByVal AlignView As fAlign.Type_AlignView) Handles mfAlign.a_ChangeAlignView
        Dim vMon As View3D
        Dim DefaultView As PresData.a_EVBEVELType.ViewTypes

        Select Case MonNum
            Case fAlign.Type_MonNum.Main
                vMon = mVMain
                DefaultView = mudtProps.apMain.DefaultView
            Case fAlign.Type_MonNum.Mon2
                vMon = mVMon2
                DefaultView = mudtProps.apMon2.DefaultView
            Case fAlign.Type_MonNum.Mon3
                vMon = mVMon3
                DefaultView = mudtProps.apMon3.DefaultView
            Case Else : Exit Sub
        End Select
        Select Case AlignView
            Case fAlign.Type_AlignView.View : vMon.ViewType = DefaultView
            Case fAlign.Type_AlignView.Blank_Black : vMon.ViewType = PresData.a_EVBEVELType.ViewTypes.Blank_Black
            Case fAlign.Type_AlignView.Blank_White : vMon.ViewType = PresData.a_EVBEVELType.ViewTypes.Blank_White
        End Select
    End Sub

    ''' <summary>
    ''' For Main, the preview's view type follows the new default. A blanked monitor keeps its blank
    ''' and picks up the new default when View is chosen or the session ends.
    ''' </summary>
    Private Sub mfAlign_ChangeDefaultView(ByVal MonNum As fAlign.Type_MonNum, ByVal DefaultView As PresData.a_EVBEVELType.ViewTypes) Handles mfAlign.a_ChangeDefaultView
        Dim vMon As View3D
        Select Case MonNum
            Case fAlign.Type_MonNum.Main
                vMon = mVMain
                mudtProps.apMain.DefaultView = DefaultView
                mVManager.ViewType(PresData.a_EVBEVELType.Type_Monitor.Preview) = DefaultView
            Case fAlign.Type_MonNum.Mon2
                vMon = mVMon2
                mudtProps.apMon2.DefaultView = DefaultView
            Case fAlign.Type_MonNum.Mon3
                vMon = mVMon3
                mudtProps.apMon3.DefaultView = DefaultView
            Case Else : Exit Sub
        End Select
        If PresData.a_EVBEVELType.IsViewTypeBlank(vMon.ViewType) Then Exit Sub
        vMon.ViewType = DefaultView
    End Sub

    ''' <summary>
    ''' Writes each monitor's offset and scaling into the slide show's settings file, under the keys
    ''' MonAdjust_Load reads at start when Monitor Adjust is included. The file name has no folder,
    ''' so it resolves against the current working directory. Any read or write failure is ignored.
    ''' </summary>
    Private Sub mfAlign__Save() Handles mfAlign.a_Save
        ' State.xml_Save loads the file (or starts an empty Configuration root), lets
        ' MonAdjust_Save write into it, rewrites it indented and closes the writer even when the
        ' write fails; a failure is ignored here.
        State.xml_Save("SlideShow3DP.config", AddressOf mVManager.MonAdjust_Save)
    End Sub

    ''' <summary>
    ''' Only the live visibility changes; apMain.flgDisabled still holds the state that AlignMon
    ''' restores.
    ''' </summary>
    Private Sub mfAlign__MainVisible(ByVal AsVisible As Boolean) Handles mfAlign.a_MainVisible
        mVManager.mon_Visible(PresData.a_EVBEVELType.Type_Monitor.Main) = AsVisible
    End Sub

#End Region
End Class
