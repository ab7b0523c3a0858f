Imports ExpTreeLib
Imports System.IO
Imports System.Drawing

''' -----------------------------------------------------------------------------
''' Project	 : Stereo3D
''' Class	 : FileManager2
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Get list of files, set current, selected
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public Class FileManager2
  Implements IComparer, State.IState

#Region " Properties "

#End Region


  Public Event ChangedDirectory()
  Public Event ChangedSelected()
  Public Event ChangedCurrentFile()
  Public Event ChangedSort()
  Public Event Change_FileNew(ByVal path As String)
  Public Event Change_FileRemoved(ByVal path As String)

  Private Structure FMProps
    Public stateNode As String ' xml node
    Public statePrefix As String  ' xmlPath prefix to fManager 

    Public keyCurrent As String ' copied to Cur_Path

    Public srcDir As String ' directory to get images from

    'sort order properties
    Public SortOrder As Type_SortOrder
    Public SortReversed As Boolean

    Public Filter_Ext As PresData.a_EVBEVELType.Type_FileExt
    Public Filter_ExcludeDir As Boolean
  End Structure
  Private mudtProps As FMProps

  Private mFiles As Hashtable = New Hashtable ' files with same extension (filter), then Key is lower pathName (folders included here)
  Private mFilteredKeys As ArrayList = New ArrayList ' Same key as mFiles, but only supported files (of same type)
  Private mSelKeys As ArrayList = New ArrayList   'keys to sel images

  Private WithEvents mWatcher As IO.FileSystemWatcher
  Private msrcDir As FileItem

  Private mflgEvents As Boolean = True
  ' The context of the thread that made this object (the UI thread in the program).
  Private mSync As Threading.SynchronizationContext = Threading.SynchronizationContext.Current


#Region " Structures "

#End Region


#Region "Constructors, XML"


  Public Sub New()
    mWatcher = New FileSystemWatcher
    With mWatcher
      AddHandler .Changed, AddressOf mWatcher_OnChange
      AddHandler .Created, AddressOf mWatcher_OnChange
      AddHandler .Deleted, AddressOf mWatcher_OnChange
      AddHandler .Renamed, AddressOf mWatcher_OnRenamed
      ' DirectoryName is included so that subfolders created or deleted in the watched folder also
      ' update the list. The watcher stays disabled until SetDir gives it a path.
      .NotifyFilter = NotifyFilters.DirectoryName Or _
          NotifyFilters.FileName Or NotifyFilters.LastWrite
    End With

    With mudtProps
      .Filter_Ext = PresData.a_EVBEVELType.Type_FileExt.Image
      .Filter_ExcludeDir = True
      .keyCurrent = String.Empty
    End With

  End Sub

  ''' <summary>
  ''' Uses new().  Then sets dir (filters current selected file, etc).
  ''' </summary>
  ''' <param name="dir"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal dir As String)
    Me.New()
    Me.Dir = dir
  End Sub


#End Region

#Region " Manipulate Files Array "

  Private Function base_AddFile(ByVal file As CShItem) As Boolean

    Const cFuncName As String = "FileManager.base_AddFile"
    Dim sPath As String
    Dim flgAdded As Boolean

    If file Is Nothing Then Return False

    Try
      sPath = file.Path.ToLower
      ' Hashtable.Add throws on a key that already exists. The Catch turns a duplicate into a
      ' False return, and the duplicate is not added to mFilteredKeys a second time.
      mFiles.Add(sPath, file)

      ' filtered
      If (PresData.a_EVBEVELType.File_IsType(sPath, mudtProps.Filter_Ext)) _
          And (((mudtProps.Filter_ExcludeDir) And (file.IsFolder)) = False) Then
        mFilteredKeys.Add(sPath)
        flgAdded = True
      End If

    Catch ex As System.Exception
    End Try

    Return flgAdded
  End Function

  Private Sub base_AddFiles(ByVal paths() As String)
    Dim path As String
    Dim file As CShItem
    Dim flgAdded As Boolean

    For Each path In paths
      ' Only the filtered list is checked here. A path that is in mFiles but outside the filter
      ' still reaches base_AddFile, where the duplicate Add is caught.
      If Me.File_IndexOf(path) > -1 Then GoTo NextPath
      file = CShItem.GetCShItem(path)
      If file Is Nothing Then GoTo NextPath

      flgAdded = base_AddFile(file)

NextPath:
    Next path

    ' if added - then sort array
    If flgAdded Then mFilteredKeys.Sort(Me)
  End Sub

  Private Sub base_AddFile(ByVal path As String)
    base_AddFiles(New String() {path})
  End Sub

  Private Sub base_RemoveFile(ByVal path As String)
    path = path.ToLower

    'now the current sort order is constant no matter what the action.
    Sel_Unselect(path)
    ' Removing a key keeps the remaining list in sorted order, so no resort is needed.
    mFilteredKeys.Remove(path)
    mFiles.Remove(path)

  End Sub

  Private Sub SetDir(ByVal item As CShItem)
    If (item Is Nothing) Then Exit Sub

    Dim fis As ArrayList = New ArrayList
    Dim dis As ArrayList = New ArrayList

    Const cFuncName As String = "SetDir"

    ' Are you the new kids on the block?
    mFiles.Clear()
    mSelKeys.Clear()
    mFilteredKeys.Clear()

    ' My Computer is given only its drives and folders as children; file listing is skipped.
    If (item.DisplayName.Equals(CShItem.strMyComputer)) Then
      dis = item.GetDirectories(True)
    Else
      dis = item.GetDirectories(True)
      fis = item.GetFiles()
    End If

    ' add
    Dim cnt As Integer = fis.Count + dis.Count
    If (cnt > 0) Then
      Dim list As ArrayList = New ArrayList(cnt)
      list.AddRange(dis)
      list.AddRange(fis)
      Dim file As CShItem
      For Each file In list
        base_AddFile(file)
      Next file
      Me.Sort_Refresh()
    End If

    ' update sddir and watcher
    With mudtProps
      .srcDir = item.Path
    End With
    ' My Computer is no file system folder, which the watcher refuses, so it is not watched.
    With mWatcher
      If item.IsFileSystem Then .Path = item.Path
      .EnableRaisingEvents = item.IsFileSystem  ' watch is set with a path
    End With

    ' These two events are raised even between BeginUpdate and EndUpdate.
    RaiseEvent ChangedDirectory()
    RaiseEvent ChangedSelected()
  End Sub

  Public Sub BeginUpdate()
    Me.mflgEvents = False
  End Sub

  Public Sub EndUpdate()
    ' The flag is a single Boolean, so update blocks do not nest: the first EndUpdate turns events
    ' back on. EndUpdate always reloads the whole directory, which clears the selection.
    Me.mflgEvents = True
    Refresh()
  End Sub
  Public Sub Refresh()
    SetDir(CShItem.GetCShItem(Me.Dir))
  End Sub

  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Gets next dupfilename not in directory
  ''' </summary>
  ''' <param name="file">Full path to directory...apples as well a separate bits</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  ''' -----------------------------------------------------------------------------
  Private Function FileOp_GetUniqueFileName(ByVal file As String) As String

    Dim DupFile As String = String.Empty
    Dim DupAppend As String = "_Dup"
    Dim DupNumMax As Integer = Int32.MaxValue
    Dim FilePath, FileName, FileExt As String
    Dim DupNum As Integer = 1
    Dim flgFound As Boolean

    ' set variables
    FilePath = IO.Path.GetDirectoryName(file)
    FileName = IO.Path.GetFileNameWithoutExtension(file)
    FileExt = IO.Path.GetExtension(file)

    ' "C:\p\a.jpg" becomes "C:\p\a_Dup1.jpg", then "a_Dup2.jpg", and so on, until a name is free.
    ' Nothing is returned if no free name is found, and the caller then skips the file.
    Do
      DupFile = IO.Path.Combine(FilePath, FileName & DupAppend & _
          DupNum.ToString & FileExt)
      If (IO.File.Exists(DupFile) = False) Then
        flgFound = True
        Exit Do
      End If

      DupNum += 1
    Loop Until DupNum > DupNumMax

    ' return
    If (flgFound) Then
      Return DupFile
    Else
      'ohoh
      Return Nothing
    End If
  End Function

  Enum FileOp_typeOnDuplicate
    skip              ' duplicate file will not be copied
    overwrite         ' duplicate file will be over-written
    rename            ' duplicate file will get renamed
  End Enum
  Public Function FileOp_Copy(ByVal srcFiles() As String, _
      ByVal destDir As String, Optional ByVal onDuplicate As FileOp_typeOnDuplicate = FileOp_typeOnDuplicate.skip) As Integer
    Dim srcFile, destFile As String
    Dim cnt As Integer
    Dim flgCopy As Boolean

    ' When destDir does not exist the function returns 0, and BeginUpdate is never called.
    If (Directory.Exists(destDir) = False) Then
    Else
      destFile = String.Empty
      ' The update block makes EndUpdate reload the folder after the loop, which also clears the
      ' selection.
      BeginUpdate()
      For Each srcFile In srcFiles
        If srcFile Is Nothing Then Continue For
        Try
          If (File.Exists(srcFile)) Then
            ' setup
            destFile = IO.Path.Combine(destDir, IO.Path.GetFileName(srcFile))

            ' is duplicate?
            If (File.Exists(destFile)) Then
              ' duplicate file
              Select Case onDuplicate
                Case FileOp_typeOnDuplicate.overwrite
                  ' File.Copy without an overwrite flag throws when the target exists, so the
                  ' target is deleted first. A file copied onto itself is skipped.
                  If (String.Compare(IO.Path.GetFullPath(srcFile), IO.Path.GetFullPath(destFile), True) = 0) Then
                    flgCopy = False
                  Else
                    File.Delete(destFile)
                    flgCopy = True
                  End If
                Case FileOp_typeOnDuplicate.rename
                  ' get unique filename
                  destFile = FileOp_GetUniqueFileName(destFile)
                  If (destFile Is Nothing) Then
                    flgCopy = False
                  Else
                    flgCopy = True
                  End If
                Case Else
                  flgCopy = False
              End Select

            Else
              ' not dups
              flgCopy = True
            End If

          End If

          ' flgCopy is reset after each copy, so a missing source in the next pass stays uncopied.
          If (flgCopy) Then
            flgCopy = False
            File.Copy(srcFile, destFile)
            cnt += 1
          End If

        Catch ex As Exception
        End Try
      Next srcFile
      EndUpdate()
      Return cnt
    End If
  End Function

  Public Function FileOp_Move(ByVal srcFiles() As String, _
    ByVal destDir As String, Optional ByVal onDuplicate As FileOp_typeOnDuplicate = FileOp_typeOnDuplicate.skip) As Integer
    Dim srcFile, destFile As String
    Dim cnt As Integer
    Dim flgCopy As Boolean

    If (Directory.Exists(destDir) = False) Then
    Else
      destFile = String.Empty
      BeginUpdate()
      For Each srcFile In srcFiles
        If srcFile Is Nothing Then Continue For
        Try
          If (File.Exists(srcFile)) Then
            ' setup
            destFile = IO.Path.Combine(destDir, IO.Path.GetFileName(srcFile))

            ' is duplicate?
            If (File.Exists(destFile)) Then
              ' duplicate file
              Select Case onDuplicate
                Case FileOp_typeOnDuplicate.overwrite
                  If (String.Compare(IO.Path.GetFullPath(srcFile), IO.Path.GetFullPath(destFile), True) = 0) Then
                    flgCopy = False
                  Else
                    File.Delete(destFile)
                    flgCopy = True
                  End If
                Case FileOp_typeOnDuplicate.rename
                  ' get unique filename
                  destFile = FileOp_GetUniqueFileName(destFile)
                  If (destFile Is Nothing) Then
                    flgCopy = False
                  Else
                    flgCopy = True
                  End If
                Case Else
                  flgCopy = False
              End Select

            Else
              ' not dups
              flgCopy = True
            End If

          End If

          If (flgCopy) Then
            flgCopy = False
            ' Moving a file out of the watched folder also raises the watcher's Deleted event for
            ' it.
            File.Move(srcFile, destFile)
            cnt += 1
          End If

        Catch ex As Exception
        End Try
      Next srcFile
      EndUpdate()
      Return cnt
    End If
  End Function

