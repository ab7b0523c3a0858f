' Keeps the alignment settings of three targets (Main, Mon2, Mon3) in step with a form's controls
' and reports changes through public events. Init tags every per-target control with its target
' and option and attaches shared handlers, so one handler serves all three targets by reading
' Tags. User input goes from those handlers into the private *_Set functions, which update
' mAlignMain, mAlignMon2 or mAlignMon3, set the matching controls and raise events. While a setter
' moves controls it clears mflgUpdate so the handlers ignore those echoes. When values come from
' outside, mflgEvents is cleared so nothing is raised back to the caller.
Option Strict On
Option Explicit On 

Partial Public Class fAlign
    Inherits System.Windows.Forms.Form

#Region "Subs"

    ''' <summary>
    ''' Stores the three props first, then sets Tags and attaches handlers. The dynamically attached
    ''' handlers therefore do not exist yet while the assignments move controls. mflgUpdate and
    ''' mflgEvents are set True only at the end, so later user input is acted on.
    ''' </summary>
    Private Sub Init(ByVal main_AlignProps As Type_AlignProps, ByVal mon2_AlignProps As Type_AlignProps, ByVal mon3_AlignProps As Type_AlignProps)

        AlignProps(Type_MonNum.Main) = main_AlignProps
        AlignProps(Type_MonNum.Mon2) = mon2_AlignProps
        AlignProps(Type_MonNum.Mon3) = mon3_AlignProps

        ' The adjust controls are tagged with their Type_Adjust, which Adjust_ValueChanged casts
        ' from nud.Tag.
        Init_Show()
        Init_Adjust()
        Init_View()

        mflgUpdate = True
        mflgEvents = True
    End Sub

#Region "Show Init"

    ''' <summary>
    ''' Each group box gets its target as Tag and each radio button gets its Type_AlignView.
    ''' Show_CheckedChanged reads the target from the button's parent and the option from the
    ''' button.
    ''' </summary>
    Private Sub Init_Show()
        Init_Show_GroupBox(Me.main_Show, Type_MonNum.Main)
        Me.main_Show_View.Tag = Type_AlignView.View
        Me.main_Show_Black.Tag = Type_AlignView.Blank_Black
        Me.main_Show_White.Tag = Type_AlignView.Blank_White
        Init_Show_GroupBox(Me.mon2_Show, Type_MonNum.Mon2)
        Me.mon2_Show_View.Tag = Type_AlignView.View
        Me.mon2_Show_Black.Tag = Type_AlignView.Blank_Black
        Me.mon2_Show_White.Tag = Type_AlignView.Blank_White
        Init_Show_GroupBox(Me.mon3_Show, Type_MonNum.Mon3)
        Me.mon3_Show_View.Tag = Type_AlignView.View
        Me.mon3_Show_Black.Tag = Type_AlignView.Blank_Black
        Me.mon3_Show_White.Tag = Type_AlignView.Blank_White
    End Sub

    ''' <summary>
    ''' Attaches the handler only to radio buttons that sit directly in the group box, because
    ''' Controls is not searched recursively.
    ''' </summary>
    Private Sub Init_Show_GroupBox(ByVal gb As GroupBox, ByVal mon As Type_MonNum)
        gb.Tag = mon
        For Each c As Control In gb.Controls
            If TypeOf c Is RadioButton Then
                AddHandler DirectCast(c, RadioButton).CheckedChanged, AddressOf Show_CheckedChanged
            End If
        Next
    End Sub

#End Region

