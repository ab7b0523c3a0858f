Imports System.Xml

Partial Public Class FileManager
    Implements System.Collections.IComparer
    Implements State.IState

#Region "Public Enums"
    Public Enum Type_BeforeAfter
        Before
        After
    End Enum
    Public Enum Type_FileSet
        Filtered
        Selected
    End Enum

    Public Enum FileOp_typeOnDuplicate
        skip
        overwrite
        ''' <summary>
        ''' The copy gets a free _DupN name, as made by FileOp_GetUniqueFileName.
        ''' </summary>
        rename
    End Enum

    Public Enum Type_FirstLast
        First
        Last
    End Enum

    Public Enum Type_PreviousNext
        Previous
        NextItem
    End Enum

    Public Enum Type_SortOrder
        Name
        Size
        [Type]
        FileDate
        Extension
    End Enum

    Public Enum Type_thmUpdate
        ''' <summary>
        ''' Never writes a thumbnail file.
        ''' </summary>
        NoUpdate
        Update_Always
        ''' <summary>
        ''' Writes only when no cached thumbnail could be loaded.
        ''' </summary>
        Update_IfDifferent
        ''' <summary>
        ''' Writes only when there was no thumbnail file at all.
        ''' </summary>
        Update_OnlyIfNoThmFile
    End Enum
#End Region

#Region "FileManager Variables"
    ''' <summary>
    ''' keyCurrent holds the path with the casing it was given, while all list keys are lower-case.
    ''' </summary>
    Private Structure FMProps
        'FileManager State Properties
        Dim stateNode, statePrefix As String
        Dim keyCurrent As String
        ''' <summary>
        ''' Raw path of the current folder. Refresh rebuilds from it.
        ''' </summary>
        Dim srcDir As String            'current Source Directory,
        'Sort States
        Dim SortOrder As Type_SortOrder
        Dim SortReversed As Boolean
        'filtering states
        Dim Filter_Ext As PresData.a_EVBEVELType.Type_FileExt
        Dim Filter_ExcludeDir As Boolean
    End Structure
#End Region

    'the Various Change Events
    Public Event ChangedDirectory()
    Public Event ChangedSelected()
    Public Event ChangedCurrentFile()
    Public Event ChangedSort()
    Public Event Change_FileNew(ByVal path As String)
    Public Event Change_FileRemoved(ByVal path As String)

    'the states properties
    Private mudtProps As FMProps
    '
    Private mFiles As New SortedList 'All Files of the source directory
    ''' <summary>
    ''' Lower-case keys into mFiles, in comparer order.
    ''' </summary>
    Private mFilteredKeys As New ArrayList  'keys of the files of the source directory after appliying type and paging filters
    ''' <summary>
    ''' Lower-case keys of filtered files only, kept in comparer order by Sel_AddRange and
    ''' Sort_Refresh.
    ''' </summary>
    Private mSelKeys As New ArrayList 'keys of filtered files after selecting or not (mSelected(Ndx)=true)
    Private WithEvents mWatcher As New System.IO.FileSystemWatcher()
    Private mSync As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
    'current source directory and sort order
    Private msrcDir As FileItem
    'suppress events
    Private mflgEvents As Boolean = True

#Region "New Contructor"
    Public Sub New()
        ' Size and attribute changes raise no events. Changed events that get through are ignored
        ' in mWatcher_OnChange.
        mWatcher.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.LastWrite
        mudtProps.Filter_Ext = PresData.a_EVBEVELType.Type_FileExt.Image
        mudtProps.Filter_ExcludeDir = True
        mudtProps.keyCurrent = String.Empty
    End Sub
    Public Sub New(ByVal dir As String)
        Me.New()
        Me.Dir = dir
    End Sub

#End Region

#Region "File Add Remove"

#Region "Base File Add Remove"
    ''' <summary>
    ''' Returns True only when the item also passed the filter.
    ''' </summary>
    Private Function base_AddFile(ByVal file As ExpTreeLib.CShItem) As Boolean
        If file Is Nothing Then Return False
        Dim strKey As String
        Dim flgAdded As Boolean
        Try
            strKey = file.Path.ToLower
            ' SortedList.Add throws on a key that already exists. The Catch turns that into False,
            ' and the lists stay unchanged.
            mFiles.Add(strKey, file)
            If PresData.a_EVBEVELType.File_IsType(strKey, mudtProps.Filter_Ext) _
               And Not (mudtProps.Filter_ExcludeDir And file.IsFolder) Then
                mFilteredKeys.Add(strKey)
                flgAdded = True
            End If
        Catch ex As Exception
        End Try
        Return flgAdded
    End Function
    Private Function base_AddFileItem(ByVal fi As FileItem) As Boolean
        If fi Is Nothing Then Return False
        Dim strKey As String
        Dim flgAdded As Boolean
        Try
            strKey = fi.Path.ToLower
            mFiles.Add(strKey, fi)
            If PresData.a_EVBEVELType.File_IsType(strKey, mudtProps.Filter_Ext) _
               And Not (mudtProps.Filter_ExcludeDir And fi.IsFolder) Then
                mFilteredKeys.Add(strKey)
                flgAdded = True
            End If
        Catch ex As Exception
        End Try
        Return flgAdded
    End Function
    Private Sub base_AddFiles(ByVal paths() As String)
        Dim path As String
        Dim newFI As FileItem
        Dim flgAdded As Boolean
        For Each path In paths
            ' This checks only the filtered keys. A path that is already in mFiles but filtered
            ' out gets through here, and the Add in base_AddFileItem then fails quietly.
            If File_IndexOf(path) < 0 Then
                newFI = FileItem.GetFileItem(path)
                If Not newFI Is Nothing Then flgAdded = Me.base_AddFileItem(newFI)
            End If
        Next
        'sort the filtered keys
        If flgAdded Then mFilteredKeys.Sort(Me)
    End Sub
    Private Sub base_AddFile(ByVal path As String)
        base_AddFiles(New String() {path})
    End Sub
    Private Sub base_RemoveFile(ByVal path As String)
        path = path.ToLower
        'remove form any selected keys
        Sel_Unselect(path)
        mFilteredKeys.Remove(path)
        mFiles.Remove(path)
    End Sub

    ''' <summary>
    ''' Rebuilds every list from scratch. keyCurrent is kept and resolves to Nothing if its file is
    ''' gone.
    ''' </summary>
    Private Sub SetDir(ByVal FI As FileItem)
        If FI Is Nothing Then Exit Sub
        If FI.CShItem Is Nothing Then Exit Sub
        Dim Dirs As New ArrayList
        Dim Files As New ArrayList
        'clear the lists
        mFiles.Clear()
        mSelKeys.Clear()
        mFilteredKeys.Clear()
        'Rebuild the files
        If FI.DisplayName.Equals(ExpTreeLib.CShItem.strMyComputer) Then
            Dirs = FI.CShItem.GetDirectories(True)
        Else
            Dirs = FI.CShItem.GetDirectories(True)
            Files = FI.CShItem.GetFiles()
        End If
        Dim [cAll] As Integer = Files.Count + Dirs.Count
        Dim lstAll As ArrayList
        If [cAll] > 0 Then
            lstAll = New ArrayList([cAll])
            lstAll.AddRange(Dirs)
            lstAll.AddRange(Files)
            For Each cshChild As ExpTreeLib.CShItem In lstAll
                base_AddFileItem(FileItem.GetFileItem(cshChild.Path))
            Next
            ' Sort_Refresh runs only when something was added, because an empty folder needs no
            ' sorting.
            Sort_Refresh()
        End If
        'set the source dir
        mudtProps.srcDir = FI.Path
        msrcDir = FI
        'and the file watchers; My Computer is no file system folder, which the watcher refuses
        With mWatcher
            If FI.CShItem.IsFileSystem Then .Path = FI.Path
            .EnableRaisingEvents = FI.CShItem.IsFileSystem
        End With
        ' These are raised even during BeginUpdate, because mflgEvents gates only the selection
        ' and current-file events.
        RaiseEvent ChangedDirectory()
        RaiseEvent ChangedSelected()
    End Sub
