' Shows the current file of a FileManager, enabling the file, image and metadata group boxes only
' when its path names an existing file. The path is read at construction and again on each
' ChangedCurrentFile event.
Imports System.IO

Public Class cFileProps

#Region " Windows Form Designer generated code "

  Public Sub New(ByVal objFM As FileManager)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    init(objFM)

  End Sub
  Public Sub New()
    Me.New(New FileManager)
  End Sub

#End Region

#Region "File / MetaData"
  Private Structure FileProps
    Dim nTemp As Integer
  End Structure
  Private mudtProps As FileProps
	Private WithEvents mobjFM As FileManager

  Private Sub init(ByVal objFM As FileManager)
    ' Setting the WithEvents field hooks ChangedCurrentFile for later refreshes.
    mobjFM = objFM
    init(mobjFM.Cur_Path)
  End Sub
  Private mflgFile As Boolean
  Private Sub init(ByVal sFile As String)
    ' False for directories and for empty or invalid paths, which disables every box and clears
    ' the label.
    mflgFile = File.Exists(sFile)
    gbFile.Enabled = mflgFile
    gbImage.Enabled = mflgFile
    gbMetadata.Enabled = mflgFile
    If (mflgFile) Then
      lblFile.Text = New FileInfo(sFile).FullName
      ' Files that fail this image-type test keep only the image box disabled.
      If Not PresData.a_EVBEVELType.File_IsType(sFile, PresData.a_EVBEVELType.Type_FileExt.Image) Then
        gbImage.Enabled = False
      End If
    Else
      lblFile.Text = ""
    End If
	End Sub
	Private Sub mobjFM_ChangedCurrentFile() Handles mobjFM.ChangedCurrentFile
		init(mobjFM.Cur_Path)
	End Sub
#End Region

End Class