#Region "Adjust Init"

    ''' <summary>
    ''' The coarse, Fine and XFine spinners of an axis share one Type_Adjust. Whichever spinner
    ''' changes supplies the whole new value for that coordinate.
    ''' </summary>
    Private Sub Init_Adjust()

        Init_Adjust_TabPage(Me.main_spacial, Type_MonNum.Main)
        Me.main_Adjust_OffsetX.Tag = Type_Adjust.OffsetX
        Me.main_Adjust_OffsetX_Fine.Tag = Type_Adjust.OffsetX
        Me.main_Adjust_OffsetY.Tag = Type_Adjust.OffsetY
        Me.main_Adjust_OffsetY_Fine.Tag = Type_Adjust.OffsetY
        Me.main_Adjust_ScaleX.Tag = Type_Adjust.ScaleX
        Me.main_Adjust_ScaleX_Fine.Tag = Type_Adjust.ScaleX
        Me.main_Adjust_ScaleX_XFine.Tag = Type_Adjust.ScaleX
        Me.main_Adjust_ScaleY.Tag = Type_Adjust.ScaleY
        Me.main_Adjust_ScaleY_Fine.Tag = Type_Adjust.ScaleY
        Me.main_Adjust_ScaleY_XFine.Tag = Type_Adjust.ScaleY

        Init_Adjust_TabPage(Me.mon2_spacial, Type_MonNum.Mon2)
        Me.mon2_Adjust_OffsetX.Tag = Type_Adjust.OffsetX
        Me.mon2_Adjust_OffsetX_Fine.Tag = Type_Adjust.OffsetX
        Me.mon2_Adjust_OffsetY.Tag = Type_Adjust.OffsetY
        Me.mon2_Adjust_OffsetY_Fine.Tag = Type_Adjust.OffsetY
        Me.mon2_Adjust_ScaleX.Tag = Type_Adjust.ScaleX
        Me.mon2_Adjust_ScaleX_Fine.Tag = Type_Adjust.ScaleX
        Me.mon2_Adjust_ScaleX_XFine.Tag = Type_Adjust.ScaleX
        Me.mon2_Adjust_ScaleY.Tag = Type_Adjust.ScaleY
        Me.mon2_Adjust_ScaleY_Fine.Tag = Type_Adjust.ScaleY
        Me.mon2_Adjust_ScaleY_XFine.Tag = Type_Adjust.ScaleY

        Init_Adjust_TabPage(Me.mon3_spacial, Type_MonNum.Mon3)
        Me.mon3_Adjust_OffsetX.Tag = Type_Adjust.OffsetX
        Me.mon3_Adjust_OffsetX_Fine.Tag = Type_Adjust.OffsetX
        Me.mon3_Adjust_OffsetY.Tag = Type_Adjust.OffsetY
        Me.mon3_Adjust_OffsetY_Fine.Tag = Type_Adjust.OffsetY
        Me.mon3_Adjust_ScaleX.Tag = Type_Adjust.ScaleX
        Me.mon3_Adjust_ScaleX_Fine.Tag = Type_Adjust.ScaleX
        Me.mon3_Adjust_ScaleX_XFine.Tag = Type_Adjust.ScaleX
        Me.mon3_Adjust_ScaleY.Tag = Type_Adjust.ScaleY
        Me.mon3_Adjust_ScaleY_Fine.Tag = Type_Adjust.ScaleY
        Me.mon3_Adjust_ScaleY_XFine.Tag = Type_Adjust.ScaleY

    End Sub

    ''' <summary>
    ''' Adjust_ValueChanged casts nud.Parent to TabPage, so a spinner works only if it sits directly
    ''' on its tab page.
    ''' </summary>
    Private Sub Init_Adjust_TabPage(ByVal tp As TabPage, ByVal mon As Type_MonNum)
        tp.Tag = mon
        For Each c As Control In tp.Controls
            If TypeOf c Is NumericUpDown Then
                AddHandler DirectCast(c, NumericUpDown).ValueChanged, AddressOf Adjust_ValueChanged
            End If
        Next
    End Sub

#End Region

