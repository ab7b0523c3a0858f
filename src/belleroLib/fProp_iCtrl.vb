Namespace belleroLib

''' <summary>
''' A property control that keeps its saved value, can be reset or applied, and reports when it
''' differs from the saved value.
''' </summary>
Public Interface fProp_iCtrl
    ReadOnly Property CtrlName() As String
    ReadOnly Property CrtlIsValueDirty() As Boolean
    Property CtrlIsChangeMatched() As Boolean
    Property CtrlIsDataLoading() As Boolean
    Sub CtrlLinkToScroll(ByRef scroll As ScrollBar)
    Sub CtrlSetParent(ByRef CtrlParent As fProp_iCtrlParent)
    Sub CtrlSetMatch(ByRef CtrlMatch As fProp_iCtrl)
    Sub CtrlDataLoad(ByVal value As Decimal)
    Sub CtrlSetValue(ByVal value As Decimal)
    Sub CtrlSetData(ByVal value As Decimal)
    Sub CtrlValueChangeBy(ByVal change As Decimal)
    Sub CtrlReset()
    Sub CtrlApply()
End Interface

''' <summary>
''' The form or panel that hosts fProp_iCtrl controls and is told when one turns dirty or clean.
''' </summary>
Public Interface fProp_iCtrlParent
    Sub ChangedDataDirty(ByVal flgDirty As Boolean)
End Interface

End Namespace