#End Region

#Region "File Array Functions"


  Public Function Files_Count() As Integer
    Return Files_Count(mudtProps.Filter_Ext)
  End Function

  Public Function Files_Count(ByVal filter As PresData.a_EVBEVELType.Type_FileExt) As Integer
    Dim enum_ As IDictionaryEnumerator
    Dim item As CShItem
    Dim i As Integer

    ' All counts every cached entry, folders included. The current filter uses the filtered list.
    If filter = PresData.a_EVBEVELType.Type_FileExt.All Then
      Return Me.mFiles.Count
    ElseIf filter = Me.mudtProps.Filter_Ext Then
      Return Me.mFilteredKeys.Count
    End If

    'Count files of this type that are not in the folder filter.
    enum_ = mFiles.GetEnumerator
    While enum_.MoveNext
      item = enum_.Value
      If PresData.a_EVBEVELType.File_IsType(item.Path, filter) Then i += 1
    End While
    Return i
  End Function

  Public Function Files_Paths() As String()
    Return Files_Paths(mudtProps.Filter_Ext)
  End Function

  Public Function Files_Paths(ByVal filter As PresData.a_EVBEVELType.Type_FileExt) As String()
    Dim list() As CShItem = Files_FileItems(filter)
    Dim ndxMax As Integer = list.Length - 1
    Dim files() As String = New String(ndxMax) {}

    For ndx As Integer = 0 To ndxMax
      files.SetValue(list(ndx).Path, ndx)
    Next ndx
    Return files
  End Function

  Public Function Files_FileItems() As CShItem()
    Return Files_FileItems(mudtProps.Filter_Ext)
  End Function

  Public Function Files_FileItems(ByVal filter As PresData.a_EVBEVELType.Type_FileExt) As CShItem()
    Dim FIs() As CShItem
    Dim key As String
    Dim i As Integer

    ' For All, items come in Hashtable order, which is not the sort order. The current filter
    ' gives items in sorted order.
    If filter = PresData.a_EVBEVELType.Type_FileExt.All Then
      FIs = New CShItem(mFiles.Count - 1) {}
      mFiles.Values.CopyTo(FIs, 0)
    ElseIf filter = Me.mudtProps.Filter_Ext Then
      FIs = New CShItem(Me.mFilteredKeys.Count - 1) {}
      For Each key In Me.mFilteredKeys
        FIs.SetValue(mFiles.Item(key), i)
        i += 1
      Next key
    Else
      'Files of this type that are not in the folder filter.
      Dim ndxMax As Integer = Files_Count(filter) - 1
      FIs = New CShItem(ndxMax) {}
      For Each shItem As CShItem In mFiles.Values
        If PresData.a_EVBEVELType.File_IsType(shItem.Path, filter) Then
          FIs.SetValue(shItem, i)
          i += 1
        End If
      Next shItem
    End If
    Return FIs
  End Function

