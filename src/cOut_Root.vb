' Edits the layout properties of one outRoot element through form controls: name, size, margin,
' location, background colour, rotate/flip, render unit and scaling. Setting or_objOut loads the
' element's outRootProps into the controls through or_Props_Set, which also keeps a clone for
' or_reset. While or_LiveUpdate is on, each control's change handler writes its one value straight
' to the element. With it off, edits stay in the controls until or_apply copies them all at once
' through or_Props_Get. Option Strict Off lets the Object returned by Enum.Parse be assigned to
' the enum properties without a cast.
Option Strict Off
Option Explicit On 

Imports belleroLib.moStringFuncs

Partial Public Class cOut_Root

#Region " root data "
    ''' <summary>
    ''' The element being edited; it is never Nothing once or_objOut has run, because a Nothing
    ''' value is replaced there.
    ''' </summary>
    Private WithEvents mOut As outRoot
#End Region
#Region " initialization/set "
    Public Sub New()
        ' With no element given, the control starts disabled and bound to a placeholder element.
        Me.New(Nothing)
    End Sub
    Public Sub New(ByVal out As outRoot)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        init(out)
    End Sub
    Private Sub init(ByVal out As outRoot)
        ' The lists hold the enum member names, so a value's ToString selects its item and an
        ' item's text goes back through Enum.Parse.
        root_RotateFlip.Items.AddRange([Enum].GetNames(GetType(System.Drawing.RotateFlipType)))
        root_RenderUnit.Items.AddRange([Enum].GetNames(GetType(System.Drawing.GraphicsUnit)))

        ' This goes through the property rather than the field, so the controls are filled and the
        ' enabled state is set.
        or_objOut = out
    End Sub
