Imports System.Windows.Forms

Namespace belleroLib
Partial Public Class cViewType
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        init()

    End Sub

#End Region

    ''' <summary>
    ''' This holds the anaglyph variant to reuse when the anaglyph button or the title item is
    ''' clicked.
    ''' </summary>
    Private Structure ViewTypeProps
        Dim View_AnaglyphType As PresData.a_EVBEVELType.ViewTypes
    End Structure

    Private mudtProps As ViewTypeProps
    Private mVSelected As PresData.a_EVBEVELType.ViewTypes
    Private mVTypes() As PresData.a_EVBEVELType.ViewTypes

    '-------------------------------------------
    ' Event:            vt_ViewSelected
    ' Purpose:          It is called when a View is selected.
    ' Parameters:       vType-View type selected.
    '-------------------------------------------
    Public Event vt_ViewSelected(ByVal vType As PresData.a_EVBEVELType.ViewTypes)

    ''' <summary>
    ''' The constructor calls this. It sets the button tags that map buttons to view types, and it
    ''' starts with no view selected.
    ''' </summary>
    Public Sub init()
        '? must be set here. It cannot be initialized in the instant of declaration, since it
        '  uses itself. This generates infinit recursion.
        mVSelected = PresData.a_EVBEVELType.ViewTypes.None

        ViewBtn_Left.Tag = PresData.a_EVBEVELType.ViewTypes.Left
        ViewBtn_Cross.Tag = PresData.a_EVBEVELType.ViewTypes.CrossEye
        ViewBtn_Parallel.Tag = PresData.a_EVBEVELType.ViewTypes.Parallel
        ViewBtn_Right.Tag = PresData.a_EVBEVELType.ViewTypes.Right

        mnuAna_RBColor.Checked = True
        ' RB Color is the default variant. It is what the anaglyph button selects until a menu
        ' item changes it.
        mudtProps.View_AnaglyphType = PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor
        ViewBtn_Anaglyph.ToolTipText = PresData.a_EVBEVELType.ViewName( _
                                                    PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor)

    End Sub

    '------------------------------------------------------------------------------------
    ' Procedure:    vTypeBtn
    ' Description:  This function returns the toolbar button that contains the View Type.
    ' Parameters:   vType - View type.
    ' Returns:      Toolbar button container of the View Type.
    ' Throws:       None.
    '------------------------------------------------------------------------------------
    Private Function vTypeBtn(ByVal vType As PresData.a_EVBEVELType.ViewTypes) As ToolBarButton
        Dim mTBB As ToolBarButton
        If PresData.a_EVBEVELType.IsViewAnaglyph(vType) Then Return ViewBtn_Anaglyph
        For Each mTBB In ViewToolbar.Buttons
            ' The anaglyph button has no Tag, and CInt of Nothing gives 0. Anaglyph view types
            ' are mapped to that button above.
            If CInt(mTBB.Tag) = vType Then
                Return mTBB
            End If
        Next
        Return Nothing
    End Function

    Private Sub ViewToolbar_ButtonClick(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
        Handles ViewToolbar.ButtonClick
        Dim vType As PresData.a_EVBEVELType.ViewTypes

        ' A click on the anaglyph button itself, not its arrow, selects the last remembered
        ' anaglyph variant.
        If e.Button Is ViewBtn_Anaglyph Then
            ' If the Anaglyph Button is selected, then the View type contained in the
            ' The dropdownbutton is selected. Not the first entry that holds the title.
            vType = mudtProps.View_AnaglyphType
        Else
            ' The View type associated to the button.
            vType = CType(e.Button.Tag, PresData.a_EVBEVELType.ViewTypes)
        End If

        ' Changes the View by pushing the button.
        _SelectedView_Set(vType)
    End Sub

    ''' <summary>
    ''' The title item has no variant of its own, so it reselects the remembered one.
    ''' </summary>
    Private Sub mnuAna_Title_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles mnuAna_Title.Click
        'Changes View by checking the activated one.
        _SelectedView_Set(mudtProps.View_AnaglyphType)
    End Sub
    Private Sub mnuAna_RBGrey_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles mnuAna_RBGrey.Click
        _SelectedView_Set(PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBGrey)
    End Sub
    Private Sub mnuAna_RBColor_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles mnuAna_RBColor.Click
        _SelectedView_Set(PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor)
    End Sub
    Private Sub mnuAna_RBTrueColor_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles mnuAna_RBTrueColor.Click
        _SelectedView_Set(PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor)
    End Sub

    '------------------------------------------------------------------------------------
    ' Procedure:    _SelectedView_Set
    ' Description:  This procedure changes the selected View.
    ' Parameters:   vType - View type.
    ' Returns:      None.
    ' Throws:       None.
    '------------------------------------------------------------------------------------
    Private Sub _SelectedView_Set(ByVal vType As PresData.a_EVBEVELType.ViewTypes)

        ' The property is set before the event is raised, so a handler that reads vt_SelectedView
        ' sees the new view. The event is raised even when the view did not change.
        vt_SelectedView = vType
        RaiseEvent vt_ViewSelected(vType)
    End Sub

    '------------------------------------------------------------------------------------
    ' Procedure:    vt_SelectedView
    ' Description:  This property changes the selected View.
    ' Parameters:   vType - View type.
    ' Returns:      View type or None if not selected.
    ' Throws:       None.
    '------------------------------------------------------------------------------------
    Public Property vt_SelectedView() As PresData.a_EVBEVELType.ViewTypes
        Get
            Return mVSelected
        End Get
        Set(ByVal Value As PresData.a_EVBEVELType.ViewTypes)

            ' Setting the current view again returns here, so push and check states are not
            ' redone. Setting None right after init also does nothing.
            If Value = mVSelected Then
                Exit Property
            End If

            ' Anaglyph group
            If PresData.a_EVBEVELType.IsViewAnaglyph(Value) Then
                ' Anaglyph group
                mudtProps.View_AnaglyphType = Value

                ' Pushes and unpushes appropriately to leave the correct checking state.
                mnuAna_RBGrey.Checked = False
                mnuAna_RBColor.Checked = False
                mnuAna_RBTrueColor.Checked = False
                Select Case Value
                    Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBGrey
                        mnuAna_RBGrey.Checked = True

                    Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor
                        mnuAna_RBColor.Checked = True

                    Case PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor
                        mnuAna_RBTrueColor.Checked = True

                End Select

                ' Stops pushing buttons by Non-anaglyph views
                Dim mTBB As ToolBarButton
                ' This clears every button, including the anaglyph one, which is then pushed again
                ' below.
                For Each mTBB In ViewToolbar.Buttons
                    mTBB.Pushed = False
                Next

                ViewBtn_Anaglyph.Pushed = True
                ' The tooltip names the active anaglyph variant, so the button shows which one a
                ' plain click will select.
                ViewBtn_Anaglyph.ToolTipText = PresData.a_EVBEVELType.ViewName(Value)

            Else
                ' Not anaglyph
                For Each mTBB As ToolBarButton In ViewToolbar.Buttons
                    ' Pushes the selected button.
                    If CInt(mTBB.Tag) = Value Then
                        mTBB.Pushed = True
                    Else
                        mTBB.Pushed = False
                    End If
                Next
            End If
            mVSelected = Value
        End Set
    End Property

    '------------------------------------------------------------------------------------
    ' Procedure:    vt_VisibleBtn
    ' Description:  This property defines if a View type toolbar button is visible.
    '               The indexer retrieves the 'visible' property of a specific View 
    '               type toolbar button.
    ' Parameters:   vType - View type.
    ' Returns:      True if Visible. False if not.
    ' Throws:       None.
    '------------------------------------------------------------------------------------
    Default Public Property vt_VisibleBtn(ByVal vType As PresData.a_EVBEVELType.ViewTypes) _
                                                                                    As Boolean
        Get

            Dim tb As ToolBarButton
            tb = vTypeBtn(vType)
            ' An unknown view type is reported as hidden.
            If tb Is Nothing Then Return False
            Return tb.Visible
        End Get

        Set(ByVal Value As Boolean)

            Dim tb As ToolBarButton
            tb = vTypeBtn(vType)
            ' An unknown view type is ignored when setting visibility.
            If tb Is Nothing Then Exit Property
            tb.Visible = Value

        End Set
    End Property

    '------------------------------------------------------------------------------------
    ' Procedure:    vt_ActiveViewTypes
    ' Description:  This property returns the list of Visible View Types. It sets the
    '               visibility of the toobar buttons according to the View Types. 
    ' Parameters:   arrVTypes() - It is an array containing the list of Visible View
    '                           types.
    ' Returns:      The Array of View types.
    ' Throws:       None.
    '------------------------------------------------------------------------------------
    Public Property vt_ActiveViewTypes() As PresData.a_EVBEVELType.ViewTypes()
        Get

            Dim maxVT As Integer, ivTypes As Integer
            maxVT = ViewToolbar.Buttons.Count - 1
            ' The array is sized to the number of buttons (five) as an upper bound. It is trimmed
            ' after the loop.
            Dim retVTypes(maxVT) As PresData.a_EVBEVELType.ViewTypes

            Dim indice As Integer, mTBB As ToolBarButton, vtButton As PresData.a_EVBEVELType.ViewTypes
            For indice = 0 To maxVT
                mTBB = ViewToolbar.Buttons(indice)
                If mTBB.Visible Then
                    ' The anaglyph button has no Tag, so it is read as the view type of value
                    ' zero. It is left out only when None has that value.
                    vtButton = CType(mTBB.Tag, PresData.a_EVBEVELType.ViewTypes)
                    If vtButton <> PresData.a_EVBEVELType.ViewTypes.None Then
                        retVTypes(ivTypes) = vtButton
                        ivTypes += 1
                    End If
                End If
            Next
            ' If no visible button has a usable view type, ivTypes is 0 and this leaves an empty
            ' array.
            ReDim Preserve retVTypes(ivTypes - 1)

            Return retVTypes
        End Get

        Set(ByVal Value As PresData.a_EVBEVELType.ViewTypes())
            Dim mTBB As ToolBarButton
            Dim blnShow As Boolean
            For Each mTBB In ViewToolbar.Buttons
                ' The anaglyph button is always shown, whatever Value holds. If Value is Nothing,
                ' the loop below throws for the other buttons.
                If mTBB Is ViewBtn_Anaglyph Then
                    blnShow = True
                Else
                    For Each vT As PresData.a_EVBEVELType.ViewTypes In Value
                        If vT = CType(mTBB.Tag, PresData.a_EVBEVELType.ViewTypes) Then
                            blnShow = True
                            Exit For
                        End If
                    Next
                End If

                mTBB.Visible = blnShow
                ' blnShow is shared across buttons, so it must be reset before the next one.
                blnShow = False
            Next
        End Set
    End Property

    ''' <summary>
    ''' This returns False without calling the base class, so no dialog key is handled here.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean

    End Function
End Class
End Namespace