#End Region

#Region "File Array Helper Functions"

  'set index to get key
  Private Function File_KeyOf(ByVal index As Integer) As String
    Dim key As Object = mFilteredKeys.Item(index)

    If key Is Nothing Then
      Return String.Empty
    Else
      Return key.ToString
    End If
  End Function

  Private Function File_IndexOf(ByVal path As String) As Integer
    Return Me.mFilteredKeys.IndexOf(path.ToLower)
  End Function

  Public Function File_Number(ByVal path As String) As Integer
    ' The result is 1-based, and 0 means the path is not in the filtered list.
    Return File_IndexOf(path) + 1
  End Function

#End Region

#Region "Selected File Array Functions"

  Public Function Selected_Count() As Integer
    Return mSelKeys.Count
  End Function

  Public Function Selected_IsSelected(ByVal path As String) As Boolean
    Return mSelKeys.Contains(path.ToLower)
  End Function

  Public Function Selected_Paths() As String()
    Return DirectCast(mSelKeys.ToArray(GetType(String)), String())
  End Function

  Public Function Selected_Path(ByVal index As Integer) As String
    If (index < 0 Or index >= mSelKeys.Count) Then Return String.Empty
    Return mSelKeys.Item(index).ToString
  End Function

  Public Function Selected_FileItems() As CShItem()
    Dim sels(mSelKeys.Count - 1) As CShItem
    Dim selKey As String
    Dim num As Integer

    'Add selected image files
    For Each selKey In mSelKeys
      sels.SetValue(mFiles.Item(selKey), num)
      num += 1
    Next selKey
    Return sels
  End Function

  Public Function Selected_FileItem(ByVal index As Integer) As CShItem
    If (index < 0 Or index >= mSelKeys.Count) Then Return Nothing
    Return Item(mSelKeys.Item(index).ToString())
  End Function

  Private Function Selected_Key(ByVal index As Integer) As String
    If (index < 0 Or index >= mSelKeys.Count) Then Return String.Empty
    Return mSelKeys.Item(index).ToString
  End Function

