' Wraps a shell item and, when it is a file-system item, classifies its path by extension through
' a_EVBEVELType.File_IsType, caching whether it is a stereo pair or an image. Construction is
' private, so callers go through the shared GetFileItem overloads. These build the object, run
' init and return Nothing whenever the shell lookup yields no CShItem. Path, DisplayName and
' IsFolder pass through to the wrapped item.
#Region "Imports"



Imports ExpTreeLib

Imports PresData


#End Region

Public Class FileItem
    Private mCShItem As CShItem
    ''' <summary>
    ''' Every extension category File_IsType reports for the path; it is only assigned for
    ''' file-system items.
    ''' </summary>
    Private mExtType() As a_EVBEVELType.Type_FileExt

    ''' <summary>
    ''' Left False for items that are Nothing or outside the file system, as is mIsImage.
    ''' </summary>
    Private mIsStereo As Boolean

    Private mIsImage As Boolean

    ''' <summary>
    ''' Fills the extension flags once at construction; an IndexOf result of 0 or more means the
    ''' category appears anywhere in mExtType.
    ''' </summary>
    Private Sub init(ByVal item As CShItem)
        If item Is Nothing Then Exit Sub
        If item.IsFileSystem Then
            mExtType = a_EVBEVELType.File_IsType(item.Path)

            ' see https://msdn.microsoft.com/en-us/library/bb384239.aspx
            ' "Arrays are always zero-based."
            mIsStereo = Array.IndexOf(mExtType, a_EVBEVELType.Type_FileExt.StereoRL) >= 0

            mIsImage = Array.IndexOf(mExtType, a_EVBEVELType.Type_FileExt.Image) >= 0

        End If
    End Sub

    ''' <summary>
    ''' Private constructors run init only after the shell lookup, so the flags always match
    ''' mCShItem.
    ''' </summary>
    Private Sub New(ByVal ID As ShellDll.CSIDL)
        mCShItem = CShItem.GetCShItem(ID)
        init(mCShItem)
    End Sub
    Private Sub New(ByVal path As String)
        mCShItem = CShItem.GetCShItem(path)
        init(mCShItem)
    End Sub
    Private Sub New(ByVal FoldBytes() As Byte, ByVal ItemBytes() As Byte)
        mCShItem = CShItem.GetCShItem(FoldBytes, ItemBytes)
        init(mCShItem)
    End Sub

    ''' <summary>
    ''' Returns Nothing rather than an object with no shell item, so callers need only a Nothing
    ''' check.
    ''' </summary>
    Public Shared Function GetFileItem(ByVal ID As ShellDll.CSIDL) As FileItem
        Dim fItem As New FileItem(ID)
        If fItem.CShItem Is Nothing Then
            Return Nothing
        Else
            Return fItem
        End If
    End Function
    Public Shared Function GetFileItem(ByVal path As String) As FileItem
        Dim fItem As New FileItem(path)
        If fItem.CShItem Is Nothing Then
            Return Nothing
        Else
            Return fItem
        End If
    End Function
    Public Shared Function GetFileItem(ByVal FoldBytes() As Byte, ByVal ItemBytes() As Byte) As FileItem
        Dim fItem As New FileItem(FoldBytes, ItemBytes)
        If fItem.CShItem Is Nothing Then
            Return Nothing
        Else
            Return fItem
        End If
    End Function
    ''' <summary>
    ''' Looks the item up again by its Path instead of storing the given instance, so an item whose
    ''' path does not resolve yields Nothing.
    ''' </summary>
    Public Shared Function GetFileItem(ByVal item As CShItem) As FileItem
        If item Is Nothing Then Return Nothing
        Dim fItem As New FileItem(item.Path)
        If fItem.CShItem Is Nothing Then
            Return Nothing
        Else
            Return fItem
        End If
    End Function

    Public ReadOnly Property CShItem() As CShItem
        Get
            Return mCShItem
        End Get
    End Property

    Public ReadOnly Property IsStereoImage() As Boolean
        Get
            Return mIsStereo
        End Get
    End Property

    Public ReadOnly Property IsImage() As Boolean
        Get
            Return mIsImage
        End Get
    End Property

    ''' <summary>
    ''' Falls back to an empty string when there is no shell item; DisplayName does the same and
    ''' IsFolder returns False.
    ''' </summary>
    Public ReadOnly Property Path() As String
        Get
            If mCShItem Is Nothing Then Return String.Empty
            Return mCShItem.Path
        End Get
    End Property
    Public ReadOnly Property DisplayName() As String
        Get
            If mCShItem Is Nothing Then Return String.Empty
            Return mCShItem.DisplayName
        End Get
    End Property
    Public ReadOnly Property IsFolder() As Boolean
        Get
            If mCShItem Is Nothing Then Return False
            Return mCShItem.IsFolder
        End Get
    End Property
End Class
