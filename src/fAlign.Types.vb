' Declares the public types the alignment dialog shares with its host, along with the code that
' pushes offset and scaling into the dialog. Type_AlignProps is one monitor's alignment record;
' AlignProps_Get fills it from a View3D, and MonAdjust passes three of them to the dialog. The set
' functions compare against Me(MonNum), store into the monitor's record field, update its coarse
' and fine controls and raise a_Changed unless mflgEvents is off. The public properties turn it
' off so that changes pushed from code are not echoed back.
Option Explicit On 

Partial Public Class fAlign
    Inherits System.Windows.Forms.Form

#Region "Public Types"

#Region "Extensions"
    Public Structure Type_AlignProps
        Dim DefaultView As PresData.a_EVBEVELType.ViewTypes
        Dim AlignView As Type_AlignView
        Dim Offset As System.Drawing.Point
        Dim Scaling As System.Drawing.PointF

        ''' <summary>
        ''' AlignProps_Get sets this True when the view is not visible.
        ''' </summary>
        Dim flgDisabled As Boolean
    End Structure
#End Region

#Region "Enums"
    ''' <summary>
    ''' MonAdjust maps Main, Mon2 and Mon3 to its main, second and third monitor views.
    ''' </summary>
    Public Enum Type_MonNum As Integer
        Main
        Mon2
        Mon3
    End Enum
    Private Enum Type_Adjust As Integer
        OffsetX
        OffsetY
        ScaleX
        ScaleY
    End Enum
    Public Enum Type_AlignView
        View
        Blank_White
        Blank_Black
    End Enum
    Public Enum Type_Slide
        Align
        AlignTwin
        CurrentSlide
    End Enum
#End Region

#Region "Delegates"
    Public Delegate Sub a_ChangeDefaultViewEventHandler(ByVal MonNum As Type_MonNum, ByVal DefaultView As PresData.a_EVBEVELType.ViewTypes)
    Public Delegate Sub a_ChangeSlideEventHandler(ByVal SlideType As Type_Slide)
    Public Delegate Sub a_ChangeAlignViewEventHandler(ByVal MonNum As Type_MonNum, ByVal AlignView As Type_AlignView)
    Public Delegate Sub a_MainVisibleEventHandler(ByVal AsVisible As Boolean)
    ''' <summary>
    ''' Carries offset and scaling together; the set functions fill the unchanged half from the
    ''' record as it was before the change.
    ''' </summary>
    Public Delegate Sub a_ChangedEventHandler(ByVal MonNum As Type_MonNum, ByVal offset As Point, ByVal scaling As PointF)
    Public Delegate Sub a_SaveEventHandler()
#End Region
#End Region

#Region "Events"
#End Region

#Region "Fields"

#End Region

