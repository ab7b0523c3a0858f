' Shows a FileManager's current files in a ListView, sorts them through its own IComparer and
' reports the user's selection back to the FileManager. The constructor attaches the FileManager,
' sets this control as the ListView's sorter, sets the initial sort order and view, and fills the
' list. A filter change or the FileManager's ChangedDirectory event rebuilds the items from
' Files_FileItems. Sort changes only re-sort, with Compare reading the FileItem kept in each
' item's Tag. Menu, column-header and toolbar clicks all go through the f_ properties, so the
' check marks and the sort button image stay in step with the state.
Imports ExpTreeLib
Imports PresData

Public Class cFiles
    Implements IComparer

    ''' <summary>
    ''' Holds the sort and filter state that Compare reads on every comparison and that the property
    ''' setters compare against.
    ''' </summary>
    Private Structure FilesProps
        Public SortOrder As FileManager.Type_SortOrder
        Public SortReverse As Boolean
        Public Filter As a_EVBEVELType.Type_FileExt
    End Structure

    ''' <summary>
    ''' Because each setter returns early when the new value equals the stored one, assigning the
    ''' current value leaves the list and the menus untouched.
    ''' </summary>
    Private mudtProps As FilesProps

    ''' <summary>
    ''' InitializeComponent must run before init, because init uses the ListView, menus and toolbar
    ''' that the designer creates.
    ''' </summary>
    Public Sub New(ByVal objFM As FileManager)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        init(objFM)
    End Sub
    ''' <summary>
    ''' Without an argument, the control creates and owns a new FileManager.
    ''' </summary>
    Public Sub New()
        Me.New(New FileManager())
    End Sub

#Region " Misc. Stuff "

    ''' <summary>
    ''' Declared WithEvents so that mobjFM_ChangedDirectory can handle the manager's
    ''' ChangedDirectory event.
    ''' </summary>
    Private WithEvents mobjFM As FileManager
    Private Sub init(ByVal objFM As FileManager)
        ' Set the object reference
        mobjFM = objFM

        ' Attach the system imagelists
        Call SystemImageListManager.SetListViewImageList(ListView, True, False)
        Call SystemImageListManager.SetListViewImageList(ListView, False, False)

        ' Set the initial probs
        ListView.ListViewItemSorter = Me

        ' Set the popup menu stuff
        mnuPopup_View.MergeMenu(mnuView)
        mnuPopup_Sort.MergeMenu(mnuSort)

        ' Set initial sorting stuff
        Me.f_SortOrder = FileManager.Type_SortOrder.Extension
        Me.f_View = View.Details

        ' Populate the data
        Call ListViewUpdate()
    End Sub

#End Region
#Region " Properties "

    ''' <summary>
    ''' The getter reads the ListView directly, so there is no cached copy to keep in sync. The
    ''' setter clears every check in the View menu and then checks one item. LargeIcon and SmallIcon
    ''' share the Icons item, and any other View value leaves nothing checked.
    ''' </summary>
    Public Property f_View() As View
        Get
            Return ListView.View
        End Get
        Set(ByVal Value As View)
            ListView.View = Value

            Dim mnuTemp As MenuItem
            For Each mnuTemp In mnuView.MenuItems
                mnuTemp.Checked = False
            Next mnuTemp

            Select Case Value
                Case View.LargeIcon, View.SmallIcon
                    mnuView_Icons.Checked = True
                Case View.List
                    mnuView_List.Checked = True
                Case View.Details
                    mnuView_Details.Checked = True
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Only a real change re-sorts: ListView.Sort calls Compare, which reads SortReverse. The
    ''' toolbar button image and the Forward/Reverse menu pair are then updated to match.
    ''' </summary>
    Public Property f_SortReversed() As Boolean
        Get
            Return mudtProps.SortReverse
        End Get
        Set(ByVal Value As Boolean)
            If (mudtProps.SortReverse <> Value) Then
                mudtProps.SortReverse = Value
                ' Resort
                ListView.Sort()

                If (Value) Then
                    btnSort.ImageIndex = Type_ilIcons.Down
                    mnuSort_Forward.Checked = False
                    mnuSort_Reverse.Checked = True
                Else
                    btnSort.ImageIndex = Type_ilIcons.Up
                    mnuSort_Forward.Checked = True
                    mnuSort_Reverse.Checked = False
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting a new order re-sorts and then moves the check mark. Forward and Reverse are skipped
    ''' here because they show the direction, which f_SortReversed manages.
    ''' </summary>
    Public Property f_SortOrder() As FileManager.Type_SortOrder
        Get
            Return mudtProps.SortOrder
        End Get
        Set(ByVal Value As FileManager.Type_SortOrder)
            If (mudtProps.SortOrder <> Value) Then
                mudtProps.SortOrder = Value
                ' Resort
                ListView.Sort()

                Dim mnuTemp As MenuItem
                For Each mnuTemp In mnuSort.MenuItems
                    If (mnuTemp Is mnuSort_Forward) Or (mnuTemp Is mnuSort_Reverse) Then
                        ' Ignore these
                    Else
                        mnuTemp.Checked = False
                    End If
                Next mnuTemp

                Select Case Value
                    Case FileManager.Type_SortOrder.Extension
                        mnuSort_Extension.Checked = True
                    Case FileManager.Type_SortOrder.FileDate
                        mnuSort_Date.Checked = True
                    Case FileManager.Type_SortOrder.Type
                        mnuSort_Type.Checked = True
                    Case FileManager.Type_SortOrder.Name
                        mnuSort_Name.Checked = True
                    Case FileManager.Type_SortOrder.Size
                        mnuSort_Size.Checked = True
                End Select
            End If
        End Set
    End Property
    ''' <summary>
    ''' A new filter rebuilds the whole list from the FileManager's filtered items rather than
    ''' hiding existing rows.
    ''' </summary>
    Public Property f_Filter() As a_EVBEVELType.Type_FileExt
        Get
            Return mudtProps.Filter
        End Get
        Set(ByVal Value As a_EVBEVELType.Type_FileExt)
            If (Value <> mudtProps.Filter) Then
                mudtProps.Filter = Value
                Call ListViewUpdate(mobjFM.Files_FileItems(mudtProps.Filter))
            End If
        End Set
    End Property

