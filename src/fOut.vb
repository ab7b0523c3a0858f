''' <summary>
''' A form that shows a rendered bitmap in panView through an outView object and keeps the editable
''' overlays as items of the cbOverlays ComboBox, after a "--- none ---" placeholder at index 0. The
''' ComboBox is the working store: the overlays property reads back from its items, and add and
''' delete change them directly. The selected overlay gets a matching editor control in panCOverlay.
''' A new bitmap, a view-type change or a panel resize re-renders the view buffer and invalidates
''' panView, whose Paint handler draws it.
''' </summary>
Public Class fOut

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Call Init()
    End Sub

    Private Structure outProps
        Dim overlayType As outOverlay.Type_Overlay
        Dim alignment As System.Drawing.ContentAlignment
    End Structure
    Private mudtProps As outProps
    Private mobjView As outView
    Private mOverlays As outOverlay()
    Private mobjBM As belleroLib.Bitmap_GDI
    ''' <summary>
    ''' When False, UpdateView skips re-rendering; Init sets it True and nothing here clears it.
    ''' </summary>
    Private mflgUpdate As Boolean

    Private Sub Init()
        mobjView = New outView
        ' The view size must be set from the panel before any render.
        mobjView.Size = New SizeF(panView.Width, panView.Height)
        overlays = Nothing
        init_cbAddNew()
        mflgUpdate = True
        Update()
    End Sub
    Private Sub init_cbAddNew()
        With cbNewOverlay
            .Items.Add(outOverlay.Type_Overlay.label)
            .Items.Add(outOverlay.Type_Overlay.pic)
            .SelectedItem = outOverlay.Type_Overlay.label
        End With
    End Sub

    Public Property objBM() As belleroLib.Bitmap_GDI
        Get
            Return mobjBM
        End Get
        Set(ByVal Value As belleroLib.Bitmap_GDI)
            mobjBM = Value
            ' Renders the new bitmap into the view buffer, ignoring mflgUpdate; Invalidate then
            ' makes panView_Paint draw it.
            mobjView.LoadRenderToBuff(mobjBM)
            panView.Invalidate()
        End Set
    End Property

    Public Property overlays() As outOverlay()
        Get
            ' The upper bound Count - 2 gives Count - 1 slots, one per item after the placeholder;
            ' with 4 items v holds items 1 to 3, and with only the placeholder it is empty.
            Dim v(cbOverlays.Items.Count - 2) As outOverlay
            For i As Integer = 0 To v.Length - 1
                v.SetValue(cbOverlays.Items(i + 1), i)  '+ 1 = skip "--- none ---" list item
            Next i
            Return v
        End Get
        Set(ByVal Value() As outOverlay)
            mOverlays = Value

            ' Rebuilds the list with the placeholder first and selects it; Nothing leaves only the
            ' placeholder.
            With cbOverlays
                .Items.Clear()
                .Items.Add("--- none ---")
                If Not (Value Is Nothing) Then
                    Call .Items.AddRange(Value)
                End If
                .SelectedIndex = 0
            End With
        End Set
    End Property

    'Get the overlay at position ndx in the ComboBox.
    Default Public ReadOnly Property overlay(ByVal ndx As Integer) As outOverlay
        Get
            With cbOverlays.Items
                ' Index 0 is the placeholder, so it returns Nothing just like an out-of-range
                ' index.
                If ndx < .Count And ndx > 0 Then
                    Return CType(.Item(ndx), outOverlay)
                Else
                    Return Nothing
                End If
            End With
        End Get
    End Property

    Public Property SelectedOverlay() As outOverlay
        Get
            Return TryCast(cbOverlays.SelectedItem, outOverlay)
        End Get
        Set(ByVal Value As outOverlay)
            'Add a Control instance enabling display of, and interaction
            'with, the properties of SelectedOverlay
            If Value Is Nothing Then
                panCOverlay.Controls.Clear()
                cbOverlays.SelectedIndex = 0
                Exit Property
            ElseIf Not cbOverlays.Items.Contains(Value) Then
                Exit Property
            End If
            Dim cOverlay As cOverlay_Root

            Select Case Value.overlayType
                Case outOverlay.Type_Overlay.label
                    cOverlay = New cOverlay_Label(CType(Value, outOverlay_Label))
                Case outOverlay.Type_Overlay.pic
                    cOverlay = New cOverlay_Pic(CType(Value, outOverlay_Pic))
                Case Else
                    Exit Property
            End Select

            ' Runs backwards because disposing a child control removes it from Controls, which
            ' would make a forward loop skip items.
            For i As Integer = panCOverlay.Controls.Count - 1 To 0 Step -1
                panCOverlay.Controls(i).Dispose()
            Next i
            panCOverlay.Controls.Add(cOverlay)

            'Set the ComboBox selection
            cbOverlays.SelectedItem = Value
        End Set
    End Property

    Private Sub UpdateView()
        If Not mflgUpdate Then Exit Sub
        mobjView.LoadRenderToBuff(mobjBM)
        panView.Invalidate()
    End Sub

    Private Sub overlay_AddNew(ByVal overlayType As outOverlay.Type_Overlay)
        Dim overlay As outOverlay
        Dim nameSuffix As String
        Dim flgOK As Boolean

        Select Case overlayType
            Case outOverlay.Type_Overlay.label
                overlay = New outOverlay_Label
                nameSuffix = "_Text"
                flgOK = True
            Case outOverlay.Type_Overlay.pic
                overlay = New outOverlay_Pic
                nameSuffix = "_Pic"
                flgOK = True
            Case Else
                Exit Sub
        End Select

        If flgOK Then
            ' Candidates start at the item count plus one: with the placeholder and two overlays
            ' the first try is "Overlay4_Text", then "Overlay5_Text", compared without case. After
            ' 1000 clashes the last name is kept anyway.
            For i As Integer = 1 To 1000     'find a unique overlay name
                Dim flgUnique As Boolean = True
                overlay.name = "Overlay" & (cbOverlays.Items.Count + i).ToString & nameSuffix

                ' Starts at 1 to skip the placeholder.
                For j As Integer = 1 To cbOverlays.Items.Count - 1
                    'If overlay with this name exists, flgUnique = false 
                    If String.Compare(Me.overlay(j).name, overlay.name, True) = 0 Then
                        flgUnique = False
                        Exit For
                    End If
                Next
                '<--The new overlay's name is unique
                If flgUnique Then Exit For
            Next
            'also adds to .Item
            Call cbOverlays.Items.Add(overlay)
            Me.SelectedOverlay = overlay
        End If
    End Sub
    Private Sub overlay_Delete(ByVal overlay As outOverlay)
        If cbOverlays.Items.Contains(overlay) Then
            ' Selects the item just before the current selection; if that is the first overlay,
            ' overlay(0) gives Nothing and the placeholder is selected. The caller passes the
            ' selected item, so the two indices match.
            Me.SelectedOverlay = Me.overlay(cbOverlays.SelectedIndex - 1)
            cbOverlays.Items.Remove(overlay)
        End If
    End Sub
    Private Sub panView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panView.Paint
        mobjView.Render(e.Graphics)
    End Sub
    Private Sub panView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panView.SizeChanged
        ' Guards against the event arriving before Init has created mobjView.
        If mobjView Is Nothing Then Exit Sub
        mobjView.Size = New SizeF(panView.Width, panView.Height)
        UpdateView()
    End Sub
    Private Sub cViewType__ViewSelected(ByVal vType As PresData.a_EVBEVELType.ViewTypes) Handles CViewType.vt_ViewSelected
        mobjView.view_Type = vType
        UpdateView()
    End Sub

    Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        ' cbNewOverlay holds the enum values themselves, so the cast is direct.
        Call overlay_AddNew(CType(cbNewOverlay.SelectedItem, outOverlay.Type_Overlay))
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Index 0 is the placeholder and -1 means no selection, so there is nothing to delete.
        If cbOverlays.SelectedIndex <= 0 Then Exit Sub
        Call overlay_Delete(CType(cbOverlays.SelectedItem, outOverlay))
    End Sub
End Class
