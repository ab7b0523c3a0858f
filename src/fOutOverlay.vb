' Edits the overlays of an outView. A combo lists the overlays behind a "--- none ---" placeholder
' at index 0, and the selected overlay gets a type-specific editor control inside panCOverlay
' while panView previews the view. Adding and deleting go through both the combo and the view, so
' the two lists stay matched. The view's Changed event re-renders the bitmap into the view's
' buffer and invalidates the panel, and the panel's Paint draws that buffer. Callers set objView
' and objBM, then read overlays back.
Imports belleroLib

#Region "imports"

#End Region

''' -----------------------------------------------------------------------------
''' Project	 : StereoSlideshow
''' Class	 : fOutOverlay
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' (re)design class
''' </summary>
''' -----------------------------------------------------------------------------
Public Class fOutOverlay

#Region " Types "
    Private Structure outProps
        Dim overlayType As outOverlay.Type_Overlay
        Dim alignment As System.Drawing.ContentAlignment
    End Structure
#End Region

#Region " Declarations "
    ''' <summary>
    ''' Declared WithEvents so that mobjView_Changed follows whichever view is assigned here;
    ''' assigning Nothing on close detaches the handler.
    ''' </summary>
    Private WithEvents mobjView As outView
    ''' <summary>
    ''' Holds the last array passed to the overlays setter; the live list is the combo, which the
    ''' getter reads instead of this field.
    ''' </summary>
    Private mOverlays() As outOverlay
    ''' <summary>
    ''' Holds the source bitmap that is rendered into the view's buffer on every update.
    ''' </summary>
    Private mobjBM As Bitmap_GDI
    ''' <summary>
    ''' Gates UpdateView and becomes True only at the end of Init.
    ''' </summary>
    Private mflgUpdate As Boolean
    Private mudtProps As outProps
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Init()

    End Sub
#Region " Init "
    ''' <summary>
    ''' The view must exist before overlays is assigned and before the type selector is synced, and
    ''' sizing reads panView, so InitializeComponent has to run first.
    ''' </summary>
    Private Sub Init()
        mobjView = New outView()
        With mobjView
            .Size = New SizeF(panView.Width, panView.Height)
        End With
        CViewType.vt_SelectedView = mobjView.view_Type
        ' Leaves only the placeholder in the combo, selected; Nothing is not passed on to the
        ' view.
        overlays = Nothing
        init_cbAddNew()
        mflgUpdate = True
        Me.Update()
    End Sub
    ''' <summary>
    ''' The items are enum values, so btnAddNew_Click can turn the selection straight back into a
    ''' type with CInt.
    ''' </summary>
    Private Sub init_cbAddNew()
        With cbNewOverlay
            .Items.Add(outOverlay.Type_Overlay.label)
            .Items.Add(outOverlay.Type_Overlay.pic)
            .SelectedItem = outOverlay.Type_Overlay.label
        End With
    End Sub
#End Region
#Region " Interfaces "
    Public Property objBM() As Bitmap_GDI
        Get
            Return mobjBM
        End Get
        Set(ByVal Value As Bitmap_GDI)
            mobjBM = Value
            ' Renders immediately, without the mflgUpdate gate that UpdateView uses.
            mobjView.LoadRenderToBuff(mobjBM)
            panView.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' The view the dialog shows and edits, kept by the caller: its overlays are listed, its view
    ''' type is selected and it is sized to the preview panel.
    ''' </summary>
    Public Property objView() As outView
        Get
            Return mobjView
        End Get
        Set(ByVal Value As outView)
            ' The overlays are listed, and handed to the dialog's own view, before the given view
            ' takes its place: handing them to the given view again would subscribe it to their
            ' changes a second time.
            overlays = Value.overlays
            mobjView = Value
            mobjView.Size = New SizeF(panView.Width, panView.Height)
            CViewType.vt_SelectedView = mobjView.view_Type
        End Set
    End Property
    Public Property overlays() As outOverlay()
        Get
            Dim count As Integer
            Dim result() As outOverlay
            Dim i As Integer
            ' Index 0 is the placeholder, so the array has one slot fewer than the combo and item
            ' i+1 goes into slot i; a placeholder plus two overlays gives a two-element array.
            count = cbOverlays.Items.Count - 1
            result = Array.CreateInstance(GetType(outOverlay), count)
            For i = 0 To count - 1
                result.SetValue(cbOverlays.Items.Item(i + 1), i)
            Next
            Return result
        End Get
        Set(ByVal Value As outOverlay())
            mOverlays = Value
            With cbOverlays
                .Items.Clear()
                .Items.Add("--- none ---")
                If Not Value Is Nothing Then
                    .Items.AddRange(Value)
                    ' Only a non-Nothing array reaches the view, so Nothing empties the combo but
                    ' leaves the view's overlays as they were.
                    mobjView.overlays = Value
                End If
                .SelectedIndex = 0
            End With
        End Set
    End Property
    Default Public ReadOnly Property overlay(ByVal ndx As Integer) As outOverlay
        Get
            With cbOverlays.Items
                ' Valid indexes run from 1 to Count-1; index 0 (the placeholder) and any
                ' out-of-range index give Nothing, and overlay_Delete relies on this.
                If ndx < .Count And ndx > 0 Then
                    Return .Item(ndx)
                Else
                    Return Nothing
                End If
            End With
        End Get
    End Property
    Public Property SelectedOverlay() As outOverlay
        Get
            ' The placeholder is no overlay and gives Nothing.
            Return TryCast(cbOverlays.SelectedItem, outOverlay)
        End Get
        Set(ByVal Value As outOverlay)
            If Value Is Nothing Then
                panCOverlay.Controls.Clear()
                cbOverlays.SelectedIndex = 0
            Else
                ' An overlay that is not in the combo is ignored, so the editor and the selection
                ' stay as they are.
                If cbOverlays.Items.Contains(Value) Then
                    Dim obj As cOverlay_Root

                    ' Each type gets its own editor control wrapping the overlay; a type without
                    ' an editor leaves the current editor in place.
                    Select Case Value.overlayType
                        Case outOverlay.Type_Overlay.label
                            obj = New cOverlay_Label(DirectCast(Value, outOverlay_Label))
                        Case outOverlay.Type_Overlay.pic
                            obj = New cOverlay_Pic(DirectCast(Value, outOverlay_Pic))
                        Case Else
                            obj = Nothing
                    End Select
                    If Not obj Is Nothing Then
                        ' The editor being replaced is disposed, which also takes it off the panel.
                        For i As Integer = panCOverlay.Controls.Count - 1 To 0 Step -1
                            panCOverlay.Controls(i).Dispose()
                        Next i
                        panCOverlay.Controls.Add(obj)
                        cbOverlays.SelectedItem = Value
                    End If
                End If
            End If
        End Set
    End Property
#End Region

#Region " internal functions "
    Private Sub UpdateView()
        ' Changed events that arrive before Init completes are ignored.
        If Not mflgUpdate Then Exit Sub
        mobjView.LoadRenderToBuff(mobjBM)
        panView.Invalidate()
    End Sub
    Private Sub overlay_AddNew(ByVal overlayType As outOverlay.Type_Overlay)
        Dim obj As outOverlay = Nothing
        Dim strType As String = IIf(overlayType = outOverlay.Type_Overlay.pic, "_Pic", "_Text")
        Dim strName As String = String.Empty

        Dim flgOk As Boolean = True
        Dim i As Integer = 0
        Do
            flgOk = True
            ' Candidates start at the combo count, placeholder included, and go up by one per
            ' clash; with the placeholder and two overlays the first try is Overlay3, then
            ' Overlay4, for up to 1001 tries.
            strName = "Overlay" & (cbOverlays.Items.Count + i).ToString
            For j As Integer = 1 To cbOverlays.Items.Count - 1
                ' Names are stored with their type suffix; the comparison ignores case.
                If String.Compare(Me.overlay(j).name, strName & strType, True) = 0 Then
                    flgOk = False
                    Exit For
                End If
            Next
            If flgOk Then
                Exit Do
            End If
            i += 1
        Loop While i <= 1000
        ' If every candidate clashed, nothing is added.
        If flgOk Then
            Dim flgCreated As Boolean
            Select Case overlayType
                Case outOverlay.Type_Overlay.label
                    ' The label receives the bare name at construction; its name is then set again
                    ' with the suffix below.
                    obj = New outOverlay_Label(strName)
                    strType = "_Text"
                    flgCreated = True
                Case outOverlay.Type_Overlay.pic
                    obj = New outOverlay_Pic()
                    strType = "_Pic"
                    flgCreated = True
            End Select
            ' flgCreated stays False for any other type, so a Nothing obj is never used.
            If flgCreated Then
                obj.name = strName & strType
                ' The overlay is added to both the combo and the view so the two lists stay
                ' matched.
                cbOverlays.Items.Add(obj)
                mobjView.overlay_add(obj)
                ' finally select it to start editing it
                SelectedOverlay = obj
            End If
        End If
    End Sub
    Private Sub overlay_Delete(ByVal overlay As outOverlay)
        If cbOverlays.Items.Contains(overlay) Then
            ' Before removal, the selection moves one place up the combo; from index 1 that is the
            ' placeholder, which yields Nothing and clears the editor.
            SelectedOverlay = Me.overlay(cbOverlays.SelectedIndex - 1)
            cbOverlays.Items.Remove(overlay)
            mobjView.overlay_remove(overlay)
        End If
    End Sub
#End Region

#Region " Event handlers "
    Private Sub panView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panView.Paint
        ' Draws whatever the view last buffered; objBM and UpdateView refill that buffer before
        ' invalidating.
        mobjView.Render(e.Graphics)
    End Sub
    Private Sub panView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panView.SizeChanged
        ' Covers the time before Init creates the view and after FormClosed releases it.
        If mobjView Is Nothing Then
            Exit Sub
        End If
        With mobjView
            .Size = New SizeF(panView.Width, panView.Height)
        End With
    End Sub

    Private Sub cViewType__ViewSelected(ByVal vType As PresData.a_EVBEVELType.ViewTypes) Handles CViewType.vt_ViewSelected
        mobjView.view_Type = vType
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        ' The selected item is a Type_Overlay value put there by init_cbAddNew.
        overlay_AddNew(CInt(cbNewOverlay.SelectedItem))
    End Sub

    Private Sub cbOverlays_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOverlays.SelectionChangeCommitted
        ' The user's pick is edited; the placeholder is no overlay and clears the editor.
        SelectedOverlay = TryCast(cbOverlays.SelectedItem, outOverlay)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Index 0 is the placeholder and cannot be deleted.
        If cbOverlays.SelectedIndex > 0 Then
            overlay_Delete(cbOverlays.SelectedItem)
        End If
    End Sub

    Private Sub fOutOverlay_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The view outlives the dialog, which lets go of its Changed event.
        mobjView = Nothing
    End Sub

    Private Sub mobjView_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mobjView.Changed
        UpdateView()
    End Sub
#End Region

End Class