#Region "Controls"
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' When set from code, the value reaches the record and controls with mflgEvents False, so no
    ''' a_Changed goes back to the host; mon_Scaling works the same way.
    ''' </summary>
    Public Property mon_Offset(ByVal MonNum As Type_MonNum) As Point
        Get
            Return Me(MonNum).Offset
        End Get
        Set(ByVal Value As Point)
            mflgEvents = False
            mon_Offset_Set(MonNum, Value)
            mflgEvents = True
        End Set
    End Property

    Public Property mon_Scaling(ByVal MonNum As Type_MonNum) As PointF
        Get
            Return Me(MonNum).Scaling
        End Get
        Set(ByVal Value As PointF)
            mflgEvents = False
            mon_Scaling_Set(MonNum, Value)
            mflgEvents = True
        End Set
    End Property
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' AlignView is not set and keeps its first member, View. Example: a hidden view with offset
    ''' (4, -2) gives that offset plus flgDisabled True.
    ''' </summary>
    Public Shared Function AlignProps_Get(ByVal mon As View3D) As Type_AlignProps
        With mon
            AlignProps_Get.Scaling = .View_Scaling
            AlignProps_Get.Offset = .View_Offset
            AlignProps_Get.DefaultView = .ViewType
            AlignProps_Get.flgDisabled = Not .Visible
        End With
    End Function
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Returns True on a change and False, through Exit Function, when the offset already matches.
    ''' Example: Main at (10, 5) set to (12, 5) stores the new offset, writes 12 and 5 into the
    ''' coarse and Fine controls and raises a_Changed(Main, (12, 5), current scaling).
    ''' </summary>
    Private Function mon_Offset_Set(ByVal MonNum As Type_MonNum, ByVal offset As Point) As Boolean
        Dim AProps As Type_AlignProps

        AProps = Me(MonNum)
        If AProps.Offset = offset Then Exit Function

        ' mflgUpdate stays False for as long as the controls are being written.
        mflgUpdate = False
        Select Case MonNum
            Case Type_MonNum.Main
                mAlignMain.Offset = offset
                main_Adjust_OffsetX.Value = offset.X
                main_Adjust_OffsetX_Fine.Value = offset.X
                main_Adjust_OffsetY.Value = offset.Y
                main_Adjust_OffsetY_Fine.Value = offset.Y
            Case Type_MonNum.Mon2
                mAlignMon2.Offset = offset
                mon2_Adjust_OffsetX.Value = offset.X
                mon2_Adjust_OffsetX_Fine.Value = offset.X
                mon2_Adjust_OffsetY.Value = offset.Y
                mon2_Adjust_OffsetY_Fine.Value = offset.Y
            Case Type_MonNum.Mon3
                mAlignMon3.Offset = offset
                mon3_Adjust_OffsetX.Value = offset.X
                mon3_Adjust_OffsetX_Fine.Value = offset.X
                mon3_Adjust_OffsetY.Value = offset.Y
                mon3_Adjust_OffsetY_Fine.Value = offset.Y
        End Select
        mflgUpdate = True

        If mflgEvents Then RaiseEvent a_Changed(MonNum, offset, AProps.Scaling)
        Return True
    End Function

    ''' <summary>
    ''' Same flow as mon_Offset_Set, with coarse, Fine and XFine controls per axis; PointF equality
    ''' compares both components exactly.
    ''' </summary>
    Private Function mon_Scaling_Set(ByVal MonNum As Type_MonNum, ByVal scaling As PointF) As Boolean
        Dim AProps As Type_AlignProps

        AProps = Me(MonNum)
        If AProps.Scaling = scaling Then Exit Function

        mflgUpdate = False
        Select Case MonNum
            Case Type_MonNum.Main
                mAlignMain.Scaling = scaling
                main_Adjust_ScaleX.Value = scaling.X
                main_Adjust_ScaleX_Fine.Value = scaling.X
                main_Adjust_ScaleX_XFine.Value = scaling.X
                main_Adjust_ScaleY.Value = scaling.Y
                main_Adjust_ScaleY_Fine.Value = scaling.Y
                main_Adjust_ScaleY_XFine.Value = scaling.Y
            Case Type_MonNum.Mon2
                mAlignMon2.Scaling = scaling
                mon2_Adjust_ScaleX.Value = scaling.X
                mon2_Adjust_ScaleX_Fine.Value = scaling.X
                mon2_Adjust_ScaleX_XFine.Value = scaling.X
                mon2_Adjust_ScaleY.Value = scaling.Y
                mon2_Adjust_ScaleY_Fine.Value = scaling.Y
                mon2_Adjust_ScaleY_XFine.Value = scaling.Y
            Case Type_MonNum.Mon3
                mAlignMon3.Scaling = scaling
                mon3_Adjust_ScaleX.Value = scaling.X
                mon3_Adjust_ScaleX_Fine.Value = scaling.X
                mon3_Adjust_ScaleX_XFine.Value = scaling.X
                mon3_Adjust_ScaleY.Value = scaling.Y
                mon3_Adjust_ScaleY_Fine.Value = scaling.Y
                mon3_Adjust_ScaleY_XFine.Value = scaling.Y
        End Select
        mflgUpdate = True

        If mflgEvents Then RaiseEvent a_Changed(MonNum, AProps.Offset, scaling)
        Return True
    End Function

    Private Sub mon2_view_crosseye_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles mon2_view_crosseye.CheckedChanged

    End Sub


#End Region

End Class