#Region "View Init"

    ''' <summary>
    ''' The anaglyph button starts tagged Anaglyph_RBColor. The combo box and mirror handlers later
    ''' retag the buttons, so a button's Tag always holds the view type it will apply.
    ''' </summary>
    Private Sub Init_View()

        Init_View(Me.main_view_crosseye, PresData.a_EVBEVELType.ViewTypes.CrossEye)
        Init_View(Me.main_view_parallel, PresData.a_EVBEVELType.ViewTypes.Parallel)
        Init_View(Me.main_view_right, PresData.a_EVBEVELType.ViewTypes.Right)
        Init_View(Me.main_view_left, PresData.a_EVBEVELType.ViewTypes.Left)
        Init_View(Me.main_view_anaglyph, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor)
        Init_View_anaSelect(Me.main_view_anaSelect)
        Me.main_view.Tag = Type_MonNum.Main

        Init_View(Me.mon2_view_crosseye, PresData.a_EVBEVELType.ViewTypes.CrossEye)
        Init_View(Me.mon2_view_parallel, PresData.a_EVBEVELType.ViewTypes.Parallel)
        Init_View(Me.mon2_view_right, PresData.a_EVBEVELType.ViewTypes.Right)
        Init_View(Me.mon2_view_left, PresData.a_EVBEVELType.ViewTypes.Left)
        Init_View(Me.mon2_view_anaglyph, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor)
        Init_View_anaSelect(mon2_view_anaselect)
        Me.mon2_view.Tag = Type_MonNum.Mon2

        Init_View(Me.mon3_view_crosseye, PresData.a_EVBEVELType.ViewTypes.CrossEye)
        Init_View(Me.mon3_view_parallel, PresData.a_EVBEVELType.ViewTypes.Parallel)
        Init_View(Me.mon3_view_right, PresData.a_EVBEVELType.ViewTypes.Right)
        Init_View(Me.mon3_view_left, PresData.a_EVBEVELType.ViewTypes.Left)
        Init_View(Me.mon3_view_anaglyph, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor)
        Init_View_anaSelect(mon3_view_anaselect)
        Me.mon3_view.Tag = Type_MonNum.Mon3

    End Sub

    ''' <summary>
    ''' The Tag carries the view type that view_rbCheckedChanged passes to mon_DefaultView_Set.
    ''' </summary>
    Private Sub Init_View(ByVal rb As RadioButton, ByVal vType As PresData.a_EVBEVELType.ViewTypes)
        rb.Tag = vType
        AddHandler rb.CheckedChanged, AddressOf view_rbCheckedChanged
    End Sub

    ''' <summary>
    ''' The combo shows each entry's Name and returns its Value, a ViewTypes member, as
    ''' SelectedValue. The handler is attached after the data binding, so the initial binding does
    ''' not invoke it.
    ''' </summary>
    Private Sub Init_View_anaSelect(ByVal cb As ComboBox)
        Dim anaglyphChoices As New ArrayList()
        With anaglyphChoices
            .Add(New NumNameValue(1, "anaglyph rbColor", PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor))
            .Add(New NumNameValue(2, "anaglyph rbGrey", PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBGrey))
            .Add(New NumNameValue(3, "anaglyph rbTrueColor", PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor))
        End With

        cb.DataSource = anaglyphChoices
        cb.DisplayMember = "Name"
        cb.ValueMember = "Value"
        AddHandler cb.SelectedValueChanged, AddressOf view_anaSelect_SelectChange

    End Sub

#End Region

    ''' <summary>
    ''' Setting main_ShowCB.Checked raises main_ShowCB_CheckedChanged, which calls back here with
    ''' the same value. The second call changes nothing, so no further event follows.
    ''' </summary>
    Private Sub Enable_mainShow(ByVal flg As Boolean)
        main_Show_View.Enabled = flg
        main_Show_Black.Enabled = flg
        main_Show_White.Enabled = flg
        main_ShowCB.Checked = flg
    End Sub

#End Region

