Namespace StereoSlideShow
''' <summary>
''' The program's one licence object, shared by the main window and the licence dialogs.
''' </summary>
Public Class bellero_Global
    Public Shared gLicense As bellero_License
End Class
End Namespace
