' A Windows Forms editor bound to one overlay object. The protected constructor copies the
' overlay's type, name, colors and visibility into the controls, then sets the events flag so that
' later edits are written back. The color buttons open a dialog and push a changed color to both
' the button and the overlay. Name, visibility, arrow shifts of the margin and stereo depth steps
' reach the overlay only while the events flag is set. Derived editors pass their own overlay
' through the protected constructor.
#Region " outOverlay"

Option Strict On
Option Explicit On

Imports oOverlay_Root = outOverlay
Imports oOverlay_Shape = outOverlay_Shape

#End Region

Public Class cOverlay_Root

#Region " Variables"

    Private Structure Props
        Public overlayType As oOverlay_Root.Type_Overlay
    End Structure
    Private mudtprops As Props

    Protected mOverlay As oOverlay_Root
    Private mflgEvents As Boolean

#End Region

#Region " Init"

    Public Sub New()

        ' Passing Nothing skips Init, so mOverlay stays Nothing and the events flag stays False,
        ' leaving the handlers that check the flag inert.
        Me.New(Nothing)

    End Sub

    Protected Sub New(ByVal outOverlay As oOverlay_Root)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        If Not outOverlay Is Nothing Then Init(outOverlay)

    End Sub

    Private Sub Init(ByVal outOverlay As oOverlay_Root)

        Me.mOverlay = outOverlay
        With mOverlay

            mudtprops.overlayType = .overlayType
            Me.oType.Text = .overlayType.ToString()
            Me.oNameTB.Text = .name
            Me.oForeColorBtn.BackColor = .foreColor
            Me.oBackColorBtn.BackColor = .BackColor
            Me.oVisibleCK.Checked = .visible

        End With

        ' The flag is set last because assigning the name text and the checkbox above raises
        ' TextChanged and CheckedChanged. With the flag still False, those handlers do not write
        ' the just-loaded values back into the overlay.
        Me.mflgEvents = True

    End Sub

#End Region

#Region " Properties"

    Public ReadOnly Property a_OverlayType() As outOverlay.Type_Overlay
        Get
            Return mudtprops.overlayType
        End Get
    End Property

    Public Property flgEvents() As Boolean
        Get
            Return mflgEvents
        End Get
        Set(ByVal Value As Boolean)
            mflgEvents = Value
        End Set
    End Property

#End Region

#Region " Item Events"

    Private Sub oForeColorBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oForeColorBtn.Click

        Dim odlg As New ColorDialog
        odlg.Color = Me.oForeColorBtn.BackColor
        ' The dialog starts from the button's current color. The overlay changes only on OK, with
        ' an overlay attached, and when the color differs from the stored one. The dialog is
        ' disposed whatever the outcome.
        If odlg.ShowDialog() = DialogResult.OK AndAlso Not mOverlay Is Nothing AndAlso odlg.Color <> mOverlay.foreColor Then

            Me.oForeColorBtn.BackColor = odlg.Color
            mOverlay.foreColor = odlg.Color

        End If
        odlg.Dispose()

    End Sub

    Private Sub oBackColorBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oBackColorBtn.Click

        Dim odlg As New ColorDialog
        odlg.Color = Me.oBackColorBtn.BackColor
        If odlg.ShowDialog() = DialogResult.OK AndAlso Not mOverlay Is Nothing AndAlso odlg.Color <> mOverlay.BackColor Then

            Me.oBackColorBtn.BackColor = odlg.Color
            mOverlay.BackColor = odlg.Color

        End If
        odlg.Dispose()

    End Sub

    Private Sub oNameTB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles oNameTB.TextChanged

        If Me.mflgEvents Then Me.mOverlay.name = oNameTB.Text

    End Sub

    Private Sub oVisibleCK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oVisibleCK.CheckedChanged

        If Me.mflgEvents Then Me.mOverlay.visible = Me.oVisibleCK.Checked

    End Sub

#End Region

#Region " Spacial"

    ''' <summary>
    ''' One press of an arrow moves the overlay's rectangle (through its margin) or changes its
    ''' stereo depth shift by this much, in the units the overlay is drawn in.
    ''' </summary>
    Private Const ShiftStep As Single = 10.0F

    Private Sub oShiftXY_a_ShiftClick(ByVal sender As Object, ByVal e As cShiftEventArgs) Handles oShiftXY.a_ShiftClick

        If Not Me.mflgEvents Then Exit Sub
        ' The margin is cloned, shifted and assigned back whole, so the overlay receives a Margin
        ' property set. For example, a left press moves x by -10 and leaves y unchanged.
        Dim objMargin As out_Margin = mOverlay.Margin.Clone
        Select Case e.shiftType
            Case cShiftEventArgs.type_shift.left : objMargin.Shift(-ShiftStep, 0)
            Case cShiftEventArgs.type_shift.right : objMargin.Shift(ShiftStep, 0)
            Case cShiftEventArgs.type_shift.up : objMargin.Shift(0, -ShiftStep)
            Case cShiftEventArgs.type_shift.down : objMargin.Shift(0, ShiftStep)
        End Select
        mOverlay.Margin = objMargin

    End Sub

    Private Sub oShiftZ_left_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oShiftZ_left.Click

        ' Each click moves stereo_shiftZ by one step; for example, 0 becomes -10.
        If Me.mflgEvents Then mOverlay.stereo_shiftZ -= ShiftStep

    End Sub

    Private Sub oShiftZ_right_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oShiftZ_right.Click

        If Me.mflgEvents Then mOverlay.stereo_shiftZ += ShiftStep

    End Sub

#End Region

End Class