#End Region

#Region "Selected File Array Edit Functions"

  Public Sub Sel_AddRange(ByVal paths() As String, _
        Optional ByVal flgClear As Boolean = False)
    Dim flgChanged As Boolean
    ' A clear always counts as a change, so Sel_None raises ChangedSelected even when nothing was
    ' selected.
    If flgClear Then
      mSelKeys.Clear()
      flgChanged = True
    End If
    For Each path As String In paths
      path = path.ToLower
      ' Selected keys are lowercased, unique, and limited to files in the filtered list.
      If (Me.File_IndexOf(path) >= 0) And (mSelKeys.Contains(path) = False) Then
        mSelKeys.Add(path)
        flgChanged = True
      End If
    Next

    If flgChanged Then
      ' Sorting with the same comparer keeps the selection in the same order as the filtered list.
      mSelKeys.Sort(Me)
      Sel_OnChange()
    End If
  End Sub

  ''' <summary>
  ''' Sets all numbers in OrderIndexes array to selected
  ''' </summary>
  ''' <param name="OrderIndexes">Item Index</param>
  ''' <param name="flgClear">Optional.  Previous selected items will be removed if true</param>
  ''' <remarks></remarks>
  Public Sub Sel_AddRange(ByVal OrderIndexes() As Integer, _
      Optional ByVal flgClear As Boolean = False)
    Dim i, selNdxMax As Integer
    Dim paths(OrderIndexes.Length - 1) As String

    ' set vars
    selNdxMax = OrderIndexes.Length - 1

    ' set array of current directory file names
    For i = 0 To selNdxMax
      ' An index out of range yields an empty path, which the filtered list never contains, so it
      ' is dropped.
      paths(i) = ItemPath(OrderIndexes(i)) ' file
    Next i

    ' add
    Sel_AddRange(paths, flgClear)
  End Sub


  ''' <summary>
  ''' Adds the file to selected files array, don't call when adding bunches
  ''' </summary>
  ''' <param name="path">full path (case-insensitive) to file</param>
  ''' <param name="flgClear">Optional. Previous selected items are removed if true</param>
  ''' <remarks>Case insenstive.  Does not add duplicates or non-existent files
  ''' </remarks>
  Public Sub Sel_Add(ByVal path As String, Optional ByVal flgClear As Boolean = False)
    Sel_AddRange(New String() {path}, flgClear)
  End Sub

  Public Sub Sel_Add(ByVal OrderIndex As Integer, Optional ByVal flgClear As Boolean = False)
    Sel_AddRange(New String() {ItemPath(OrderIndex)}, flgClear)
  End Sub

  Public Sub Sel_Unselect(ByVal paths() As String)
    Dim flgChanged As Boolean

    For Each path As String In paths
      path = path.ToLower
      If mSelKeys.Contains(path) Then
        mSelKeys.Remove(path)
        flgChanged = True
      End If
    Next path
    If flgChanged Then Sel_OnChange()
  End Sub

  ''' <summary>
  ''' Unselects the file (case-insenstive) given - if it's currently selected
  ''' </summary>
  ''' <param name="path">full path to file</param>
  ''' <remarks></remarks>
  Public Sub Sel_Unselect(ByVal path As String)
    Sel_Unselect(New String() {path})
  End Sub

  Public Sub Sel_All()
    Sel_AddRange(Files_Paths, True)
  End Sub

  Public Sub Sel_Invert()
    Dim paths As ArrayList = New ArrayList

    ' This builds the complement of the selection within the filtered files, then replaces the
    ' selection with it.
    For Each path As String In Files_Paths()
      path = path.ToLower
      If (mSelKeys.Contains(path) = False) Then
        paths.Add(path)
      End If
    Next path
    Sel_AddRange(DirectCast(paths.ToArray(GetType(String)), String()), True)
  End Sub

  Public Sub Sel_None()
    Dim items() As String = New String() {}
    Sel_AddRange(items, True)
  End Sub

  Private Sub Sel_OnChange()
    If mflgEvents Then
      RaiseEvent ChangedSelected()
    End If
  End Sub

#End Region