#End Region
#Region " outRoot properties "
    Public Property or_objOut() As outRoot
        Get
            Return mOut
        End Get
        Set(ByVal Value As outRoot)
            ' With no element, a fresh outView stands in, so the handlers and or_Props_Get still
            ' have an object to read. The control is disabled so it cannot be edited.
            If Value Is Nothing Then
                Value = New outView
                Me.Enabled = False
            Else
                Me.Enabled = True
            End If

            mOut = Value
            ' Loading does not change live update; it keeps whatever or_LiveUpdate last held.
            or_Props_Set(Value.outRootProps)
        End Set
    End Property
    ''' <summary>
    ''' Clone of the props last loaded by or_Props_Set, which or_reset restores.
    ''' </summary>
    Private moutReset As outRoot_props
    ''' <summary>
    ''' The back colour loaded or picked. The button cannot hold it: with an empty colour it shows
    ''' its parent's.
    ''' </summary>
    Private mBkgColor As Color
    Protected mflgOut As Boolean
    ''' <summary>
    ''' When True, each control change is written to the element at once; when False, only or_apply
    ''' writes.
    ''' </summary>
    Public Property or_LiveUpdate() As Boolean
        Get
            Return mflgOut
        End Get
        Set(ByVal Value As Boolean)
            mflgOut = Value
        End Set
    End Property
    Public Sub or_reset()
        ' The controls are reloaded first, which replaces moutReset with a fresh clone; that clone
        ' is what the element then receives.
        or_Props_Set(moutReset)
        mOut.outRootProps = moutReset
    End Sub
    Public Sub or_apply()
        mOut.outRootProps = or_Props_Get()
    End Sub
    Public Sub or_Props_Set(ByVal outProps As outRoot_props)
        ' Live update is switched off while the controls are filled, so their change handlers do
        ' not write each value back one at a time. It is restored at the end.
        Dim flg As Boolean = mflgOut
        mflgOut = False

        ' A Nothing record is replaced by defaults so the reads below stay valid, and the type box
        ' shows a marker instead of a type.
        If outProps Is Nothing Then
            outProps = New outRoot_props
            root_Type.Text = ">>> out set to nothing <<<"
        Else
            root_Type.Text = outProps.outType.ToString
        End If

        With outProps
            root_Name.Text = .name

            root_Width.a_Value = .Size.Width
            root_Height.a_Value = .Size.Height
            root_Margin.m_setValue(.Margin)

            root_LocX.a_Value = .Loc.X
            root_LocY.a_Value = .Loc.Y

            root_BkgColor.BackColor = .bkgColor
            mBkgColor = .bkgColor
            root_RotateFlip.SelectedItem = .RotateFlip.ToString
            root_RenderUnit.SelectedItem = .render_Unit.ToString
            root_RenderScaling.a_Value = .render_Scaling
        End With

        ' The clone taken after each load is the point or_reset returns to, so every call to this
        ' method moves that point.
        moutReset = outProps.clone
        mflgOut = flg
    End Sub
    ''' <summary>
    ''' The reverse of or_Props_Set: the controls' values in a new props object. The element's type
    ''' and state node and prefix are kept, since the outRootProps setter replaces the whole record.
    ''' </summary>
    Public Function or_Props_Get() As outRoot_props
        Dim outProps As outRoot_props = mOut.outRootProps.clone
        With outProps
            .name = root_Name.Text
            .Size = New SizeF(root_Width.a_Value, root_Height.a_Value)
            .Margin = root_Margin.m_ToMargin()
            .Loc = New PointF(root_LocX.a_Value, root_LocY.a_Value)
            .bkgColor = mBkgColor
            ' A list with nothing selected leaves the cloned value unchanged.
            If root_RotateFlip.SelectedItem IsNot Nothing Then .RotateFlip = System.Enum.Parse(GetType(RotateFlipType), root_RotateFlip.SelectedItem.ToString)
            If root_RenderUnit.SelectedItem IsNot Nothing Then .render_Unit = System.Enum.Parse(GetType(GraphicsUnit), root_RenderUnit.SelectedItem.ToString)
            .render_Scaling = root_RenderScaling.a_Value
        End With
        Return outProps
    End Function
#End Region
#Region " index name "
    Private Sub root_Name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_Name.TextChanged
        ' Every handler has this guard: with live update off, or while or_Props_Set is loading,
        ' the edit stays in the control.
        If mflgOut = False Then Exit Sub
        mOut.name = root_Name.Text
    End Sub
#End Region
#Region " size "
    Private Sub root_Height_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_Height.ValueChanged
        If mflgOut = False Then Exit Sub
        ' Only the height comes from the control; the width is kept from the element. For example,
        ' an element sized 100x50 with the height control at 80 becomes 100x80.
        mOut.Size = New SizeF(mOut.Size.Width, root_Height.a_Value)
    End Sub
    Private Sub root_Width_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_Width.ValueChanged
        If mflgOut = False Then Exit Sub
        mOut.Size = New SizeF(root_Width.a_Value, mOut.Size.Height)
    End Sub
#End Region
#Region " margin "
    Private Sub root_Margin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles root_Margin.ValueChanged
        If mflgOut = False Then Exit Sub
        mOut.Margin = root_Margin.m_ToMargin()
    End Sub
#End Region
#Region " location "
    Private Sub root_LocX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_LocX.ValueChanged
        If mflgOut = False Then Exit Sub
        ' The Y coordinate is kept from the element, so only X changes.
        mOut.Location = New PointF(root_LocX.a_Value, mOut.Location.Y)
    End Sub
    Private Sub root_LocY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_LocY.ValueChanged
        If mflgOut = False Then Exit Sub
        mOut.Location = New PointF(mOut.Location.X, root_LocY.a_Value)
    End Sub
#End Region
#Region " misc "
    Private Sub root_BkgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_BkgColor.Click
        Dim cd As New ColorDialog
        cd.Color = root_BkgColor.BackColor

        ' The dialog opens even with live update off: the picked colour shows on the button and
        ' waits for or_apply, and is only written to the element at once when it is on.
        If cd.ShowDialog() = DialogResult.OK Then
            root_BkgColor.BackColor = cd.Color
            mBkgColor = cd.Color
            If mflgOut = True Then mOut.BackColor = cd.Color
        End If
    End Sub
    Private Sub root_RotateFlip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_RotateFlip.SelectedIndexChanged
        If mflgOut = False Then Exit Sub
        ' The item text is an enum name loaded in init, so Parse maps it back to its value.
        mOut.RotateFlip = System.Enum.Parse(GetType(RotateFlipType), root_RotateFlip.SelectedItem.ToString)
    End Sub
    Private Sub root_RenderUnit_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles root_RenderUnit.SelectedValueChanged
        If mflgOut = False Then Exit Sub
        mOut.render_Unit = System.Enum.Parse(GetType(GraphicsUnit), root_RenderUnit.SelectedItem.ToString)
    End Sub
    Private Sub root_RenderScaling_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles root_RenderScaling.ValueChanged
        If mflgOut = False Then Exit Sub
        ' Only the scaling value is written; the render unit is set separately by its own list.
        mOut.render_Scaling = root_RenderScaling.a_Value
    End Sub
#End Region
End Class