#End Region

    ''' <summary>
    ''' Stops ChangedSelected and ChangedCurrentFile until EndUpdate.
    ''' </summary>
    Public Sub BeginUpdate()
        mflgEvents = False
    End Sub
    Public Sub EndUpdate()
        mflgEvents = True
        ' EndUpdate rereads the whole folder instead of replaying changes, so watcher events that
        ' arrived during the update are replaced by the new listing.
        Refresh()
    End Sub
    Public Sub Refresh()
        Me.SetDir(FileItem.GetFileItem(mudtProps.srcDir))
    End Sub
#Region "FileOps"

    ''' <summary>
    ''' Adds _Dup and a counter before the extension, for example pic.jpg to pic_Dup1.jpg, then
    ''' pic_Dup2.jpg and so on, taking the first name that is free.
    ''' </summary>
    Private Function FileOp_GetUniqueFileName(ByVal file As String) As String
        Dim strNew As String = String.Empty
        Dim strDup As String = "_Dup"
        Dim strDir As String = IO.Path.GetDirectoryName(file)
        Dim strFile As String = IO.Path.GetFileNameWithoutExtension(file)
        Dim strExt As String = IO.Path.GetExtension(file)
        Dim intDupe As Integer = 1
        Dim flgFound As Boolean
        Do
            strNew = IO.Path.Combine(strDir, strFile & strDup & intDupe.ToString & strExt)
            If Not IO.File.Exists(strNew) Then
                flgFound = True
                Exit Do
            End If
            intDupe += 1
        Loop While intDupe <= Integer.MaxValue

        'did we find a new name
        If flgFound Then
            Return strNew
        End If
        Return Nothing
    End Function

    Public Function FileOp_Copy(ByVal srcFiles() As String _
        , ByVal destDir As String _
        , Optional ByVal onDuplicate As FileOp_typeOnDuplicate = FileOp_typeOnDuplicate.skip) As Integer
        ' Returns 0 when the destination folder does not exist.
        If Not IO.Directory.Exists(destDir) Then Exit Function
        Dim cntCopied As Integer
        Dim flgProceed As Boolean
        Dim strNew As String = String.Empty
        ' The folder is reread once at EndUpdate, not once per copied file.
        Me.BeginUpdate()
        For Each strFile As String In srcFiles
            If strFile Is Nothing Then Continue For
            Try
                If IO.File.Exists(strFile) Then
                    'create the new file in the destination directory
                    strNew = IO.Path.Combine(destDir, IO.Path.GetFileName(strFile))
                    'is it a duplicate
                    If IO.File.Exists(strNew) Then
                        Select Case onDuplicate
                            Case FileOp_typeOnDuplicate.overwrite
                                ' The existing file is deleted before the copy. If the copy then
                                ' fails, the destination is gone and the count stays the same.
                                ' A file copied onto itself is skipped.
                                If String.Compare(IO.Path.GetFullPath(strFile), IO.Path.GetFullPath(strNew), True) = 0 Then
                                    flgProceed = False
                                Else
                                    IO.File.Delete(strNew)
                                    flgProceed = True
                                End If
                            Case FileOp_typeOnDuplicate.rename
                                strNew = FileOp_GetUniqueFileName(strNew)
                                If strNew Is Nothing Then flgProceed = False Else flgProceed = True
                            Case Else
                                flgProceed = False
                        End Select
                    Else
                        flgProceed = True
                    End If
                End If
                If flgProceed Then
                    'reset our prgoceed flag
                    flgProceed = False
                    'copy the file
                    IO.File.Copy(strFile, strNew)
                    'increment our count
                    cntCopied += 1
                End If
            Catch ex As Exception

            End Try
        Next
        Me.EndUpdate()
        Return cntCopied
    End Function

    Public Function FileOp_Move(ByVal srcFiles() As String _
        , ByVal destDir As String _
        , Optional ByVal onDuplicate As FileOp_typeOnDuplicate = FileOp_typeOnDuplicate.skip) As Integer
        If Not IO.Directory.Exists(destDir) Then Exit Function
        Dim cntMoved As Integer
        Dim flgProceed As Boolean
        Dim strNew As String = String.Empty
        Me.BeginUpdate()
        For Each strFile As String In srcFiles
            If strFile Is Nothing Then Continue For
            Try
                If IO.File.Exists(strFile) Then
                    'create the new file in the destination directory
                    strNew = IO.Path.Combine(destDir, IO.Path.GetFileName(strFile))
                    'is it a duplicate
                    If IO.File.Exists(strNew) Then
                        Select Case onDuplicate
                            Case FileOp_typeOnDuplicate.overwrite
                                ' The existing file is deleted before the move. If the move then
                                ' fails, the destination is gone and the count stays the same.
                                ' A file moved onto itself is skipped.
                                If String.Compare(IO.Path.GetFullPath(strFile), IO.Path.GetFullPath(strNew), True) = 0 Then
                                    flgProceed = False
                                Else
                                    IO.File.Delete(strNew)
                                    flgProceed = True
                                End If
                            Case FileOp_typeOnDuplicate.rename
                                strNew = FileOp_GetUniqueFileName(strNew)
                                If strNew Is Nothing Then flgProceed = False Else flgProceed = True
                            Case Else
                                flgProceed = False
                        End Select
                    Else
                        flgProceed = True
                    End If
                End If
                If flgProceed Then
                    'reset our prgoceed flag
                    flgProceed = False
                    'move the file
                    IO.File.Move(strFile, strNew)
                    'increment our count
                    cntMoved += 1
                End If
            Catch ex As Exception

            End Try
        Next
        Me.EndUpdate()
        Return cntMoved
    End Function
#End Region


#Region "Filtertype = Current Filter Count"
    ''' <summary>
    ''' the filtered files of current type
    ''' </summary>
    ''' <returns>The number of flitered files</returns>
    ''' <remarks>Uses the current file extension filter</remarks>
    Public Function Files_Count() As Integer
        Return Files_Count(mudtProps.Filter_Ext)
    End Function
