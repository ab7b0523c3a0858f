' Stand-in for the outside shell-folder library ExpTreeLib, over System.IO.
' Only the members this program calls are here. A CShItem is a file, a folder, or the
' "My Computer" virtual folder, which here stands for the file system root ("/" on Unix,
' the system drive's root elsewhere); the root path and CSIDL.DRIVES give the same item.

Imports System.IO
Imports System.Text

Namespace ShellDll
    ''' <summary>Special folders, numbered as the Windows CSIDL constants.</summary>
    Public Enum CSIDL As Integer
        DESKTOP = &H0
        PERSONAL = &H5
        DRIVES = &H11
        MYPICTURES = &H27
        PROFILE = &H28
    End Enum
End Namespace

Namespace ExpTreeLib

    ''' <summary>One file, folder or My Computer; Length and LastWriteTime are read once, when made.</summary>
    Public Class CShItem
        Private Shared ReadOnly mRootPath As String = GetRootPath()
        Private mDirs As ArrayList ' filled by GetDirectories

        ''' <summary>Full path, without a trailing separator except for a root.</summary>
        Public ReadOnly Property Path As String
        Public ReadOnly Property IsFolder As Boolean
        ''' <summary>Size in bytes; 0 for folders.</summary>
        Public ReadOnly Property Length As Long
        ''' <summary>Local time of the last write; Nothing for My Computer.</summary>
        Public ReadOnly Property LastWriteTime As Date
        ''' <summary>False only for the virtual My Computer folder.</summary>
        Public ReadOnly Property IsFileSystem As Boolean
        ''' <summary>True for a drive root other than the one standing for My Computer.</summary>
        Public ReadOnly Property IsDisk As Boolean

        Private Sub New(ByVal info As FileSystemInfo)
            Path = Normalize(info.FullName)
            IsFolder = TypeOf info Is DirectoryInfo
            IsFileSystem = Not (IsFolder AndAlso String.Equals(Path, mRootPath, StringComparison.OrdinalIgnoreCase))
            IsDisk = IsFileSystem AndAlso IsFolder AndAlso Path.Length = System.IO.Path.GetPathRoot(Path).Length
            If IsFileSystem Then LastWriteTime = info.LastWriteTime
            If Not IsFolder Then Length = DirectCast(info, FileInfo).Length
        End Sub

        ''' <summary>The item for an existing file or folder; Nothing for a path that does not exist.</summary>
        Public Shared Function GetCShItem(ByVal path As String) As CShItem
            If String.IsNullOrEmpty(path) Then Return Nothing
            Try
                Dim full As String = Normalize(path)
                If File.Exists(full) Then Return New CShItem(New FileInfo(full))
                If Directory.Exists(full) Then Return New CShItem(New DirectoryInfo(full))
            Catch ex As Exception
                ' A malformed or unreadable path resolves to no item.
            End Try
            Return Nothing
        End Function

        ''' <summary>DRIVES gives My Computer, the others their user folder; Nothing if that folder is missing.</summary>
        Public Shared Function GetCShItem(ByVal ID As ShellDll.CSIDL) As CShItem
            Dim folder As Environment.SpecialFolder
            Select Case ID
                Case ShellDll.CSIDL.DRIVES : Return GetCShItem(mRootPath)
                Case ShellDll.CSIDL.DESKTOP : folder = Environment.SpecialFolder.DesktopDirectory
                Case ShellDll.CSIDL.PERSONAL : folder = Environment.SpecialFolder.Personal
                Case ShellDll.CSIDL.MYPICTURES : folder = Environment.SpecialFolder.MyPictures
                Case ShellDll.CSIDL.PROFILE : folder = Environment.SpecialFolder.UserProfile
                Case Else : Return Nothing
            End Select
            Return GetCShItem(Environment.GetFolderPath(folder))
        End Function

        ''' <summary>
        ''' This stand-in's id form: FoldBytes is the UTF-8 of the folder's path and ItemBytes the
        ''' UTF-8 of the item's name inside it (no separators). Empty ItemBytes gives the folder.
        ''' </summary>
        Public Shared Function GetCShItem(ByVal FoldBytes() As Byte, ByVal ItemBytes() As Byte) As CShItem
            If FoldBytes Is Nothing OrElse FoldBytes.Length = 0 Then Return Nothing
            Dim folder As String = Encoding.UTF8.GetString(FoldBytes)
            If ItemBytes Is Nothing OrElse ItemBytes.Length = 0 Then Return GetCShItem(folder)
            Dim name As String = Encoding.UTF8.GetString(ItemBytes)
            If name.IndexOfAny(New Char() {"/"c, "\"c}) >= 0 Then Return Nothing
            Return GetCShItem(System.IO.Path.Combine(folder, name))
        End Function

        ''' <summary>DisplayName of the My Computer folder.</summary>
        Public Shared ReadOnly Property strMyComputer As String = "My Computer"

        ''' <summary>The file or folder name with its extension; a drive shows its root.</summary>
        Public ReadOnly Property DisplayName() As String
            Get
                If Not IsFileSystem Then Return strMyComputer
                If IsDisk Then Return Path
                Return System.IO.Path.GetFileName(Path)
            End Get
        End Property

        ''' <summary>"File folder", "Local Disk", "System Folder", or the extension as "JPS File".</summary>
        Public ReadOnly Property TypeName() As String
            Get
                If Not IsFileSystem Then Return "System Folder"
                If IsDisk Then Return "Local Disk"
                If IsFolder Then Return "File folder"
                Dim ext As String = System.IO.Path.GetExtension(Path)
                If ext.Length <= 1 Then Return "File"
                Return ext.Substring(1).ToUpperInvariant() & " File"
            End Get
        End Property

        ''' <summary>Sub folders as CShItem, by name, hidden ones left out; doRefresh False may give the last read.</summary>
        Public Function GetDirectories(ByVal doRefresh As Boolean) As ArrayList
            If Not IsFolder Then Return New ArrayList
            If mDirs Is Nothing OrElse doRefresh Then mDirs = ToItems(True)
            Return CType(mDirs.Clone(), ArrayList) ' the caller's copy; the cache stays as read
        End Function

        ''' <summary>The files of this folder, as CShItem, sorted by name, hidden ones left out; read anew on each call.</summary>
        Public Function GetFiles() As ArrayList
            If Not IsFolder Then Return New ArrayList
            Return ToItems(False)
        End Function

        ''' <summary>Sub folders or files, by name, hidden ones left out; none when the folder cannot be read.</summary>
        Private Function ToItems(ByVal folders As Boolean) As ArrayList
            Dim infos() As FileSystemInfo
            Try
                If folders Then infos = New DirectoryInfo(Path).GetDirectories() Else infos = New DirectoryInfo(Path).GetFiles()
            Catch ex As Exception
                Return New ArrayList
            End Try
            Array.Sort(infos, Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))
            Dim list As New ArrayList(infos.Length)
            For Each info As FileSystemInfo In infos
                Try
                    If (info.Attributes And FileAttributes.Hidden) = 0 Then list.Add(New CShItem(info))
                Catch ex As Exception
                    ' An entry gone or unreadable since the listing (e.g. a dangling link) is skipped.
                End Try
            Next
            Return list
        End Function

        Private Shared Function Normalize(ByVal p As String) As String
            Dim full As String = System.IO.Path.GetFullPath(p)
            If full.Length > System.IO.Path.GetPathRoot(full).Length Then
                full = full.TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar)
            End If
            Return full
        End Function

        Private Shared Function GetRootPath() As String
            If System.IO.Path.DirectorySeparatorChar = "/"c Then Return "/"
            Return System.IO.Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.System))
        End Function
    End Class

End Namespace