#Region "Current Properties"


  Private Property Cur_Key() As String
    Get
      Return mudtProps.keyCurrent
    End Get
    Set(ByVal value As String)
      ' The lookup uses the lowercased key, but the value is stored as passed. Readers therefore
      ' go through Item, which lowercases again. Passing Nothing throws here, which is why
      ' Cur_FileItem passes String.Empty instead.
      If mFiles.Contains(value.ToLower) Then
        ' set current to this file (value can contain directory or file

        If (String.Compare(value, mudtProps.keyCurrent, True) <> 0) Then
          ' changed!
          mudtProps.keyCurrent = value
          Cur_OnChange()
        End If
      Else
        ' otherwise invalid, set to nothing
        If (mudtProps.keyCurrent <> String.Empty) Then
          ' changed!
          mudtProps.keyCurrent = String.Empty
          Cur_OnChange()
        End If
      End If
    End Set
  End Property

  Private Sub Cur_OnChange()
    If mflgEvents Then
      RaiseEvent ChangedCurrentFile()
    End If
  End Sub

  Public Property Cur_Path() As String
    Get
      Dim si As CShItem = Item(mudtProps.keyCurrent)
      If (si Is Nothing) Then Return String.Empty
      Return si.Path
    End Get
    Set(ByVal value As String)
      Cur_Key = value
    End Set
  End Property

  Public Property Cur_FileItem() As CShItem
    Get
      Return Item(mudtProps.keyCurrent)
    End Get
    Set(ByVal value As CShItem)
      If (value Is Nothing) Then
        Cur_Path = String.Empty
      Else
        Cur_Path = value.Path
      End If
    End Set
  End Property

  Public Function Cur_IsCurrent(ByVal path As String) As Boolean
    Return (path = mudtProps.keyCurrent)
  End Function


  Public Sub Cur_SetTo_PreviousNext(ByVal FileSet As Type_FileSet, ByVal PrevNext As Type_PreviousNext, _
      Optional ByVal flgLoop As Boolean = True)
    Dim curitem As CShItem = Cur_FileItem

    Dim beforeAfter As Type_BeforeAfter
    If PrevNext = Type_PreviousNext.Previous Then
      beforeAfter = Type_BeforeAfter.Before
    Else
      beforeAfter = Type_BeforeAfter.After
    End If

    ' Without a current file, the first file of the set is taken whichever direction was asked
    ' for.
    If curitem Is Nothing Then
      Cur_FileItem = Sort_FileItem(FileSet, Type_FirstLast.First)
    Else
      ' If the current file is not in the set, or the end is reached with flgLoop False, Nothing
      ' comes back and the current file is cleared.
      Cur_FileItem = Sort_FileItem(FileSet, beforeAfter, Cur_FileItem, flgLoop)
    End If
  End Sub

  Public Sub Cur_SetTo_FirstLast(ByVal FileSet As Type_FileSet, ByVal FirstLast As Type_FirstLast)
    Cur_FileItem = Sort_FileItem(FileSet, FirstLast)
  End Sub

#End Region

#Region "Filters"
  Public Property Filter_extension() As PresData.a_EVBEVELType.Type_FileExt
    Get
      Return Me.mudtProps.Filter_Ext
    End Get
    Set(ByVal value As PresData.a_EVBEVELType.Type_FileExt)
      If mudtProps.Filter_Ext = value Then Exit Property

      'define new filter
      mudtProps.Filter_Ext = value

      'set filtered keys
      mSelKeys.Clear()
      mFilteredKeys.Clear()
      For Each FI As CShItem In mFiles.Values
        Dim path As String = FI.Path.ToLower
        If (PresData.a_EVBEVELType.File_IsType(path, mudtProps.Filter_Ext)) _
            And (((mudtProps.Filter_ExcludeDir) And (FI.IsFolder)) = False) Then
          mFilteredKeys.Add(path)
        End If
      Next FI

      'now sort files and set current to empty string
      Sort_Refresh()
      ' Current and selection are cleared because they may now fall outside the filter.
      Cur_Key = String.Empty 'because current path is now filtered out
      Sel_None()
    End Set
  End Property

  Public Property Filter_NoDir() As Boolean
    Get
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property

#End Region

#Region "Sort Properties"


  ''' <summary>
  ''' Set sort properties on both parameters
  ''' </summary>
  ''' <param name="order"></param>
  ''' <param name="flgReversed"></param>
  ''' <remarks></remarks>
  Public Sub Sort(ByVal order As Type_SortOrder, Optional ByVal flgReversed As Boolean = False)
    If (order = mudtProps.SortOrder _
        And flgReversed = mudtProps.SortReversed) Then
      Exit Sub ' nothing changed
    End If
    ' else No, something changed

    mudtProps.SortOrder = order
    mudtProps.SortReversed = flgReversed

    Sort_Refresh()

    ' ChangedSort is raised even between BeginUpdate and EndUpdate.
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

  Private Sub Sort_Refresh()
    mFilteredKeys.Sort(Me)
    mSelKeys.Sort(Me)
  End Sub

#End Region