#End Region

    ''' <summary>
    ''' The poosible files based on the specified filter extension this may differ from the total files if
    ''' a files of a specific type is openned or will not differ if either all or of a type was openned by the EVBEVEL viewer
    ''' </summary>
    ''' <param name="filter">The type of files to count</param>
    ''' <returns>The number of possible files based on the selected file extension filters</returns>
    Public Function Files_Count(ByVal filter As PresData.a_EVBEVELType.Type_FileExt) As Integer
        'if all returned the total files
        If filter = PresData.a_EVBEVELType.Type_FileExt.All Then
            Return mFiles.Count
        ElseIf filter = mudtProps.Filter_Ext Then
            Return mFilteredKeys.Count
        Else
            Dim cnt As Integer
            Dim eMF As IDictionaryEnumerator = mFiles.GetEnumerator
            Do While eMF.MoveNext
                With DirectCast(eMF.Value, FileItem)
                    If PresData.a_EVBEVELType.File_IsType(.Path, filter) Then
                        cnt += 1
                    End If
                End With
            Loop
            Return cnt
        End If
    End Function

    'the file paths based On Filter_extension
    Public Function Files_Paths() As String()
        Return Files_Paths(mudtProps.Filter_Ext)
    End Function
    Public Function Files_Paths(ByVal filter As PresData.a_EVBEVELType.Type_FileExt) As String()
        Dim fis() As FileItem = Files_FileItems(filter)
        ' With no files, intMax is -1 and an empty array is returned.
        Dim intMax As Integer = fis.Length - 1
        Dim ndx As Integer
        Dim s(intMax) As String
        For ndx = 0 To intMax
            s.SetValue(fis(ndx).Path, ndx)
        Next
        Return s
    End Function
    'The File items based on Filter_extension
    Public Function Files_FileItems() As FileItem()
        Return Files_FileItems(mudtProps.Filter_Ext)
    End Function
    Public Function Files_FileItems(ByVal filter As PresData.a_EVBEVELType.Type_FileExt) As FileItem()
        If filter = PresData.a_EVBEVELType.Type_FileExt.All Then
            'all we need to do is copy the mFiles to this array
            Dim arrFIs(mFiles.Count - 1) As FileItem
            mFiles.Values.CopyTo(arrFIs, 0)
            Return arrFIs
        ElseIf filter = mudtProps.Filter_Ext Then
            Dim arrFIs(mFilteredKeys.Count - 1) As FileItem
            Dim ndx As Integer
            Dim strKey As String
            For Each strKey In mFilteredKeys
                'copy the fi to the arr
                arrFIs.SetValue(mFiles.Item(strKey), ndx)
                ndx += 1
            Next
            Return arrFIs
        Else
            Dim cnt As Integer = Files_Count(filter) - 1
            Dim arrFIs(cnt) As FileItem
            Dim ndx As Integer
            Dim fi As FileItem
            For Each fi In mFiles.Values
                If PresData.a_EVBEVELType.File_IsType(fi.Path, filter) Then
                    arrFIs.SetValue(fi, ndx)
                    ndx += 1
                End If
            Next
            Return arrFIs
        End If
    End Function

    Private Function File_KeyOf(ByVal index As Integer) As String
        Dim strKey As Object = mFilteredKeys.Item(index)
        If strKey Is Nothing Then Return String.Empty
        Return strKey.ToString
    End Function
    Private Function File_IndexOf(ByVal path As String) As Integer
        Return mFilteredKeys.IndexOf(path.ToLower)
    End Function
