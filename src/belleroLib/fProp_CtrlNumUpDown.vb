' Extends NumericUpDown so that its value is compared against a baseline kept in Tag. Values that
' differ are shown in red, marked dirty and reported to an optional parent. CtrlDataLoad sets the
' baseline and the value together, CtrlApply adopts the current value as the baseline, and
' CtrlReset returns to it. Every value change, whether from the user, the linked scroll bar or
' code, ends in CtrlValueChanged. That method also copies the value to the scroll bar and forwards
' the change as a difference to a matched control.
Imports System.Windows.Forms
Imports belleroLib

Namespace belleroLib

Public Class fProp_CtrlNumUpDown
    Inherits NumericUpDown
    Implements fProp_iCtrl

    ''' <summary>
    ''' Value is the last value seen by CtrlValueChanged, from which the difference sent to the
    ''' matched control is computed; flgMatchChange turns that forwarding on.
    ''' </summary>
    Private Structure NumUpDownProps
        Dim Value As Decimal
        Dim flgMatchChange As Boolean
    End Structure

    Private mudtprops As NumUpDownProps 'current value
    Private mParent As fProp_iCtrlParent = Nothing
    Private WithEvents mScrollLink As ScrollBar
    Private mCtrlMatch As fProp_iCtrl = Nothing
    Private mflgValueDirty As Boolean
    Private mflgChild As Boolean
    Private mflgScrollLink As Boolean
    Private mflgCtrlMatch As Boolean
    Private mflgDataLoading As Boolean


    Public Sub CtrlLinkToScroll(ByRef scroll As ScrollBar) _
      Implements fProp_iCtrl.CtrlLinkToScroll
        mScrollLink = scroll
        mflgScrollLink = True

    End Sub

    ''' <summary>
    ''' The scroll bar's value goes through CtrlSetValue, so it is clamped to this control's range.
    ''' </summary>
    Private Sub mScrollLink_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mScrollLink.ValueChanged
        CtrlSetValue(mScrollLink.Value)
    End Sub

    Public Shadows Property Value() As Decimal
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As Decimal)
            CtrlSetValue(value)
        End Set
    End Property

    Protected Overrides Sub OnValidated(ByVal e As System.EventArgs)
        CtrlValueChanged()
        MyBase.OnValidated(e)
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal e As System.EventArgs)
        CtrlValueChanged()
        MyBase.OnValueChanged(e)
    End Sub

    Private Sub CtrlValueChanged()


        If MyBase.Value = CDec(Tag) Then
            ForeColor = SystemColors.WindowText
            mflgValueDirty = False
        Else
            ForeColor = Color.Red
            mflgValueDirty = True
        End If

        If mflgScrollLink Then
            mScrollLink.Value = MyBase.Value
        End If
        ' The matched control is flagged as loading while it takes the difference, so its own
        ' CtrlValueChanged does not forward it back here. Going from 10 to 12 calls
        ' CtrlValueChangeBy(2) on it, and loaded values are never forwarded.
        If mflgCtrlMatch And (Not mflgDataLoading) Then
            If mudtprops.flgMatchChange Then
                mCtrlMatch.CtrlIsDataLoading = True
                mCtrlMatch.CtrlValueChangeBy(MyBase.Value - mudtprops.Value)
                mCtrlMatch.CtrlIsDataLoading = False
            End If
        End If

        ' Updated even while loading, so a loaded jump is not sent later as a difference.
        mudtprops.Value = MyBase.Value

        If mParent IsNot Nothing Then
            mParent.ChangedDataDirty(mflgValueDirty)
        End If

    End Sub


    Sub CtrlSetParent(ByRef CtrlParent As fProp_iCtrlParent) Implements fProp_iCtrl.CtrlSetParent
        If CtrlParent Is Nothing Then
            mParent = Nothing
            mflgChild = False
        Else
            mParent = CtrlParent
            mflgChild = True
        End If
    End Sub

    Sub CtrlSetMatch(ByRef CtrlMatch As fProp_iCtrl) Implements fProp_iCtrl.CtrlSetMatch

        If CtrlMatch Is Nothing Then

            mCtrlMatch = Nothing
            mflgCtrlMatch = False

        Else

            mCtrlMatch = CtrlMatch
            mflgCtrlMatch = True

        End If

    End Sub

    Public ReadOnly Property CtrlName() As String Implements fProp_iCtrl.CtrlName
        Get
            Return MyBase.Name
        End Get
    End Property

    Public ReadOnly Property CrtlIsValueDirty() As Boolean Implements fProp_iCtrl.CrtlIsValueDirty
        Get
            Return mflgValueDirty
        End Get
    End Property

    Public Property CtrlIsChangeMatched() As Boolean Implements fProp_iCtrl.CtrlIsChangeMatched
        Get
            Return mudtprops.flgMatchChange
        End Get
        Set(ByVal value As Boolean)
            mudtprops.flgMatchChange = value
        End Set
    End Property

    Public Property CtrlIsDataLoading() As Boolean Implements fProp_iCtrl.CtrlIsDataLoading
        Get
            Return mflgDataLoading
        End Get
        Set(ByVal value As Boolean)
            mflgDataLoading = value
        End Set
    End Property

    Public Sub CtrlDataLoad(ByVal value As Decimal) Implements fProp_iCtrl.CtrlDataLoad
        mflgDataLoading = True
        Tag = value
        MyBase.Value = value
        ' An unchanged value raises no ValueChanged, so the dirty state is checked here too.
        CtrlValueChanged()
        mflgDataLoading = False
    End Sub


    ''' <summary>
    ''' Clamps first: with a range of 0 to 100, 150 becomes 100. Assigning MyBase.Value raises
    ''' ValueChanged and so runs CtrlValueChanged.
    ''' </summary>
    Public Sub CtrlSetValue(ByVal value As Decimal) Implements fProp_iCtrl.CtrlSetValue

        If value < MyBase.Minimum Then value = MyBase.Minimum
        If value > MyBase.Maximum Then value = MyBase.Maximum

        If (Not (MyBase.Value = value)) Or (Not (CDec(Tag) = value)) Then

            MyBase.Value = value
        End If

    End Sub
    ''' <summary>
    ''' Moves only the baseline and leaves the shown value alone, then rechecks the dirty state
    ''' without forwarding anything to the matched control.
    ''' </summary>
    Public Sub CtrlSetData(ByVal value As Decimal) Implements fProp_iCtrl.CtrlSetData

        If (Not (CDec(Tag) = value)) Then
            mflgDataLoading = True
            Tag = value
            CtrlValueChanged()
            mflgDataLoading = False
        End If

    End Sub


    ''' <summary>
    ''' The sum is clamped by CtrlSetValue: at 95 in a range of 0 to 100, a change of 10 gives 100.
    ''' </summary>
    Public Sub CtrlValueChangeBy(ByVal change As Decimal) _
      Implements fProp_iCtrl.CtrlValueChangeBy

        CtrlSetValue(MyBase.Value + change)


    End Sub

    ''' <summary>
    ''' Restoring the baseline raises ValueChanged, which clears the dirty state.
    ''' </summary>
    Public Sub CtrlReset() Implements fProp_iCtrl.CtrlReset
        If mflgValueDirty Then
            MyBase.Value = CDec(Tag)
        End If
    End Sub

    ''' <summary>
    ''' Taking the current value as the baseline and rechecking leaves the control clean and tells
    ''' the parent.
    ''' </summary>
    Public Sub CtrlApply() Implements fProp_iCtrl.CtrlApply
        If mflgValueDirty Then
            Tag = MyBase.Value
            CtrlValueChanged()
        End If
    End Sub

End Class

End Namespace