#Region "Sort: Manipulate"


  ' Compare is used to sort filtered and selected array.
  Private Function IComparer_Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
    Dim result As Integer
    Dim Info1, Info2 As CShItem

    ' Both arguments must be keys that are present in mFiles. A key missing from mFiles leaves
    ' Info1 or Info2 as Nothing, and the member access below then throws inside the sort.
    Info1 = DirectCast(mFiles.Item(x), CShItem)
    Info2 = DirectCast(mFiles.Item(y), CShItem)

    'Folders first, regardless of sort order.
    If Info1.IsFolder Xor Info2.IsFolder Then
      If Info1.IsFolder Then Return -1
      Return 1
    End If

    'Sort non-folder files or folders by name, size ... based on current sort.
    'Remember that these are not persistent.
    Select Case mudtProps.SortOrder
      Case Type_SortOrder.Extension
        result = String.Compare(System.IO.Path.GetExtension(Info1.Path), System.IO.Path.GetExtension(Info2.Path), True)
      Case Type_SortOrder.FileDate
        result = DateTime.Compare(Info1.LastWriteTime, Info2.LastWriteTime)
      Case Type_SortOrder.Name
        result = String.Compare(Info1.DisplayName, Info2.DisplayName, True)
      Case Type_SortOrder.Type
        result = String.Compare(Info1.TypeName, Info2.TypeName, True)
      Case Type_SortOrder.Size
        result = Info1.Length.CompareTo(Info2.Length)
      Case Else
        result = Info1.ToString.CompareTo(Info2)
    End Select

    'Reverse sort order if needed.
    If mudtProps.SortReversed Then result = result * -1
    Return result

  End Function

  ''' <summary>
  ''' Gets the file keys
  ''' </summary>
  ''' <param name="FileSetType">Filtered or selected</param>
  ''' <returns>Keys of the filtered or the selected files</returns>
  ''' <remarks></remarks>
  Private Function FileSetKeys(ByVal FileSetType As Type_FileSet) As ArrayList
    Select Case FileSetType
      Case Type_FileSet.Filtered : Return mFilteredKeys
      Case Type_FileSet.Selected : Return mSelKeys
      Case Else : Return New ArrayList
    End Select
  End Function


  Public Overloads Function Sort_FileItem(ByVal FileSet As Type_FileSet, ByVal FirstLast As Type_FirstLast) As CShItem

    ' get key index
    Dim ndx As Integer = -1

    'Resolve file array and return key.  Null is returned if array is empty.
    Dim fileKeys As ArrayList = FileSetKeys(FileSet)

    If fileKeys.Count > 0 Then
      If FirstLast = Type_FirstLast.First Then
        ndx = 0
      Else
        ndx = fileKeys.Count - 1
      End If
    End If

    ' return values
    If ndx = -1 Then
      Return Nothing
    Else
      Return Item(fileKeys.Item(ndx).ToString)
    End If

  End Function

  ''' <summary>
  ''' Returns next/previous image
  ''' </summary>
  ''' <param name="flgLoop">loop at end?</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overloads Function Sort_FileItem(ByVal FileSet As Type_FileSet, _
      ByVal BeforeAfter As Type_BeforeAfter, ByVal FI As CShItem, Optional ByVal flgLoop As Boolean = True) As CShItem
    If FI Is Nothing Then Return Nothing

    ' get key index
    Dim ndx As Integer = -1

    'get file keys ArrayList.
    Dim fileKeys As ArrayList = FileSetKeys(FileSet)

    Dim key As String = FI.Path.ToLower
    Dim ndxCurrent As Integer = fileKeys.IndexOf(key)

    ' THE CODE
    If ndxCurrent < 0 Then
      ' not found - return nothing
      ndx = -1
    ElseIf BeforeAfter = Type_BeforeAfter.Before Then
      ' previous (before)
      If ndxCurrent = 0 Then
        ' at start
        If flgLoop Then
          ndx = fileKeys.Count - 1
        Else
          ' no loop - return nothing
          ndx = -1
        End If
      Else
        ndx = ndxCurrent - 1
      End If
    Else
      ' next (after)
      If ndxCurrent = fileKeys.Count - 1 Then
        ' at end
        If flgLoop Then
          ndx = 0 ' first
        Else
          ' no loop
          ndx = -1
        End If
      Else
        ndx = ndxCurrent + 1
      End If
    End If

    ' return values
    If ndx = -1 Then
      Return Nothing
    Else
      Return Item(fileKeys.Item(ndx).ToString)
    End If

  End Function

  Public Function Sort_Path(ByVal FileSet As Type_FileSet, ByVal FirstLast As Type_FirstLast) As String
    Dim FI As CShItem = Sort_FileItem(FileSet, FirstLast)
    If FI Is Nothing Then Return String.Empty
    Return FI.Path
  End Function

  Public Function Sort_Path(ByVal FileSet As Type_FileSet, _
    ByVal BeforeAfter As Type_BeforeAfter, ByVal path As String, _
    Optional ByVal flgLoop As Boolean = True) As String
    Dim sortedPath As String
    Dim FI As CShItem
    Dim FI_new As CShItem

    sortedPath = String.Empty
    ' Only existing files are looked up, so a folder path or a deleted file returns an empty
    ' string.
    If File.Exists(path) Then
      FI = CShItem.GetCShItem(path)
      FI_new = Sort_FileItem(FileSet, BeforeAfter, FI, flgLoop)
      If (FI_new Is Nothing) = False Then
        sortedPath = FI_new.Path
      End If
    End If

    Return sortedPath
  End Function


  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' Gets index based on path.
  ''' </summary>
  ''' <param name="Path"></param>
  ''' <returns>Path index, -1 if not in array</returns>
  ''' <remarks></remarks>
  ''' -----------------------------------------------------------------------------
  Public Function Sort_FileIndex(ByVal FileSet As Type_FileSet, ByVal Path As String) As Integer
    Dim fileKeys As ArrayList = FileSetKeys(FileSet)

    'Get the index - path must be lowercase because keys are stored as lowercase
    Return fileKeys.IndexOf(Path.ToLower)
  End Function



#End Region

#Region "EVBEVEL Stuff"
  ''' <summary>
  ''' Gets image bitmap
  ''' </summary>
  ''' <param name="srcFile"></param>
  ''' <returns>Image bitmap (does not loads cross eye)</returns>
  ''' <remarks></remarks>
  Public Shared Function Thm_objBM(ByVal srcFile As String) As belleroLib.Bitmap_GDI
    ' set variables
    Dim srcThmSize As Size = PresData.a_EVBEVELType.View_Size(Thm_DefaultSize, PresData.a_EVBEVELType.ViewTypes.CrossEye)
    ' The default root is a relative path, so it resolves against the process's current directory.
    Dim thmDir As String = FileManager2.Thm_Dir(srcFile, Thm_DefaultRootDir)

    ' get thumnail image
    Return Thm_objBM(srcFile, thmDir, srcThmSize, Type_thmUpdate.NoUpdate)
  End Function

  ''' <summary>
  ''' Checks if 3DPanorma thumbnail file exists.  Logic
  ''' </summary>
  ''' <param name="srcFile">absolute path to source files</param>
  ''' <param name="thmDir">absolute path to thumbnail directory</param>
  ''' <param name="thmSize">size of thumbnail file - will only return a thumbnail of same aspect ratio (same width/height ratio)</param>
  ''' <param name="udtThmUpdate">Setting for when to create a new thumbnail file</param>
  ''' <returns>a new Bitmap_GDI object with a thm</returns>
  ''' <remarks>New bitmap is full resolution, so if it's bigger than what's needed it could
  ''' probably be draw better, but then it takes longer to load from disk as well.
  ''' </remarks>
  Public Shared Function Thm_objBM(ByVal srcFile As String, ByVal thmDir As String, _
      ByVal thmSize As Size, ByVal udtThmUpdate As Type_thmUpdate) As belleroLib.Bitmap_GDI

    Dim bm As belleroLib.Bitmap_GDI = New belleroLib.Bitmap_GDI
    Dim thmFile As String
    Dim flgFileExists, flgThmValidSize, flgThmLoaded As Boolean

    ' Every failure is swallowed, including a missing source. The caller then gets the Bitmap_GDI
    ' as constructed, with nothing loaded into it.
    Try
      ' set variables, merge does because not of actual thumbnail bitmap size.
      If (File.Exists(srcFile) = False) Then
        Throw New Exception("Source file does not exist")
      End If
      thmFile = FileManager2.Thm_File(srcFile, thmDir)
      If (File.Exists(thmFile)) Then
        flgFileExists = True
        ' A cached thumbnail is used only if it was created later than the source. An older
        ' thumbnail is ignored and the source is loaded instead.
        If (File.GetCreationTime(thmFile) > _
            File.GetCreationTime(srcFile)) Then
          flgThmLoaded = bm.Load_WithStereoAutoDetect(thmFile)
        End If
      End If

      ' check size, same ratio
      If (flgThmLoaded) Then
        Dim thmCurSize As Rectangle = bm.BoundingRect
        ' The cached bitmap is kept when one side matches the requested size exactly and the other
        ' side is not larger. For a requested 300x150, a cached 300x120 or 280x150 is kept and a
        ' cached 200x100 is rejected.
        If (thmCurSize.Width = thmSize.Width) Then
          If (thmCurSize.Height <= thmSize.Height) Then flgThmValidSize = True
        ElseIf (thmCurSize.Height = thmSize.Height) AndAlso (thmCurSize.Width <= thmSize.Width) Then
          flgThmValidSize = True
        End If
      End If

      ' create new thumbnail
      If (flgThmLoaded = False) Or (flgThmValidSize = False) Then
        bm.Load_WithStereoAutoDetect(srcFile)
      End If

      ' save thumbNail
      If (udtThmUpdate = Type_thmUpdate.Update_Always) Or _
          ((udtThmUpdate = Type_thmUpdate.Update_OnlyIfNoThmFile) And (flgFileExists = False)) Or _
          ((udtThmUpdate = Type_thmUpdate.Update_IfDifferent) And ((flgThmLoaded And flgThmValidSize) = False)) _
          Then
        Dim bmThm As Bitmap = bm.bm_RenderToBitmap(thmSize, PresData.a_EVBEVELType.ViewTypes.CrossEye)
        belleroLib.Bitmap_GDI.bm_SaveToFile(bmThm, thmFile, 50)
        If bmThm IsNot Nothing Then bmThm.Dispose()
      End If

    Catch ex As Exception
    End Try

    Return bm
  End Function
  ''' <summary>
  ''' gets thumnail directory given the source file name or directory and root thumnail directory
  ''' </summary>
  ''' <param name="srcDir">Directory of source file</param>
  ''' <param name="thmsDirRoot">Where to store all thumbnail files</param>
  ''' <returns>root thumbnail directory</returns>
  ''' <remarks>Version 3 changes for all evbevel files at same root directory</remarks>
  Public Shared Function Thm_Dir(ByVal srcDir As String, _
      ByVal thmsDirRoot As String) As String

    'Get directory if not passed.
    If Directory.Exists(srcDir) = False And File.Exists(srcDir) Then
      srcDir = Path.GetDirectoryName(srcDir)
    End If

    'Find subdirectory to hang thumbnails on.
    srcDir = srcDir.Replace(Path.VolumeSeparatorChar, "_")

    'Return full thumbnail directory.
    Return Path.Combine(thmsDirRoot, srcDir)

  End Function


  ''' <summary>
  ''' Gets thumnail file name given the source file and thumbnail directory
  ''' </summary>
  ''' <param name="srcFile">thumbnail file name for given source file</param>
  ''' <param name="thmDir"></param>
  ''' <returns>thumnail file name</returns>
  ''' <remarks></remarks>
  Public Shared Function Thm_File(ByVal srcFile As String, _
      ByVal thmDir As String) As String

    ' The thumbnail keeps the source file name, placed inside the thumbnail directory.
    Dim thumbFile As String = Path.Combine(thmDir, Path.GetFileName(srcFile))

    'No longer using PNG 2.7 - 8/25/09
    If PresData.a_EVBEVELType.File_IsType(srcFile, PresData.a_EVBEVELType.Type_FileExt.StereoRL) Then
      ' jps thumbs
      thumbFile = Path.ChangeExtension(thumbFile, ".jps")
    ElseIf PresData.a_EVBEVELType.File_IsType(srcFile, PresData.a_EVBEVELType.Type_FileExt.Image) Then
      thumbFile = Path.ChangeExtension(thumbFile, ".jpg")
    End If

    Return thumbFile
  End Function

  ''' <summary>
  ''' Issues standard size for a thumbnail
  ''' </summary>
  ''' <returns>default size</returns>
  ''' <remarks></remarks>
  Public Shared Function Thm_DefaultSize() As Size
    Return New Size(150, 150)
  End Function
  Public Shared Function Thm_DefaultRootDir() As String
    Return "EVBEVEL thumbs"
  End Function

#End Region

#Region "Item Views"

  Public Property Dir() As String
    Get
      Return mudtProps.srcDir
    End Get
    Set(ByVal value As String)

      ' Setting the same string again, or a folder that does not exist, is ignored. The comparison
      ' is case-sensitive.
      If mudtProps.srcDir <> value And Directory.Exists(value) Then
        SetDir(CShItem.GetCShItem(value))
      End If
    End Set
  End Property

  Public Function Item(ByVal ndx As Integer) As CShItem
    If (ndx < 0 Or ndx >= mFilteredKeys.Count) Then Return Nothing

    Return Item(mFilteredKeys.Item(ndx).ToString())
  End Function

  Public Function Item(ByVal key As String) As CShItem
    ' A missing key gives Nothing, and a key of Nothing throws.
    Return DirectCast(mFiles.Item(key.ToLower), CShItem)

  End Function
  ''' <summary>
  ''' Item full path at index
  ''' </summary>
  ''' <param name="ndx">index</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function ItemPath(ByVal ndx As Integer) As String
    Dim si As CShItem = Item(ndx)
    If si Is Nothing Then Return String.Empty Else Return si.Path
  End Function

  Public Function ItemPath(ByVal key As String) As String
    Dim si As CShItem = Item(key)
    If si Is Nothing Then Return String.Empty Else Return si.Path
  End Function

  Private Function Keys() As ArrayList
    ' An empty selection means the whole filtered list is used.
    If mSelKeys.Count = 0 Then
      Return mFilteredKeys
    Else
      Return mSelKeys
    End If
  End Function

  ''' <summary>
  ''' The watcher raises this on a worker thread, so it is posted on to the thread that made this
  ''' object (sender mSync marks the posted call), which also reads the lists and gets Change_FileNew
  ''' and Change_FileRemoved.
  ''' </summary>
  Private Sub mWatcher_OnChange(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
    If mSync IsNot Nothing And sender IsNot mSync Then mSync.Post(Sub(o) mWatcher_OnChange(mSync, e), Nothing) : Exit Sub
    If e.Name.StartsWith("~") Then Exit Sub
    If e.Name.EndsWith("tmp") Then Exit Sub
    ' Only Created and Deleted are handled. Changed events pass the name checks but alter nothing.
    Select Case e.ChangeType
      Case IO.WatcherChangeTypes.Created
        ' Add Image to files array
        base_AddFile(e.FullPath)
        RaiseEvent Change_FileNew(e.FullPath)
      Case IO.WatcherChangeTypes.Deleted
        base_RemoveFile(e.FullPath)
        RaiseEvent Change_FileRemoved(e.FullPath)
    End Select

  End Sub

  Private Sub mWatcher_OnRenamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
  End Sub
#End Region

#Region "State Members"
  Public Sub State_Load(ByVal xDoc As System.Xml.XmlDocument) Implements State.IState.State_Load
    Me.State_Load(xDoc, State_Node, State_keyPrefix)
  End Sub
  Public Sub State_Save(ByVal xDoc As System.Xml.XmlDocument) Implements State.IState.State_Save
    Me.State_Save(xDoc, State_Node, State_keyPrefix)
  End Sub
  ''' <summary>
  ''' Reads in the sort properties as xml attributes
  ''' </summary>
  ''' <param name="xDoc"></param>
  ''' <param name="sNode"></param>
  ''' <remarks></remarks>
  Public Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, _
      ByVal sNode As String, ByVal keyPrefix As String) Implements State.IState.State_Load

    'Load sort order.
    mudtProps.SortOrder = CType(State.xml_GetProp(xDoc, sNode, keyPrefix & "sort_order", Type_SortOrder.Name), Type_SortOrder)

    ' The fields are set directly, so nothing is resorted and no ChangedSort is raised until the
    ' next Sort or folder load.
    State.xml_LoadProp(mudtProps.SortReversed, False, keyPrefix & "sort_reversed", sNode, xDoc)
  End Sub

  Public Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, _
      ByVal sNode As String, ByVal keyPrefix As String) Implements State.IState.State_Save

    State.xml_SetProp(xDoc, sNode, keyPrefix & "sort_order", mudtProps.SortOrder)
    State.xml_SetProp(xDoc, sNode, keyPrefix & "sort_reversed", mudtProps.SortReversed)
  End Sub

  Private Property State_Node() As String Implements State.IState.State_Node
    Get
      Return Me.mudtProps.stateNode
    End Get
    Set(ByVal Value As String)
      Me.mudtProps.stateNode = Value
    End Set
  End Property

  Private Property State_keyPrefix() As String Implements State.IState.State_keyPrefix
    Get
      Return mudtProps.statePrefix
    End Get
    Set(ByVal Value As String)
      Me.mudtProps.statePrefix = Value
    End Set
  End Property
#End Region

#Region " Types "
  ''' <summary>
  '''  Types of sort order for the files in a folder
  ''' </summary>
  Public Enum Type_SortOrder
    Name
    Size
    Type
    FileDate
    Extension
  End Enum


  Public Enum Type_thmUpdate
    NoUpdate
    Update_Always
    Update_IfDifferent
    Update_OnlyIfNoThmFile
  End Enum

  ''' <summary>
  ''' Selected or filtered.  Filtered is all supported files in current dir.
  ''' Selected is fileItems from a user selection
  ''' </summary>
  ''' <remarks></remarks>
  Public Enum Type_FileSet
    Filtered
    Selected
  End Enum

  Public Enum Type_FirstLast
    First
    Last
  End Enum
  Public Enum Type_PreviousNext
    Previous
    NextItem
  End Enum
  Public Enum Type_BeforeAfter
    Before
    After
  End Enum
#End Region
End Class