#End Region
#Region " Comparer Interface "

    ''' <summary>
    ''' Both arguments must be ListViewItems whose Tag holds a FileItem, as ListViewUpdate sets it.
    ''' String keys compare case-insensitively, so extensions ".TXT" and ".doc" give a negative
    ''' result because "doc" sorts before "txt". Size compares lengths numerically, and date
    ''' compares LastWriteTime.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim objX As FileItem = CType(CType(x, ListViewItem).Tag, FileItem)
        Dim objY As FileItem = CType(CType(y, ListViewItem).Tag, FileItem)
        Dim intReturn As Integer

        Select Case mudtProps.SortOrder
            Case FileManager.Type_SortOrder.Extension
                intReturn = String.Compare(System.IO.Path.GetExtension(objX.Path), System.IO.Path.GetExtension(objY.Path), True)
            Case FileManager.Type_SortOrder.FileDate
                intReturn = DateTime.Compare(objX.CShItem.LastWriteTime, objY.CShItem.LastWriteTime)
            Case FileManager.Type_SortOrder.Name
                intReturn = String.Compare(objX.DisplayName, objY.DisplayName, True)
            Case FileManager.Type_SortOrder.Type
                intReturn = String.Compare(objX.CShItem.TypeName, objY.CShItem.TypeName, True)
            Case FileManager.Type_SortOrder.Size
                intReturn = objX.CShItem.Length.CompareTo(objY.CShItem.Length)
            Case Else
                intReturn = objX.ToString.CompareTo(objY)
        End Select

        ' Reverse the results
        If (mudtProps.SortReverse) Then
            ' Negating flips the order, so 1 becomes -1 and 0 stays 0.
            intReturn = intReturn * -1
        End If

        Return intReturn
    End Function

#End Region
#Region " Filemanager Update "

    ''' <summary>
    ''' Indexes refer to positions in ListView.Items in their current sorted order, and an index out
    ''' of range throws. Each item selected raises SelectedIndexChanged, which pushes the growing
    ''' selection to the FileManager.
    ''' </summary>
    Public Sub f_select(ByVal displayIndex() As Integer)
        ListView.SelectedItems.Clear()

        Dim ndx As Integer
        For Each ndx In displayIndex
            ListView.Items(ndx).Selected = True
        Next
    End Sub
    ''' <summary>
    ''' The list is not rebuilt here. It refreshes when the FileManager raises ChangedDirectory.
    ''' </summary>
    Public Sub f_ChangeDir(ByVal path As String)
        mobjFM.Dir = path
    End Sub

    ' Keep the listview in sync
    Public Sub ListViewUpdate()
        ' Rebuilds the list with the current filter.
        Call ListViewUpdate(mobjFM.Files_FileItems(mudtProps.Filter))
    End Sub
    ' The Files are alreay sorted and filtered
    Private Sub ListViewUpdate(ByVal files() As FileItem)
        ' BeginUpdate and EndUpdate stop redrawing while all items are cleared and re-added.
        ListView.BeginUpdate()
        ListView.Items.Clear()

        Dim curFileItem As FileItem
        For Each curFileItem In files
            Dim shItem As CShItem = curFileItem.CShItem

            ' Add the item
            Dim li As New ListViewItem(shItem.DisplayName)

            ' Set subitem stuff
            With li
                ' Every item gets exactly three subitems (size, type, date), matching the columns
                ' that ListView_ColumnClick maps as 0 Name, 1 Size, 2 Type and 3 Date. A size is
                ' shown only for plain files that are not disks and not folders.
                If Not shItem.IsDisk And shItem.IsFileSystem And Not shItem.IsFolder Then
                    ' Add file specific stuff

                    ' Length
                    If shItem.Length > 1024 Then
                        ' The / operator gives a Double, so 2048 bytes becomes 2.0 and shows as "2
                        ' KB", and 1536 becomes 1.5 and rounds to "2 KB". Lengths up to 1024 stay
                        ' in bytes, so 1024 shows as "1024 Bytes" and 0 as "0 Bytes".
                        .SubItems.Add((shItem.Length / 1024).ToString("#,### KB"))
                    Else
                        .SubItems.Add(shItem.Length.ToString("##0 Bytes"))
                    End If

                    ' ToLower makes the ".jps" match case-insensitive, so ".JPS" files are
                    ' highlighted as well.
                    If (System.IO.Path.GetExtension(shItem.Path).ToLower = ".jps") Then
                        .BackColor = Color.LightSalmon
                    End If
                Else
                    ' Add the entries so they stay in sync
                    .SubItems.Add("")
                End If

                ' Typename
                .SubItems.Add(shItem.TypeName)

                ' Last write time
                If (shItem.IsDisk) Then
                    .SubItems.Add("")
                Else
                    ' Comparing to Nothing tests for the default DateTime value, which is shown as
                    ' a blank cell instead of a date.
                    If shItem.LastWriteTime = Nothing Then
                        .SubItems.Add("")
                    Else
                        .SubItems.Add(shItem.LastWriteTime.ToString)
                    End If
                End If

                ' The Tag holds the FileItem that Compare and the selection handler cast back, so
                ' every item must carry one.
                .ImageIndex = SystemImageListManager.GetIconIndex(shItem, False, False)
                .Tag = curFileItem
            End With

            ' Add the item
            ListView.Items.Add(li)
        Next curFileItem

        ' Refresh the view
        ListView.EndUpdate()
    End Sub

#End Region

    ''' <summary>
    ''' Each menu handler sets a property rather than the ListView, so the check marks and the sort
    ''' state update together.
    ''' </summary>
    Private Sub mnuView_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_Details.Click
        Me.f_View = View.Details
    End Sub
    Private Sub mnuView_Icons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_Icons.Click
        Me.f_View = View.LargeIcon
    End Sub
    Private Sub mnuView_List_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_List.Click
        Me.f_View = View.List
    End Sub
    Private Sub mnuSort_Forward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Forward.Click
        Me.f_SortReversed = False
    End Sub
    Private Sub mnuSort_Reverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Reverse.Click
        Me.f_SortReversed = True
    End Sub
    Private Sub mnuSort_Name_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Name.Click
        Me.f_SortOrder = FileManager.Type_SortOrder.Name
    End Sub
    Private Sub mnuSort_Type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Type.Click
        Me.f_SortOrder = FileManager.Type_SortOrder.Type
    End Sub
    Private Sub mnuSort_Extension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Extension.Click
        Me.f_SortOrder = FileManager.Type_SortOrder.Extension
    End Sub
    Private Sub mnuSort_Date_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Date.Click
        Me.f_SortOrder = FileManager.Type_SortOrder.FileDate
    End Sub
    Private Sub mnuSort_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSort_Size.Click
        Me.f_SortOrder = FileManager.Type_SortOrder.Size
    End Sub

    ''' <summary>
    ''' Clicking the column already used for sorting reverses the direction, and any other column
    ''' switches the order. A column index above 3 leaves udtNewSort at its zero default value.
    ''' </summary>
    Private Sub ListView_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView.ColumnClick
        Dim udtNewSort As FileManager.Type_SortOrder
        Select Case e.Column
            Case 0 : udtNewSort = FileManager.Type_SortOrder.Name
            Case 1 : udtNewSort = FileManager.Type_SortOrder.Size
            Case 2 : udtNewSort = FileManager.Type_SortOrder.Type
            Case 3 : udtNewSort = FileManager.Type_SortOrder.FileDate
        End Select

        If (udtNewSort = Me.f_SortOrder) Then
            ' Toggle the sort
            Me.f_SortReversed = Not Me.f_SortReversed
        Else
            Me.f_SortOrder = udtNewSort
        End If
    End Sub

    ''' <summary>
    ''' Only btnSort is handled, and each click reverses the current direction.
    ''' </summary>
    Private Sub files_ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles files_ToolBar.ButtonClick
        If (e.Button Is btnSort) Then
            ' Toggle the sort
            Me.f_SortReversed = Not Me.f_SortReversed
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current filter when the directory changes.
    ''' </summary>
    Private Sub mobjFM_ChangedDirectory() Handles mobjFM.ChangedDirectory
        Call ListViewUpdate(mobjFM.Files_FileItems(mudtProps.Filter))
    End Sub

    ''' <summary>
    ''' Sends the paths of all currently selected items, not just the item that changed, each time
    ''' the selection changes.
    ''' </summary>
    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
        Dim al As New ArrayList
        Dim li As ListViewItem
        For Each li In ListView.SelectedItems
            al.Add(CType(li.Tag, FileItem).Path)
        Next li
        mobjFM.Sel_AddRange(CType(al.ToArray(GetType(System.String)), String()), True)
    End Sub

    ''' <summary>
    ''' Indexes into the toolbar's image list. Only Up and Down are used here, to show the sort
    ''' direction on btnSort.
    ''' </summary>
    Private Enum Type_ilIcons
        Views = 0
        Details
        IconLarge
        IconSmall
        List
        Up
        Down
    End Enum

End Class
