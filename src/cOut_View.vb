''' <summary>
''' Shows one outView's outViewProps in combo boxes and value controls and writes edits back to it.
''' Assigning ov_objView fills the controls through ov_Props_Set, which also keeps a clone that
''' ov_reset restores. While ov_LiveUpdate is true, each control's change handler pushes its one
''' value straight onto the outView. While it is false, edits stay in the controls until ov_apply
''' copies them all at once through ov_Props_Get. ov_Props_Set turns the live flag off while it
''' fills the controls, so loading values does not echo back onto the object.
''' </summary>
Public Class cOut_View
    Private WithEvents mOut As outView

    Public Sub New()
        ' Passing Nothing makes the setter swap in a default outView and disable the panel.
        Me.New(Nothing)
    End Sub

    Public Sub New(ByVal out As outView)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' init has to come after InitializeComponent, because it fills the designer-created lists
        ' that ov_Props_Set later selects from.
        init(out)
    End Sub

    ''' <summary>
    ''' Clone of the props last loaded by ov_Props_Set. ov_reset puts it back onto both the controls
    ''' and the view.
    ''' </summary>
    Private moutReset As outView_props

    Private Sub init(ByVal out As outView)
        'add items into list
        view_type.Items.AddRange([Enum].GetNames(GetType(PresData.a_EVBEVELType.ViewTypes)))
        view_leftRotateFlip.Items.AddRange([Enum].GetNames(GetType(System.Drawing.RotateFlipType)))
        view_rightRotateFlip.Items.AddRange([Enum].GetNames(GetType(System.Drawing.RotateFlipType)))
        view_interpolation.Items.AddRange([Enum].GetNames(GetType(System.Drawing.Drawing2D.InterpolationMode)))

        ' Goes through the property setter, so the controls are loaded and the reset backup is
        ' taken.
        ov_objView = out
    End Sub

    Public Property ov_objView() As outView
        Get
            Return mOut
        End Get
        Set(ByVal value As outView)
            ' After this branch mOut is never Nothing, so the handlers and ov_apply can use it
            ' directly.
            If value Is Nothing Then
                value = New outView
                Me.Enabled = False
            Else
                Me.Enabled = True
            End If

            'set the current type object
            mOut = value
            'cache the props
            ov_Props_Set(value.outViewProps)
        End Set
    End Property

    Private mflgOut As Boolean
    ''' <summary>
    ''' Starts False, so by default edits reach the view only through ov_apply or ov_reset.
    ''' </summary>
    Public Property ov_LiveUpdate() As Boolean
        Get
            Return mflgOut
        End Get
        Set(ByVal value As Boolean)
            mflgOut = value
        End Set
    End Property

    Public Sub ov_reset()
        'public sub
        'sets the props to last loaded state
        ov_Props_Set(moutReset)
        ' ov_Props_Set has just replaced moutReset with a fresh clone, and that clone is the
        ' object handed to the view here.
        mOut.outViewProps = moutReset

    End Sub

    'Apply internal props to current view object
    Public Sub ov_apply()
        'public sub
        'applies props in a separate step
        mOut.outViewProps = ov_Props_Get()
    End Sub

    Public Sub ov_Props_Set(ByVal outProps As outView_props)
        'Presets the control according to the target object
        'mflgOut = false implies this change is not reflected in the parent object
        Dim lastOutState As Boolean = mflgOut
        ' The caller's flag is saved and then restored at the end. Selecting items below raises
        ' the change handlers, and with the flag off they do not write to mOut.
        mflgOut = False

        'load default values
        If outProps Is Nothing Then
            ' With Nothing, the controls show outView_props defaults, and the backup is a clone of
            ' those defaults.
            outProps = New outView_props
        End If

        With outProps
            view_type.SelectedItem = .view_Type.ToString
            view_leftRotateFlip.SelectedItem = .view_leftRotateFlip.ToString
            view_rightRotateFlip.SelectedItem = .view_rightRotateFlip.ToString
            view_crop.m_setValue(.spacial_fracStereoCrop)
            view_shiftX.a_Value = .spacial_fracStereoShift.X
            view_shiftY.a_Value = .spacial_fracStereoShift.Y
            view_septum.a_Value = .spacial_septumWidth
            view_resolutionX.a_Value = .render_Resolution.X
            view_resolutionY.a_Value = .render_Resolution.Y
            view_interpolation.SelectedItem = .render_Interpolation.ToString
        End With

        'take a backup in case of reset
        moutReset = outProps.clone()

        'restore mflgOut
        mflgOut = lastOutState
    End Sub

    ''' <summary>
    ''' The reverse of ov_Props_Set: the controls' values in a new props object.
    ''' </summary>
    Public Function ov_Props_Get() As outView_props
        ' Starts from a fresh object, so any enum field whose list has no selection keeps the
        ' outView_props default.
        Dim outProps As New outView_props
        With outProps
            If view_type.SelectedItem IsNot Nothing Then .view_Type = [Enum].Parse(GetType(PresData.a_EVBEVELType.ViewTypes), view_type.SelectedItem.ToString())
            If view_leftRotateFlip.SelectedItem IsNot Nothing Then .view_leftRotateFlip = [Enum].Parse(GetType(Drawing.RotateFlipType), view_leftRotateFlip.SelectedItem.ToString())
            If view_rightRotateFlip.SelectedItem IsNot Nothing Then .view_rightRotateFlip = [Enum].Parse(GetType(Drawing.RotateFlipType), view_rightRotateFlip.SelectedItem.ToString())
            .spacial_fracStereoCrop = view_crop.m_ToMargin()
            ' Both coordinates come from the controls here. The single-axis handlers below instead
            ' keep the view's other coordinate.
            .spacial_fracStereoShift = New PointF(view_shiftX.a_Value, view_shiftY.a_Value)
            .spacial_septumWidth = view_septum.a_Value
            .render_Resolution = New PointF(view_resolutionX.a_Value, view_resolutionY.a_Value)
            If view_interpolation.SelectedItem IsNot Nothing Then .render_Interpolation = [Enum].Parse(GetType(System.Drawing.Drawing2D.InterpolationMode), view_interpolation.SelectedItem.ToString())
        End With
        Return outProps
    End Function