#End Region

#Region "Selection"

    'Selection Count
    Public Function Selected_Count() As Integer
        Return mSelKeys.Count
    End Function

    'is the file selected
    Public Function Selected_IsSelected(ByVal path As String) As Boolean
        ' Keys are stored in lower case, so the path is lowered before the look-up.
        Return mSelKeys.Contains(path.ToLower)
    End Function

    'the selected file paths
    Public Function Selected_Paths() As String()
        ' Lower-case keys, not the paths as they appear on disk.
        Return mSelKeys.ToArray(GetType(String))
    End Function
    'The Selected file path at the supplied index
    Public Function Selected_Path(ByVal index As Integer) As String
        If index < 0 Or index >= mSelKeys.Count Then Return String.Empty
        Return mSelKeys(index).ToString
    End Function
    'Selected FileItems
    Public Function Selected_FileItems() As FileItem()
        Dim arrFIs(mSelKeys.Count - 1) As FileItem
        Dim ndx As Integer
        Dim strKey As String
        For Each strKey In mSelKeys
            'copy the file item pointer to the arr
            arrFIs.SetValue(mFiles.Item(strKey), ndx)
            ndx += 1
        Next
        Return arrFIs
    End Function
    'selected fileitem at index
    Public Function Selected_FileItem(ByVal index As Integer) As FileItem
        If index < 0 Or index >= mSelKeys.Count Then Return Nothing
        Return Item(mSelKeys(index).ToString)
    End Function
    'selected key at index
    Private Function Selected_Key(ByVal index As Integer) As String
        If index < 0 Or index >= mSelKeys.Count Then Return String.Empty
        Return mSelKeys(index).ToString
    End Function


    'add the files to the selected list
    Public Overloads Sub Sel_AddRange(ByVal paths() As String, Optional ByVal flgClear As Boolean = False)
        Dim flgUpdated As Boolean
        'clear?
        If flgClear Then
            'reset selected paths clear file items to be selected
            mSelKeys.Clear()
            flgUpdated = True
        End If

        For Each strNewSel As String In paths
            strNewSel = strNewSel.ToLower
            'exists, in the files list and selected list?
            If File_IndexOf(strNewSel) >= 0 And Not mSelKeys.Contains(strNewSel) Then
                mSelKeys.Add(strNewSel)
                flgUpdated = True
            End If
        Next
        If flgUpdated Then
            ' Sorted with the file comparer so the selection steps in the same order as the
            ' filtered list.
            mSelKeys.Sort(Me)
            Sel_OnChange()
        End If
    End Sub
    Public Overloads Sub Sel_AddRange(ByVal OrderIndexes() As Integer, Optional ByVal flgClear As Boolean = False)
        ' Indexes refer to the filtered list. An index out of range gives an empty path, which is
        ' then skipped.
        Dim paths(OrderIndexes.Length - 1) As String
        For intNdx As Integer = 0 To OrderIndexes.Length - 1
            paths(intNdx) = ItemPath(OrderIndexes(intNdx))
        Next
        Sel_AddRange(paths, flgClear)
    End Sub
    'adds just one to the list
    Public Overloads Sub Sel_Add(ByVal path As String, Optional ByVal flgClear As Boolean = False)
        Sel_AddRange(New String() {path}, flgClear)
    End Sub
    Public Overloads Sub Sel_Add(ByVal OrderIndex As Integer, Optional ByVal flgClear As Boolean = False)
        Sel_AddRange(New String() {ItemPath(OrderIndex)}, flgClear)
    End Sub

    'unselect 1 or more files by the file path
    Public Overloads Sub Sel_Unselect(ByVal paths() As String)
        Dim flgChanged As Boolean
        For Each strPath As String In paths
            strPath = strPath.ToLower
            If mSelKeys.Contains(strPath) Then
                mSelKeys.Remove(strPath)
                flgChanged = True
            End If
        Next
        'raise the selected changed event
        If flgChanged Then Sel_OnChange()
    End Sub
    Public Overloads Sub Sel_Unselect(ByVal path As String)
        Sel_Unselect(New String() {path})
    End Sub

    'select all
    Public Sub Sel_All()
        Sel_AddRange(Files_Paths, True)
    End Sub

    'Invert the select
    Public Sub Sel_Invert()
        'a collection of the paths selected
        Dim lst As New ArrayList
        ' Collects the filtered files that are not selected now, then replaces the selection with
        ' them.
        For Each strPath As String In Files_Paths()
            strPath = strPath.ToLower
            'was it not selected earlier?
            If Not mSelKeys.Contains(strPath) Then
                lst.Add(strPath)
            End If
        Next
        Sel_AddRange(DirectCast(lst.ToArray(GetType(String)), String()), True)
    End Sub
    Public Sub Sel_None()
        ' An empty array plus the clear flag empties the selection and raises ChangedSelected
        ' once.
        Dim arr(-1) As String
        Sel_AddRange(arr, True)
    End Sub

    Private Sub Sel_OnChange()
        If mflgEvents Then RaiseEvent ChangedSelected()
    End Sub
