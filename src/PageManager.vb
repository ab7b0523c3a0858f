''' <summary>
''' Hosts the preparation and print pages inside one tabbed layout form and feeds render progress to
''' the progress window.
''' </summary>
Public Class PageManager
Implements System.IDisposable

    Public Enum Type_PageOut
        Print
        File
    End Enum

    '/ if control is Form then initialise it to parent form taking min size into
    '/ account. Basically set it to behave normally - not displayed as dialog,
    '/ resizeable, etc
    Private Sub init_frm( _
    ByRef frm As System.Windows.Forms.Form, ByRef szMin As System.Drawing.Size)
        ' Grows szMin in place to at least this form's MinimumSize, so calling it for each page
        ' leaves szMin at the largest minimum seen. Layout stays suspended until the constructor
        ' resumes it.
        With frm
            .SuspendLayout()
            .TopLevel = False
            .Dock = DockStyle.Fill
            .FormBorderStyle = FormBorderStyle.None
            .Visible = True

            With .MinimumSize
                If szMin.Height < .Height Then szMin.Height = .Height
                If szMin.Width < .Width Then szMin.Width = .Width
            End With
        End With
    End Sub

    Public Sub New()
        Dim szDLgSize As New Size()

        mPage_Prep = New Page_Prep
        mPage_Print = New Page_Print(mPage_Prep)
        mProgress = New PageProgress

        '// find biggest tab control and set all tabs and overall dlg size to it
        init_frm(mPage_Print, szDLgSize)

        With mPage_Layout
            .SuspendLayout()
            .Visible = True

            ' Tab headers and padding are added to the print page's minimum, e.g. 400 + 60 item
            ' width + 6 padding gives 466.
            szDLgSize.Width += .TabControl.ItemSize.Width
            szDLgSize.Width += .TabControl.Padding.X
            szDLgSize.Height += .TabControl.Padding.Y
            .TabControl.Size = szDLgSize
            ' Hidden again after sizing, since ShowDialog refuses a form that is already visible.
            .Visible = False
        End With

        '// no tab control so set size manually:
        With szDLgSize
            init_frm(mPage_Prep, szDLgSize)
            ' Height becomes at least the prep minimum and then gets that minimum added, e.g. 303
            ' stays 303, then +200 prep, +30, +10 centre panel gives 543.
            .Height += mPage_Prep.MinimumSize.Height    '// page prep height
            .Height += 30                           '// scroll when rendering long display name
            .Width = szDLgSize.Width
            .Height += mPage_Layout.PanelCenter.Height        '// pane for top & bottom to divide
            With mPage_Layout
                .MinimumSize = szDLgSize
                .Size = szDLgSize

                '// add pages to panels on layout form
                .PanelTop.Controls.Add(mPage_Prep)
                .PrintTab.Controls.Add(mPage_Print)
            End With
        End With

        ' Pairs with the SuspendLayout calls in init_frm, so layout runs once, after every size is
        ' set.
        mPage_Prep.ResumeLayout()
        mPage_Print.ResumeLayout()
        mPage_Layout.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Mono's ShowDialog disables every form already open, and here those are the layout itself and
    ''' the two pages shown inside it; they are enabled again once the layout shows.
    ''' </summary>
    Private Sub mPage_Layout_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mPage_Layout.VisibleChanged
        If mPage_Layout.Visible Then
            mPage_Layout.Enabled = True
            mPage_Prep.Enabled = True
            mPage_Print.Enabled = True
        End If
    End Sub

    Private Sub mPage_Print__Cancel() Handles mPage_Print.pp_Cancel
        mPage_Layout.Close()
    End Sub

    ''' <summary>
    ''' Shows the progress window for each printed page and hides it when printing ends (PageNum 0).
    ''' </summary>
    Private Sub mPage_Print__Printing(ByVal PageNum As Integer, ByVal PagesTotal As Integer) Handles mPage_Print.pp_Printing
        If PageNum = 0 Then
            mProgress.Hide()
            Exit Sub
        End If
        With mProgress
            If Not .Visible Then
                .Reset()
                .PrintState = PageProgress.Type_PrintState.Printing
                .Show(mPage_Layout)
            End If
            .PagesTotal = PagesTotal
            .PageNum = PageNum
            .SlidesTotal = mPage_Prep.pp_NumSlidesOnPage(PageNum)
        End With
        ProgressRefresh()
    End Sub

    ''' <summary>
    ''' Refresh repaints the window at once; Mono repaints its labels only when each is updated too.
    ''' </summary>
    Private Sub ProgressRefresh()
        mProgress.Refresh()
        For Each ctrl As Control In mProgress.Controls
            ctrl.Update()
        Next
    End Sub

    Private Sub mPage_Prep__Rendering(ByVal SlideTitle As String, ByVal SlideNum As Integer) Handles mPage_Prep.a_Rendering
        With mProgress
            .SlideNum = SlideNum
            .SlideTitle = SlideTitle
        End With
        ' Repaints at once, so the labels update even while rendering keeps the message loop busy.
        ProgressRefresh()
    End Sub

#Region "Public Access"

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' The layout form owns Page_Prep and Page_Print as child controls and disposes them too.
        mPage_Layout.Dispose()
        mProgress.Dispose()
    End Sub

    ''' <summary>Number of slides in the current file set, handed on to Page_Prep.</summary>
    Public WriteOnly Property NumSlides() As Integer
        Set(ByVal Value As Integer)
            mPage_Prep.pp_NumSlides = Value
        End Set
    End Property

    Public Sub ShowDialog()
        mPage_Layout.ShowDialog()
    End Sub

    Public Sub SelectTab(ByVal PageOutType As Type_PageOut)
        ' Any value other than File selects the print tab.
        If PageOutType = Type_PageOut.File Then
            mPage_Layout.TabControl.SelectedTab = mPage_Layout.FileTab
        Else
            mPage_Layout.TabControl.SelectedTab = mPage_Layout.PrintTab
        End If
    End Sub

#End Region

#Region "Declarations"

    Private WithEvents mPage_Prep As Page_Prep
    Private WithEvents mPage_Print As Page_Print
    Private WithEvents mPage_Layout As New Page_Layout
    Private WithEvents mProgress As PageProgress

#End Region

End Class