#Region "Form Events"

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Dim flgChanged As Boolean

        ' With mflgEvents cleared, the shown setters that check it raise no per-change events.
        ' Each target then raises one a_Changed.
        mflgEvents = False
        'reset offset/scaling to defaults
        If Me.main_gb.Enabled Then

            ' Only targets whose group box is enabled are reset.
            flgChanged = Me.mon_Offset_Set(Type_MonNum.Main, New Point(0, 0))
            ' Or does not short-circuit, so the scaling reset runs even when the offset reset
            ' already reported a change. For example, offset (5,0) and scaling (1,1) give True Or
            ' False, which is True, and a_Changed is raised.
            flgChanged = (flgChanged Or Me.mon_Scaling_Set(Type_MonNum.Main, New PointF(1.0F, 1.0F)))
            If flgChanged Then RaiseEvent a_Changed(Type_MonNum.Main, mon_Offset(Type_MonNum.Main), mon_Scaling(Type_MonNum.Main))
        End If
        If Me.mon2_gb.Enabled Then

            flgChanged = Me.mon_Offset_Set(Type_MonNum.Mon2, New Point(0, 0))
            flgChanged = (flgChanged Or Me.mon_Scaling_Set(Type_MonNum.Mon2, New PointF(1.0F, 1.0F)))
            If flgChanged Then RaiseEvent a_Changed(Type_MonNum.Mon2, mon_Offset(Type_MonNum.Mon2), mon_Scaling(Type_MonNum.Mon2))
        End If
        If Me.mon3_gb.Enabled Then

            flgChanged = Me.mon_Offset_Set(Type_MonNum.Mon3, New Point(0, 0))
            flgChanged = (flgChanged Or Me.mon_Scaling_Set(Type_MonNum.Mon3, New PointF(1.0F, 1.0F)))
            If flgChanged Then RaiseEvent a_Changed(Type_MonNum.Mon3, mon_Offset(Type_MonNum.Mon3), mon_Scaling(Type_MonNum.Mon3))
        End If
        mflgEvents = True

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The current values are held in the props and on the views; a_Save asks the listener to
        ' keep them. The spinners' Tags keep their Type_Adjust.
        RaiseEvent a_Save()
    End Sub

    Private Sub btnDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDone.Click
        ' The event is raised only when the stored disabled flag and the checkbox hold equal
        ' values, meaning they disagree in sense. For example, flgDisabled True with the box
        ' checked raises a_MainVisible(False).
        If mAlignMain.flgDisabled = main_ShowCB.Checked Then
            RaiseEvent a_MainVisible(Not (mAlignMain.flgDisabled))
        End If
    End Sub

    Private Sub main_ShowCB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles main_ShowCB.CheckedChanged
        ' The enabled state of the three show buttons always follows the checkbox. Only the event
        ' depends on mflgEvents, so programmatic changes stay silent.
        Enable_mainShow(Me.main_ShowCB.Checked)
        If mflgEvents Then RaiseEvent a_MainVisible(Me.main_ShowCB.Checked)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being unchecked and for the one being checked. Only
    ''' the checked one is applied, so each click leads to one mon_AlignView_Set call.
    ''' </summary>
    Private Sub Show_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not mflgUpdate Then Exit Sub
        Dim rb As RadioButton

        rb = DirectCast(sender, RadioButton)
        If rb.Checked Then
            mon_AlignView_Set(CType(rb.Parent.Tag, Type_MonNum), _
                CType(rb.Tag, Type_AlignView))
        End If
    End Sub

    Private Sub Adjust_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not mflgUpdate Then Exit Sub
        Dim nud As NumericUpDown
        Dim flgGood As Boolean
        Dim aType As Type_Adjust
        Dim mon As Type_MonNum
        Dim props As Type_AlignProps

        nud = DirectCast(sender, NumericUpDown)
        ' The option comes from the spinner's Tag and the target from its parent tab page's Tag,
        ' both set in Init_Adjust.
        aType = DirectCast(nud.Tag, Type_Adjust)
        mon = DirectCast(DirectCast(nud.Parent, TabPage).Tag, Type_MonNum)
        props = Me.AlignProps(mon)
        If mon = Type_MonNum.Main Then flgGood = True
        flgGood = True
        Select Case aType

            Case Type_Adjust.OffsetX
                ' Convert.ToInt32 rounds a decimal to the nearest even integer, so 2.5 becomes 2.
                ' The other coordinate is taken unchanged from the stored props.
                If flgGood Then Me.mon_Offset_Set(mon, New Point(Convert.ToInt32(nud.Value), props.Offset.Y))

            Case Type_Adjust.OffsetY
                If flgGood Then Me.mon_Offset_Set(mon, New Point(props.Offset.X, Convert.ToInt32(nud.Value)))

            Case Type_Adjust.ScaleX
                ' Only the edited axis changes. For example, spinner 1.05 with stored scaling
                ' (1.0, 1.2) gives (1.05, 1.2).
                If flgGood Then Me.mon_Scaling_Set(mon, New PointF(Convert.ToSingle(nud.Value), props.Scaling.Y))

            Case Type_Adjust.ScaleY
                If flgGood Then Me.mon_Scaling_Set(mon, New PointF(props.Scaling.X, Convert.ToSingle(nud.Value)))

        End Select

    End Sub

    Private Sub rbAlignView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAlignView.CheckedChanged

        ' As with the other slide buttons, only the newly checked button raises a_ChangeSlide, so
        ' switching fires the event once.
        If rbAlignView.Checked Then
            RaiseEvent a_ChangeSlide(Type_Slide.Align)
        End If

    End Sub

    Private Sub rbSlideView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSlideView.CheckedChanged
        If rbSlideView.Checked Then
            RaiseEvent a_ChangeSlide(Type_Slide.CurrentSlide)
        End If
    End Sub

    Private Sub rbTwinView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTwinView.CheckedChanged
        If rbTwinView.Checked Then
            RaiseEvent a_ChangeSlide(Type_Slide.AlignTwin)
        End If
    End Sub

    ''' <summary>
    ''' Reads the view type from the button's Tag, not from its name, so a button retagged by the
    ''' mirror or anaglyph handlers applies its current variant.
    ''' </summary>
    Private Sub view_rbCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not mflgUpdate Then Exit Sub

        Dim rb As RadioButton
        Dim mon As Type_MonNum

        rb = DirectCast(sender, RadioButton)
        mon = CType(rb.Parent.Tag, Type_MonNum)
        If rb.Checked Then Me.mon_DefaultView_Set(mon, CType(rb.Tag, PresData.a_EVBEVELType.ViewTypes))

    End Sub

    ''' <summary>
    ''' This handler serves the mirror checkboxes of all three targets. It finds its tab page and
    ''' that page's buttons by the name prefix, so page "main_view" must contain "main_view_right"
    ''' and "main_view_left".
    ''' </summary>
    Private Sub main_view_mirror_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles main_view_mirror.CheckedChanged, _
        mon2_view_mirror.CheckedChanged, mon3_view_mirror.CheckedChanged

        Dim cb As CheckBox
        Dim tp As TabPage
        Dim mon As Type_MonNum
        Dim rbR As RadioButton
        Dim rbL As RadioButton

        cb = DirectCast(sender, CheckBox)
        tp = DirectCast(cb.Parent, TabPage)
        mon = CType(tp.Tag, Type_MonNum)
        rbR = DirectCast(tp.Controls(tp.Name & "_right"), RadioButton)
        rbL = DirectCast(tp.Controls(tp.Name & "_left"), RadioButton)

        ' Retagging lets a later click on the right or left button pick the mirrored or plain
        ' variant.
        If cb.Checked Then
            rbR.Tag = PresData.a_EVBEVELType.ViewTypes.RightMirrored
            rbL.Tag = PresData.a_EVBEVELType.ViewTypes.LeftMirrored
        Else
            rbR.Tag = PresData.a_EVBEVELType.ViewTypes.Right
            rbL.Tag = PresData.a_EVBEVELType.ViewTypes.Left
        End If

        ' If a mono view is already selected, the new variant is applied at once. For example,
        ' checking the mirror while Right is selected sets RightMirrored. mon_DefaultView_Set then
        ' sets this checkbox to the value it already has, so no second CheckedChanged follows.
        If rbR.Checked Then
            mon_DefaultView_Set(mon, CType(rbR.Tag, PresData.a_EVBEVELType.ViewTypes))
        ElseIf rbL.Checked Then
            mon_DefaultView_Set(mon, CType(rbL.Tag, PresData.a_EVBEVELType.ViewTypes))
        End If

    End Sub

    ''' <summary>
    ''' The chosen anaglyph type is stored on the page's anaglyph button.
    ''' </summary>
    Private Sub view_anaSelect_SelectChange(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As ComboBox
        Dim tp As TabPage
        Dim mon As Type_MonNum
        Dim rbAna As RadioButton
        Dim vType As PresData.a_EVBEVELType.ViewTypes

        cb = DirectCast(sender, ComboBox)
        tp = DirectCast(cb.Parent, TabPage)
        mon = CType(tp.Tag, Type_MonNum)
        rbAna = DirectCast(tp.Controls(tp.Name & "_anaglyph"), RadioButton)
        vType = CType(cb.SelectedValue, PresData.a_EVBEVELType.ViewTypes)

        rbAna.Tag = vType
        ' If the anaglyph button is already checked, the new type is applied directly. Otherwise
        ' checking it raises view_rbCheckedChanged, which reads the Tag just set and applies the
        ' same type.
        If rbAna.Checked Then
            mon_DefaultView_Set(mon, vType)
        Else
            rbAna.Checked = True
        End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' This is the default property, so an index such as Me(Type_MonNum.Mon2) reads or replaces a
    ''' target's whole props.
    ''' </summary>
    Default Public Property AlignProps(ByVal MonNum As Type_MonNum) As Type_AlignProps
        Get
            Select Case MonNum
                Case Type_MonNum.Main
                    Return mAlignMain
                Case Type_MonNum.Mon2
                    Return mAlignMon2
                Case Type_MonNum.Mon3
                    Return mAlignMon3

            End Select
        End Get
        Set(ByVal value As Type_AlignProps)

            ' The four setters run while the stored field still holds the old props. Each compares
            ' against the old value, updates only what differs and raises events according to
            ' mflgEvents.
            Me.mon_AlignView_Set(MonNum, value.AlignView)
            Me.mon_Offset_Set(MonNum, value.Offset)
            Me.mon_Scaling_Set(MonNum, value.Scaling)
            Me.mon_DefaultView_Set(MonNum, value.DefaultView)

            Select Case MonNum
                Case Type_MonNum.Main
                    ' After the setters, the whole props is replaced, which also brings in fields
                    ' that the setters do not touch, such as flgDisabled.
                    mAlignMain = value
                    Enable_mainShow(Not (value.flgDisabled))
                Case Type_MonNum.Mon2
                    mAlignMon2 = value
                    Me.mon2_Show.Enabled = Not (value.flgDisabled)

                Case Type_MonNum.Mon3
                    mAlignMon3 = value
                    Me.mon3_Show.Enabled = Not (value.flgDisabled)

            End Select
        End Set
    End Property

#End Region

#Region "Getters/Setters"

    ''' <summary>
    ''' Returns True only when the view actually changes. If vType already matches, the function
    ''' ends without a Return and yields False, so no controls change and no event is raised.
    ''' </summary>
    Private Function mon_DefaultView_Set(ByVal MonNum As Type_MonNum, ByVal vType As PresData.a_EVBEVELType.ViewTypes) As Boolean

        Dim props As Type_AlignProps
        Dim tp As TabPage
        Dim rb As RadioButton = Nothing

        props = Me.AlignProps(MonNum)
        ' The props read here is the current value, so the comparison is against the state before
        ' this call.
        If props.DefaultView <> vType Then
            Select Case MonNum
                Case Type_MonNum.Main
                    tp = Me.main_view
                    mAlignMain.DefaultView = vType
                Case Type_MonNum.Mon2
                    tp = Me.mon2_view
                    mAlignMon2.DefaultView = vType
                Case Type_MonNum.Mon3
                    tp = Me.mon3_view
                    mAlignMon3.DefaultView = vType
                Case Else
                    Return False
            End Select
            ' mflgUpdate is cleared so checking a button or the mirror box below does not re-enter
            ' view_rbCheckedChanged.
            mflgUpdate = False
            ' The button is found by the tab page name plus a suffix. Right and RightMirrored
            ' share the "_right" button, and the mirror box is set to match the variant. Left and
            ' LeftMirrored work the same way with "_left".
            If True = PresData.a_EVBEVELType.IsViewAnaglyph(vType) Then
                rb = DirectCast(tp.Controls(String.Concat(tp.Name, "_anaglyph")), RadioButton)
            ElseIf True = PresData.a_EVBEVELType.IsViewTypeMono(vType) Then
                Select Case vType
                    Case PresData.a_EVBEVELType.ViewTypes.Right, PresData.a_EVBEVELType.ViewTypes.RightMirrored
                        rb = DirectCast(tp.Controls(String.Concat(tp.Name, "_right")), RadioButton)
                        DirectCast(tp.Controls(String.Concat(tp.Name, "_mirror")), CheckBox).Checked = vType.Equals(PresData.a_EVBEVELType.ViewTypes.RightMirrored)
                    Case PresData.a_EVBEVELType.ViewTypes.Left, PresData.a_EVBEVELType.ViewTypes.LeftMirrored
                        rb = DirectCast(tp.Controls(String.Concat(tp.Name, "_left")), RadioButton)
                        DirectCast(tp.Controls(String.Concat(tp.Name, "_mirror")), CheckBox).Checked = vType.Equals(PresData.a_EVBEVELType.ViewTypes.LeftMirrored)
                End Select
            ElseIf True = (vType = PresData.a_EVBEVELType.ViewTypes.CrossEye) Then
                rb = DirectCast(tp.Controls(String.Concat(tp.Name, "_crosseye")), RadioButton)
            ElseIf True = (vType = PresData.a_EVBEVELType.ViewTypes.Parallel) Then
                rb = DirectCast(tp.Controls(String.Concat(tp.Name, "_parallel")), RadioButton)
            End If
            ' If no branch matched a button, no button changes but the stored view and the event
            ' still update.
            If rb IsNot Nothing Then rb.Checked = True
            mflgUpdate = True
            If mflgEvents Then RaiseEvent a_ChangeDefaultView(MonNum, vType)
            Return True
        End If
    End Function

    Public Property mon_DefaultView(ByVal MonNum As Type_MonNum) As PresData.a_EVBEVELType.ViewTypes
        Get
            Return Me.AlignProps(MonNum).DefaultView
        End Get
        Set(ByVal value As PresData.a_EVBEVELType.ViewTypes)

            ' Setting the view from outside applies it to the controls without raising
            ' a_ChangeDefaultView. mflgEvents is then set True no matter what it held before.
            mflgEvents = False
            mon_DefaultView_Set(MonNum, value)
            mflgEvents = True

        End Set

    End Property

    ''' <summary>
    ''' Returns True only when the align view changes, following the same compare, sync and notify
    ''' pattern as mon_DefaultView_Set.
    ''' </summary>
    Private Function mon_AlignView_Set(ByVal MonNum As Type_MonNum, ByVal view As Type_AlignView) As Boolean
        Dim props As Type_AlignProps
        Dim gb As GroupBox
        Dim rb As RadioButton
        Dim ctl As Control

        props = Me.AlignProps(MonNum)
        If props.AlignView <> view Then
            Select Case MonNum
                Case Type_MonNum.Main
                    gb = Me.main_Show
                Case Type_MonNum.Mon2
                    gb = Me.mon2_Show
                Case Type_MonNum.Mon3
                    gb = Me.mon3_Show
                Case Else
                    Return False
            End Select
            mflgUpdate = False
            ' Only the radio button whose Tag matches the view is checked. Because the buttons
            ' share the group box, the others are unchecked automatically, and mflgUpdate keeps
            ' Show_CheckedChanged from acting on these changes.
            For Each ctl In gb.Controls
                If TypeOf ctl Is RadioButton Then
                    rb = DirectCast(ctl, RadioButton)
                    If CInt(rb.Tag) = view Then rb.Checked = True
                End If
            Next

            Select Case MonNum
                Case Type_MonNum.Main
                    mAlignMain.AlignView = view
                    ' For Main, the disabled flag is also refreshed from the visibility checkbox
                    ' whenever the align view changes.
                    mAlignMain.flgDisabled = Not (Me.main_ShowCB.Checked)
                Case Type_MonNum.Mon2
                    mAlignMon2.AlignView = view
                Case Type_MonNum.Mon3
                    mAlignMon3.AlignView = view
            End Select

            mflgUpdate = True
            If mflgEvents Then RaiseEvent a_ChangeAlignView(MonNum, view)
            Return True
        End If
    End Function

    Public Property mon_AlignView(ByVal MonNum As Type_MonNum) As Type_AlignView
        Get
            Return Me.AlignProps(MonNum).AlignView
        End Get
        Set(ByVal Value As Type_AlignView)
            ' Applies the value to the controls and stored props without raising
            ' a_ChangeAlignView.
            mflgEvents = False
            mon_AlignView_Set(MonNum, Value)
            mflgEvents = True
        End Set
    End Property
#End Region

#Region "Events"

#Region "Event Definitions"

    ''' <summary>
    ''' a_Save carries no data, so the listener reads the current values through AlignProps or the
    ''' public properties.
    ''' </summary>
    Public Event a_Save As a_SaveEventHandler

    Public Event a_MainVisible As a_MainVisibleEventHandler

    Public Event a_ChangeSlide As a_ChangeSlideEventHandler

    Public Event a_ChangeAlignView As a_ChangeAlignViewEventHandler

    Public Event a_ChangeDefaultView As a_ChangeDefaultViewEventHandler

    ''' <summary>
    ''' Raised by the reset button for each enabled target whose offset or scaling changed. It
    ''' carries the target with its new offset and scaling.
    ''' </summary>
    Public Event a_Changed As a_ChangedEventHandler

#End Region

#End Region

End Class