#End Region

#Region "Current File Properties"
    Public Property Cur_Path() As String
        Get
            Dim fi As FileItem = Item(mudtProps.keyCurrent)
            If fi Is Nothing Then Return String.Empty
            Return fi.Path
        End Get
        Set(ByVal Value As String)
            Cur_Key = Value
        End Set
    End Property
    Public Property Cur_FileItem() As FileItem
        Get
            Return Item(mudtProps.keyCurrent)
        End Get
        Set(ByVal Value As FileItem)
            If Value Is Nothing Then
                Cur_Path = String.Empty
            Else
                Cur_Path = Value.Path
            End If
        End Set
    End Property
    Private Property Cur_Key() As String
        Get
            Return mudtProps.keyCurrent
        End Get
        Set(ByVal Value As String)
            'is this a key in our files?
            If mFiles.Contains(Value.ToLower) Then
                'is it a new key?
                If String.Compare(Value, mudtProps.keyCurrent, True) <> 0 Then
                    mudtProps.keyCurrent = Value
                    Cur_OnChange()
                End If
            ElseIf mudtProps.keyCurrent <> String.Empty Then
                'this is a new key
                mudtProps.keyCurrent = String.Empty
                Cur_OnChange()
            End If
        End Set
    End Property

    Private Sub Cur_OnChange()
        If mflgEvents Then RaiseEvent ChangedCurrentFile()
    End Sub
    'is the path selected?
    Public Function Cur_IsCurrent(ByVal path As String) As Boolean
        ' Exact, case-sensitive match against the stored value, not the lower-case key.
        Return path = mudtProps.keyCurrent
    End Function

    'set to the previous or next file
    Public Sub Cur_SetTo_PreviousNext(ByVal FileSet As Type_FileSet _
            , ByVal PrevNext As Type_PreviousNext _
            , Optional ByVal flgLoop As Boolean = True)

        Dim fi As FileItem = Cur_FileItem
        Dim ba As Type_BeforeAfter
        'what direction?
        If PrevNext = Type_PreviousNext.Previous Then ba = Type_BeforeAfter.Before Else ba = Type_BeforeAfter.After

        'go next
        If fi Is Nothing Then
            'set it to first
            Cur_FileItem = Sort_FileItem(FileSet, Type_FirstLast.First)
        Else
            'set it to the cFile and its got to get sorted
            Cur_FileItem = Sort_FileItem(FileSet _
               , ba _
               , Cur_FileItem _
               , flgLoop)
        End If
    End Sub
    'set the current item to the first or last file
    Public Sub Cur_SetTo_FirstLast(ByVal FileSet As Type_FileSet, ByVal FirstLast As Type_FirstLast)
        Cur_FileItem = Sort_FileItem(FileSet, FirstLast)
    End Sub
#End Region

#Region "Filter"

    'the seleted Extension Filter
    Public Property Filter_extension() As PresData.a_EVBEVELType.Type_FileExt
        Get
            Return mudtProps.Filter_Ext
        End Get
        Set(ByVal Value As PresData.a_EVBEVELType.Type_FileExt)
            If mudtProps.Filter_Ext <> Value Then
                Dim eFIs As IDictionaryEnumerator
                mudtProps.Filter_Ext = Value
                mFilteredKeys.Clear()
                eFIs = mFiles.GetEnumerator
                Do While eFIs.MoveNext
                    With DirectCast(eFIs.Value, FileItem)
                        If PresData.a_EVBEVELType.File_IsType(.Path, Value) And Not (mudtProps.Filter_ExcludeDir And .IsFolder) Then
                            mFilteredKeys.Add(.Path.ToLower)
                        End If
                    End With
                Loop
                mFilteredKeys.Sort(Me)
                'set the current file to a null ref
                mudtProps.keyCurrent = ""
                'save the selected and raise the changed selected
                Sel_Add("", True)
            End If
        End Set
    End Property

    'Filter out the directories
    Public Property Filter_NoDir() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

#End Region

