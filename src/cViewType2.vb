' Provides a toolbar for picking a stereo view type. Each view type is paired with its menu item,
' which gets an icon, a Tag holding the type and a shared click handler. A click stores the type
' through vt_SelectedView, which updates the check marks and the face of the mono or anaglyph
' split button, then raises vt_ViewSelected. The indexer and vt_ActiveViewTypes query the items
' through the same type-to-item map.
Imports PresData

Public Class cViewType2

#Region "Events"
  Public Event vt_ViewSelected(ByVal vType As a_EVBEVELType.ViewTypes)
#End Region

  Private mVSelected As a_EVBEVELType.ViewTypes
  Private mVTypes As Collections.Specialized.ListDictionary

  Public Sub New()
    MyBase.New()
    InitializeComponent()

    ' Starting at None means the first real selection is never rejected by the setter's equality
    ' check.
    mVSelected = a_EVBEVELType.ViewTypes.None
    prepViewTypes()
  End Sub


  Private Sub prepViewTypes()
    ' ListDictionary enumerates in insertion order, so later loops and vt_ActiveViewTypes follow
    ' the order of these Add calls.
    mVTypes = New Collections.Specialized.ListDictionary

    With mVTypes
      ' special
      .Add(a_EVBEVELType.ViewTypes.CrossEye, mnuCrossEye)
      .Add(a_EVBEVELType.ViewTypes.Parallel, mnuParallel)

      ' mono
      .Add(a_EVBEVELType.ViewTypes.Right, mnuMonoRight)
      .Add(a_EVBEVELType.ViewTypes.Left, mnuMonoLeft)
      .Add(a_EVBEVELType.ViewTypes.RightMirrored, mnuMonoRightMirrored)
      .Add(a_EVBEVELType.ViewTypes.LeftMirrored, mnuMonoLeftMirrored)

      ' ana
      .Add(a_EVBEVELType.ViewTypes.Anaglyph_RBColor, mnuAnaRBColor)
      .Add(a_EVBEVELType.ViewTypes.Anaglyph_RBGrey, mnuAnaRBGrey)
      .Add(a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor, mnuAnaRBTrueColor)
    End With

    For Each vType As a_EVBEVELType.ViewTypes In mVTypes.Keys
      prepBtn(CType(mVTypes(vType), ToolStripItem), vType)
    Next

    ' The split-button faces start as Right and Anaglyph_RBColor. They are not keys in mVTypes, so
    ' the indexer and vt_ActiveViewTypes never see them.
    prepBtn(mnuMono, a_EVBEVELType.ViewTypes.Right)
    prepBtn(mnuAna, a_EVBEVELType.ViewTypes.Anaglyph_RBColor)
  End Sub

  ''' <summary>
  ''' Picks the icon for the type. A type not listed here, such as None, matches no case and leaves
  ''' the item unchanged.
  ''' </summary>
  Private Sub prepBtn(ByVal btn As ToolStripItem, ByVal vType As a_EVBEVELType.ViewTypes)
    Select Case vType
      Case a_EVBEVELType.ViewTypes.CrossEye : prepBtn(btn, vType, My.Resources.resViewType.eye_cross)
      Case a_EVBEVELType.ViewTypes.Parallel : prepBtn(btn, vType, My.Resources.resViewType.eye_par)
      Case a_EVBEVELType.ViewTypes.Right : prepBtn(btn, vType, My.Resources.resViewType.eye_right)
      Case a_EVBEVELType.ViewTypes.Left : prepBtn(btn, vType, My.Resources.resViewType.eye_left)
      Case a_EVBEVELType.ViewTypes.RightMirrored : prepBtn(btn, vType, My.Resources.resViewType.eye_right_mirror)
      Case a_EVBEVELType.ViewTypes.LeftMirrored : prepBtn(btn, vType, My.Resources.resViewType.eye_left_mirror)
      Case a_EVBEVELType.ViewTypes.Anaglyph_RBColor : prepBtn(btn, vType, My.Resources.resViewType.AnaRB_color)
      Case a_EVBEVELType.ViewTypes.Anaglyph_RBGrey : prepBtn(btn, vType, My.Resources.resViewType.AnaRB_grey)
      Case a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor : prepBtn(btn, vType, My.Resources.resViewType.AnaRB_truecolor)
    End Select
  End Sub

  Private Sub prepBtn(ByVal btn As ToolStripItem, ByVal vType As a_EVBEVELType.ViewTypes, ByVal bm As Bitmap)
    btn.Image = bm
    btn.Tag = vType
    ' Removing before adding keeps a single handler when an item is prepared again, as the setter
    ' does for the split buttons. Otherwise one click would run btn_Click twice.
    RemoveHandler btn.Click, AddressOf btn_Click
    AddHandler btn.Click, AddressOf btn_Click
    If TypeOf btn Is ToolStripButton Then btn.ToolTipText = a_EVBEVELType.ViewName(vType)
  End Sub

  Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' The Tag was set by prepBtn, so a split-button face selects whichever sub-type it currently
    ' shows.
    _SelectedView_Set(CType(CType(sender, ToolStripItem).Tag, a_EVBEVELType.ViewTypes))
  End Sub

  Private Sub _SelectedView_Set(ByVal vType As a_EVBEVELType.ViewTypes)
    vt_SelectedView = vType
    ' The event is raised even when the setter returned early because the type was already
    ' selected.
    RaiseEvent vt_ViewSelected(vType)
  End Sub

  Public Property vt_SelectedView() As a_EVBEVELType.ViewTypes
    Get
      Return mVSelected
    End Get
    Set(ByVal value As a_EVBEVELType.ViewTypes)
      ' The split-button face is re-prepared only for a mono or anaglyph type it does not already
      ' show. Picking Left, for example, turns mnuMono's icon and Tag into Left.
      If value = mVSelected Then Exit Property

      ' replace buttons
      If a_EVBEVELType.IsViewTypeMono(value) And Not mnuMono.Tag.Equals(value) Then
        ' prep
        prepBtn(mnuMono, value)
      ElseIf a_EVBEVELType.IsViewAnaglyph(value) And Not mnuAna.Tag.Equals(value) Then
        ' prep
        prepBtn(mnuAna, value)
      End If

      ' Only the item whose Tag equals the new type ends up checked, whether it is a top-level
      ' button or a drop-down entry.
      For Each Item As ToolStripItem In ToolStrip.Items
        If TypeOf Item Is ToolStripButton Then
          CType(Item, ToolStripButton).Checked = Item.Tag.Equals(value)
        ElseIf TypeOf Item Is ToolStripSplitButton Then
          For Each subItem As ToolStripMenuItem In CType(Item, ToolStripSplitButton).DropDownItems
            subItem.Checked = subItem.Tag.Equals(value)
          Next
        End If
      Next

      mVSelected = value
    End Set
  End Property

  Default Public Property vt_VisibleBtn(ByVal vType As a_EVBEVELType.ViewTypes) As Boolean
    Get
      ' ListDictionary returns Nothing for an unknown key, so the cast item is Nothing and its
      ' Visible access throws. The Catch turns that into False.
      Try
        Return CType(mVTypes(vType), ToolStripItem).Visible
      Catch Ex As Exception
        Return False
      End Try
    End Get
    Set(ByVal value As Boolean)
      Try
        CType(mVTypes(vType), ToolStripItem).Visible = value
      Catch ex As Exception
      End Try
    End Set
  End Property

  Public Property vt_ActiveViewTypes() As a_EVBEVELType.ViewTypes()
    Get
      ' Sized for every entry, then trimmed. With 9 entries and 3 enabled, i ends at 3 and the
      ' array shrinks to 3 elements. With none enabled, ReDim to -1 yields an empty array.
      Dim activeTypes As a_EVBEVELType.ViewTypes() = New a_EVBEVELType.ViewTypes(mVTypes.Count - 1) {}
      Dim i As Integer = 0

      For Each vType As a_EVBEVELType.ViewTypes In mVTypes.Keys
        If CType(mVTypes(vType), ToolStripItem).Enabled Then
          activeTypes.SetValue(vType, i)
          i = i + 1
        End If
      Next

      ReDim Preserve activeTypes(i - 1)
      Return activeTypes
    End Get

    Set(ByVal value As a_EVBEVELType.ViewTypes())

    End Set
  End Property

  ''' <summary>
  ''' Returning False without calling the base implementation skips the base dialog-key handling and
  ''' reports the key as not processed.
  ''' </summary>
  Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
    Return False
  End Function

End Class