#Region "set value events"

    ''' <summary>
    ''' Each handler writes only its own field, and only while live update is on. This is how
    ''' per-control changes bypass ov_apply.
    ''' </summary>
    Private Sub view_type_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_type.SelectedValueChanged
        'update value
        'avoids changing parent object if values were reset from backup
        If mflgOut Then
            ' The parsed enum is converted with CInt before it is assigned to the view's property.
            mOut.view_Type = CInt([Enum].Parse(GetType(PresData.a_EVBEVELType.ViewTypes), view_type.SelectedItem.ToString()))
        End If
    End Sub

    Private Sub view_leftRotateFlip_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_leftRotateFlip.SelectedValueChanged
        If mflgOut Then
            mOut.view_leftRotateFlip = CInt([Enum].Parse(GetType(Drawing.RotateFlipType), view_leftRotateFlip.SelectedItem.ToString()))
        End If
    End Sub

    Private Sub view_rightRotateFlip_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_rightRotateFlip.SelectedValueChanged
        If mflgOut Then
            mOut.view_rightRotateFlip = CInt([Enum].Parse(GetType(Drawing.RotateFlipType), view_rightRotateFlip.SelectedItem.ToString()))
        End If
    End Sub

    Private Sub view_crop_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_crop.ValueChanged
        If mflgOut Then
            mOut.spacial_fracStereoCrop = view_crop.m_ToMargin()
        End If
    End Sub

    Private Sub view_shiftX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_shiftX.ValueChanged
        If mflgOut Then
            ' Only X changes, and Y is kept from the view. For example, a shift of (0.1, 0.2) with
            ' X set to 0.3 becomes (0.3, 0.2).
            mOut.spacial_fracStereoShift = New PointF(view_shiftX.a_Value, mOut.spacial_fracStereoShift.Y)
        End If
    End Sub

    Private Sub view_shiftY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_shiftY.ValueChanged
        If mflgOut Then
            ' The mirror of the X handler: the view's current X is kept and only Y is replaced.
            mOut.spacial_fracStereoShift = New PointF(mOut.spacial_fracStereoShift.X, view_shiftY.a_Value)
        End If
    End Sub

    Private Sub view_septum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_septum.ValueChanged
        If mflgOut Then
            mOut.spacial_SeptumWidth = view_septum.a_Value
        End If
    End Sub

    Private Sub view_resolutionX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_resolutionX.ValueChanged
        If mflgOut Then
            ' The same pattern as the shift handlers. A resolution of (1920, 1080) with X set to
            ' 1280 becomes (1280, 1080).
            mOut.render_Resolution = New PointF(view_resolutionX.a_Value, mOut.render_Resolution.Y)
        End If
    End Sub

    Private Sub view_resolutionY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_resolutionY.ValueChanged
        If mflgOut Then
            mOut.render_Resolution = New PointF(mOut.render_Resolution.X, view_resolutionY.a_Value)
        End If
    End Sub

    Private Sub view_interpolation_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles view_interpolation.SelectedValueChanged
        If mflgOut Then
            ' Interpolation follows the same path as the other lists: the selected name is parsed
            ' back to InterpolationMode, then converted with CInt.
            mOut.render_Interpolation = CInt([Enum].Parse(GetType(Drawing.Drawing2D.InterpolationMode), view_interpolation.SelectedItem.ToString()))
        End If
    End Sub

#End Region

End Class