#Region "Sort"
    Public Sub Sort(ByVal order As Type_SortOrder, Optional ByVal flgReversed As Boolean = False)
        'any change?
        If order = mudtProps.SortOrder And flgReversed = mudtProps.SortReversed Then Exit Sub
        'set the new values
        mudtProps.SortOrder = order
        mudtProps.SortReversed = flgReversed
        'sort the keys
        Sort_Refresh()
        RaiseEvent ChangedSort()
    End Sub

    Public Property Sort_Order() As Type_SortOrder
        Get
            Return mudtProps.SortOrder
        End Get
        Set(ByVal Value As Type_SortOrder)
            Sort(Value, mudtProps.SortReversed)
        End Set
    End Property

    Public Property Sort_Reversed() As Boolean
        Get
            Return mudtProps.SortReversed
        End Get
        Set(ByVal Value As Boolean)
            Sort(mudtProps.SortOrder, Value)
        End Set
    End Property
    'Sort the 2 lists
    Private Sub Sort_Refresh()
        'sort the keys
        mFilteredKeys.Sort(Me)
        mSelKeys.Sort(Me)
    End Sub

    ''' <summary>
    ''' Every key passed in must already be in mFiles, so mFiles is filled before a key reaches
    ''' mFilteredKeys or mSelKeys, and it is emptied last. Folders go above files, and because this
    ''' test returns before the reversal below, they stay on top even when SortReversed is set.
    ''' </summary>
    Private Function System_Collections_IComparer_Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim x1 As FileItem = mFiles(x)
        Dim y1 As FileItem = mFiles(y)
        Dim result As Integer
        'folders always sorted to top

        If x1.IsFolder Xor y1.IsFolder Then
            If x1.IsFolder Then
                Return -1
            Else
                Return 1
            End If
        End If

        Select Case mudtProps.SortOrder
            Case Type_SortOrder.Extension
                result = String.Compare(IO.Path.GetExtension(x1.Path), IO.Path.GetExtension(y1.Path), True)
            Case Type_SortOrder.FileDate
                result = Date.Compare(x1.CShItem.LastWriteTime, y1.CShItem.LastWriteTime)
            Case Type_SortOrder.Name
                result = String.Compare(x1.DisplayName, y1.DisplayName, True)
            Case Type_SortOrder.Type
                result = String.Compare(x1.CShItem.TypeName, y1.CShItem.TypeName, True)
            Case Type_SortOrder.Size
                result = x1.CShItem.Length.CompareTo(y1.CShItem.Length)
            Case Else
                ' Reached only for values outside Type_SortOrder.
                result = x1.ToString.CompareTo(y1)
        End Select
        ' Only the order within files, or within folders, is flipped by SortReversed.
        If mudtProps.SortReversed Then result *= -1
        Return result
    End Function

    Private Function FileSetKeys(ByVal FileSetType As Type_FileSet) As ArrayList
        Dim keys As ArrayList
        Select Case FileSetType
            Case FileManager.Type_FileSet.Filtered
                keys = mFilteredKeys
            Case FileManager.Type_FileSet.Selected
                keys = mSelKeys
            Case Else
                ' An unknown set gives a new empty list, so the callers return Nothing or -1.
                Return New ArrayList
        End Select
        Return keys
    End Function
    Public Function Sort_FileItem(ByVal FileSet As Type_FileSet _
            , ByVal FirstLast As Type_FirstLast) As FileItem
        Dim ndx As Integer = -1
        Dim arr As ArrayList = FileSetKeys(FileSet)
        'any count?
        If arr.Count > 0 Then
            If FirstLast = Type_FirstLast.First Then
                ndx = 0
            Else
                ndx = arr.Count - 1
            End If
        End If
        'anything?
        If ndx = -1 Then Return Nothing
        'got it
        Return Item(arr(ndx).ToString)
    End Function
    Public Function Sort_FileItem(ByVal FileSet As Type_FileSet _
            , ByVal BeforeAfter As Type_BeforeAfter _
            , ByVal FI As FileItem _
            , Optional ByVal flgLoop As Boolean = True) As FileItem
        'no file?
        If FI Is Nothing Then Return Nothing
        'assume nothing is found
        Dim ndx As Integer = -1
        Dim arr As ArrayList = FileSetKeys(FileSet)
        'the index of the file key
        Dim ndxCurrent As Integer = arr.IndexOf(FI.Path.ToLower)
        'was it found?
        If ndxCurrent < 0 Then
            'do nothing?
            ndx = -1
        ElseIf BeforeAfter = Type_BeforeAfter.Before Then
            If ndxCurrent = 0 Then
                If flgLoop Then
                    ndx = arr.Count - 1
                Else
                    ndx = -1
                End If
            Else
                ndx = ndxCurrent - 1
            End If
        Else
            If ndxCurrent = arr.Count - 1 Then
                If flgLoop Then
                    ndx = 0
                Else
                    ndx = -1
                End If
            Else
                ndx = ndxCurrent + 1
            End If
        End If
        'was the next found indexfound?
        If ndx = -1 Then
            Return Nothing
        End If
        Return Item(arr(ndx).ToString)
    End Function

    'first
    Public Function Sort_Path(ByVal FileSet As Type_FileSet _
            , ByVal FirstLast As Type_FirstLast) As String
        'the fileitem
        Dim fi As FileItem = Sort_FileItem(FileSet, FirstLast)
        If fi Is Nothing Then Return String.Empty
        'the file path
        Return fi.Path
    End Function
    Public Function Sort_Path(ByVal FileSet As Type_FileSet _
            , ByVal BeforeAfter As Type_BeforeAfter _
            , ByVal path As String _
            , Optional ByVal flgLoop As Boolean = True) As String
        Dim strPath As String = String.Empty
        ' Only existing files are looked up. A folder path fails File.Exists and gives an empty
        ' string.
        If IO.File.Exists(path) Then
            Dim fi As FileItem = FileItem.GetFileItem(path)
            Dim nextfi As FileItem = Sort_FileItem(FileSet, BeforeAfter, fi, flgLoop)
            If Not nextfi Is Nothing Then
                strPath = nextfi.Path
            End If
        End If
        Return strPath
    End Function

    Public Function Sort_FileIndex(ByVal FileSet As Type_FileSet, ByVal Path As String) As Integer
        Dim arr As ArrayList = FileSetKeys(FileSet)
        'the index of the file key
        Return arr.IndexOf(Path.ToLower)
    End Function
#End Region

#Region "Thumbnail"
    Public Shared Function Thm_objBM(ByVal srcFile As String) As belleroLib.Bitmap_GDI
        Dim thmSize As Size = PresData.a_EVBEVELType.View_Size(Thm_DefaultSize, PresData.a_EVBEVELType.ViewTypes.CrossEye)
        Dim thmDir As String = Thm_Dir(srcFile, Thm_DefaultRootDir)
        Return Thm_objBM(srcFile, thmDir, thmSize, Type_thmUpdate.NoUpdate)
    End Function
    Public Shared Function Thm_objBM(ByVal srcFile As String _
                   , ByVal thmDir As String _
                   , ByVal thmSize As Size _
                   , ByVal udtThmUpdate As FileManager.Type_thmUpdate) As belleroLib.Bitmap_GDI

        Dim objBM As New belleroLib.Bitmap_GDI
        Dim thmFile As String
        Dim flgThmFileExist As Boolean
        Dim flgThmFileLoad As Boolean
        Dim flgThmValidSize As Boolean
        Try
            If Not IO.File.Exists(srcFile) Then
                ' Thrown only to reach the empty Catch, so a missing source gives back an unloaded
                ' Bitmap_GDI and no error.
                Throw New Exception("Source file does not exist")
            End If
            'get the thumbnail file
            thmFile = Thm_File(srcFile, thmDir)

            ''load in the thumb bitmap
            If IO.File.Exists(thmFile) Then
                flgThmFileExist = True
                'is it newer
                If IO.File.GetCreationTime(thmFile) > IO.File.GetCreationTime(srcFile) Then
                    flgThmFileLoad = objBM.Load_WithStereoAutoDetect(thmFile)
                End If
            End If
            If flgThmFileLoad Then
                'check to see if it is less then or equal to the required size
                With objBM.BoundingRect
                    ' A thumbnail is a valid size when one side equals the target exactly and the
                    ' other side fits. With a 300x150 target, 300x120 and 280x150 pass, but
                    ' 280x140 fails.
                    If .Width = thmSize.Width Then
                        If .Height <= thmSize.Height Then
                            flgThmValidSize = True
                        End If
                    ElseIf .Height = thmSize.Height Then
                        If .Width <= thmSize.Width Then
                            flgThmValidSize = True
                        End If
                    End If
                End With
            End If

            ''UPDATE the thm file if necessary
            If Not flgThmFileLoad Or Not flgThmValidSize Then
                objBM.Load_WithStereoAutoDetect(srcFile)
            End If

            If udtThmUpdate = Type_thmUpdate.Update_Always _
                Or (udtThmUpdate = Type_thmUpdate.Update_OnlyIfNoThmFile And Not flgThmFileExist) _
                Or (udtThmUpdate = Type_thmUpdate.Update_IfDifferent And Not (flgThmFileLoad And flgThmValidSize)) Then

                Dim bmThm As Bitmap = objBM.bm_RenderToBitmap(thmSize, PresData.a_EVBEVELType.ViewTypes.CrossEye)
                Call belleroLib.Bitmap_GDI.bm_SaveToFile(bmThm, thmFile, 50)
                If bmThm IsNot Nothing Then bmThm.Dispose()
            End If
        Catch ex As Exception

        End Try

        Return objBM
    End Function
    Public Shared Function Thm_Dir(ByVal srcDir As String, ByVal thmsDirRoot As String) As String
        'no directory as such, so use the old drive letter trick
        If Not IO.Directory.Exists(srcDir) And IO.File.Exists(srcDir) Then
            'it must be a file, so use the directory name instead
            srcDir = IO.Path.GetDirectoryName(srcDir)
        End If

        ' C:\pics\a.jpg with root EVBEVEL thumbs gives EVBEVEL thumbs\C_\pics. Without the replacement,
        ' the drive-rooted path would make Combine drop the root folder.
        srcDir = srcDir.Replace(IO.Path.VolumeSeparatorChar, "_")
        'path would be thumbnail folder 1 folder root + file dir with IO.Path.VolumeSeparatorChar replaces with a "_"
        Return IO.Path.Combine(thmsDirRoot, srcDir)
    End Function
    Public Shared Function Thm_File(ByVal srcFile As String, ByVal thmDir As String) As String
        Dim thmFile As String = IO.Path.Combine(thmDir, IO.Path.GetFileName(srcFile))
        'what's the file type
        If PresData.a_EVBEVELType.File_IsType(srcFile, PresData.a_EVBEVELType.Type_FileExt.StereoRL) Then
            'we up rates with jps for this, unfortuanate type is a stereo pair, save output type as .jps
            thmFile = IO.Path.ChangeExtension(thmFile, ".jps")
        ElseIf PresData.a_EVBEVELType.File_IsType(srcFile, PresData.a_EVBEVELType.Type_FileExt.Image) Then
            thmFile = IO.Path.ChangeExtension(thmFile, ".jpg")
        End If
        Return thmFile
    End Function
    Public Shared Function Thm_DefaultSize() As Size
        Return New Size(150, 150)
    End Function
    Public Shared Function Thm_DefaultRootDir() As String
        'The default Image Dir
        Return "EVBEVEL thumbs"
    End Function

#End Region

#Region "File path Functions"
    Public Property Dir() As String
        Get
            Return mudtProps.srcDir
        End Get
        Set(ByVal Value As String)
            ' The comparison is case-sensitive, so the same folder in different casing is
            ' reloaded. Folders that do not exist are ignored.
            If mudtProps.srcDir <> Value And IO.Directory.Exists(Value) Then
                SetDir(FileItem.GetFileItem(Value))
            End If
        End Set
    End Property
    'the source directory as a file item
    Public Property DirFI() As FileItem
        Get
            Return msrcDir
        End Get
        Set(ByVal Value As FileItem)
            If msrcDir Is Nothing Then
                SetDir(Value)
            ElseIf String.Compare(msrcDir.Path, Value.Path, True) <> 0 Then
                SetDir(Value)
            End If
        End Set
    End Property
    Public Function Item(ByVal ndx As Integer) As FileItem
        If ndx < 0 Or ndx >= mFilteredKeys.Count Then Return Nothing
        Return Item(mFilteredKeys(ndx).ToString)
    End Function
    Public Function Item(ByVal key As String) As FileItem
        ' SortedList returns Nothing for a missing key, and that is what the Nothing checks in the
        ' callers rely on.
        Return mFiles.Item(key.ToLower)
    End Function
    Public Function ItemPath(ByVal ndx As Integer) As String
        Dim FI As FileItem = Item(ndx)
        If FI Is Nothing Then Return String.Empty
        Return FI.Path
    End Function
    Public Function ItemPath(ByVal key As String) As String
        Dim FI As FileItem = Item(key)
        If FI Is Nothing Then Return String.Empty
        Return FI.Path
    End Function
    'the keys
    Private Function Keys() As ArrayList
        ' Stepping and bulk actions use the selection when there is one, and otherwise all
        ' filtered files.
        If mSelKeys.Count = 0 Then Return mFilteredKeys
        Return mSelKeys
    End Function
    ''' <summary>
    ''' FileSystemWatcher raises events on a worker thread, so they are posted on to the thread that
    ''' made this object (sender mSync marks the posted call), which also reads the lists.
    ''' </summary>
    Private Sub mWatcher_OnChange(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles mWatcher.Changed, mWatcher.Created, mWatcher.Deleted
        If mSync IsNot Nothing And sender IsNot mSync Then mSync.Post(Sub(o) mWatcher_OnChange(mSync, e), Nothing) : Exit Sub
        ' Temporary and lock files that editors create are ignored.
        If e.Name.StartsWith("~") Then Exit Sub
        If e.Name.EndsWith("tmp") Then Exit Sub
        Select Case e.ChangeType
            Case System.IO.WatcherChangeTypes.Created
                ' Change_FileNew is raised even when the filter keeps the file out of the list.
                Me.base_AddFile(e.FullPath)
                RaiseEvent Change_FileNew(e.FullPath)
            Case System.IO.WatcherChangeTypes.Deleted
                Me.base_RemoveFile(e.FullPath)
                ' Change_FileRemoved is raised even when the file was never listed.
                RaiseEvent Change_FileRemoved(e.FullPath)
        End Select
    End Sub
    Private Sub mWatcher_OnRenamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs) Handles mWatcher.Renamed

    End Sub
#End Region

#Region "State Interface"
    Public Sub State_Load(ByVal xDoc As XmlDocument) Implements State.IState.State_Load
        Me.State_Load(xDoc, State_Node, State_keyPrefix)
    End Sub
    Public Sub State_Save(ByVal xDoc As XmlDocument) Implements State.IState.State_Save
        Me.State_Save(xDoc, State_Node, State_keyPrefix)
    End Sub
    Public Sub State_Load(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String) Implements State.IState.State_Load

        ' Only the sort settings are saved. Loading them does not sort the current lists again.
        mudtProps.SortOrder = CType(State.xml_GetProp(xDoc, sNode, keyPrefix & "sort_order", Type_SortOrder.Name), Type_SortOrder)
        State.xml_LoadProp(mudtProps.SortReversed, False, keyPrefix & "sort_reversed", sNode, xDoc)

    End Sub

    Public Sub State_Save(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String) Implements State.IState.State_Save

        ' Saved as the enum's integer value, so reordering Type_SortOrder changes what saved
        ' settings mean.
        State.xml_SetProp(xDoc, sNode, keyPrefix & "sort_order", CInt(mudtProps.SortOrder))
        State.xml_SetProp(xDoc, sNode, keyPrefix & "sort_reversed", mudtProps.SortReversed)

    End Sub

    Private Property State_Node() As String Implements State.IState.State_Node
        Get
            Return mudtProps.stateNode
        End Get
        Set(ByVal Value As String)
            mudtProps.stateNode = Value
        End Set
    End Property
    Private Property State_keyPrefix() As String Implements State.IState.State_keyPrefix
        Get
            Return mudtProps.statePrefix
        End Get
        Set(ByVal Value As String)
            mudtProps.statePrefix = Value
        End Set
    End Property

#End Region

End Class
