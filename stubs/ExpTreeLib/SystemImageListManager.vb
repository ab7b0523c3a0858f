' Stand-in for the outside shell-folder library ExpTreeLib, over System.IO.
' Instead of the system's icon lists it draws a few plain icons (file, folder, open folder,
' drive) once, at 16 and 32 pixels, in the same order in both lists.

Imports System.Drawing
Imports System.Windows.Forms

Namespace ExpTreeLib

    Public NotInheritable Class SystemImageListManager
        Private Const IconFile As Integer = 0
        Private Const IconFolder As Integer = 1
        Private Const IconFolderOpen As Integer = 2
        Private Const IconDrive As Integer = 3

        Private Shared mSmall, mLarge As ImageList

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Gives the ListView the large (32 px) or small (16 px) icon list. With forceReset False
        ''' an image list the ListView already has is kept.
        ''' </summary>
        Public Shared Sub SetListViewImageList(ByVal listView As ListView, ByVal forLargeIcons As Boolean, ByVal forceReset As Boolean)
            If listView Is Nothing Then Exit Sub
            If forLargeIcons Then
                If mLarge Is Nothing Then mLarge = MakeList(32)
                If forceReset OrElse listView.LargeImageList Is Nothing Then listView.LargeImageList = mLarge
            Else
                If mSmall Is Nothing Then mSmall = MakeList(16)
                If forceReset OrElse listView.SmallImageList Is Nothing Then listView.SmallImageList = mSmall
            End If
        End Sub

        ''' <summary>
        ''' Index of the item's icon: drive for a disk or My Computer, folder (open when GetOpenIcon),
        ''' or file. Both lists share the order, so forLargeIcons does not change the index.
        ''' </summary>
        Public Shared Function GetIconIndex(ByVal item As CShItem, ByVal GetOpenIcon As Boolean, ByVal forLargeIcons As Boolean) As Integer
            If item Is Nothing Then Return IconFile
            If item.IsDisk OrElse Not item.IsFileSystem Then Return IconDrive
            If Not item.IsFolder Then Return IconFile
            If GetOpenIcon Then Return IconFolderOpen
            Return IconFolder
        End Function

        ''' <summary>The four icons, drawn on a 16-unit grid scaled to size, in the order of the Icon constants.</summary>
        Private Shared Function MakeList(ByVal size As Integer) As ImageList
            Dim il As New ImageList()
            il.ColorDepth = ColorDepth.Depth32Bit
            il.ImageSize = New Size(size, size)
            For ndx As Integer = IconFile To IconDrive
                Dim bmp As New Bitmap(size, size)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.ScaleTransform(size / 16.0F, size / 16.0F)
                    Select Case ndx
                        Case IconFile
                            g.FillRectangle(Brushes.White, 3, 1, 10, 14)
                            g.DrawRectangle(Pens.DimGray, 3, 1, 10, 14)
                            g.DrawLine(Pens.Silver, 5, 5, 11, 5) : g.DrawLine(Pens.Silver, 5, 8, 11, 8)
                        Case IconFolder, IconFolderOpen
                            g.FillRectangle(Brushes.DarkGoldenrod, 1, 3, 6, 2) ' tab
                            g.FillRectangle(Brushes.Goldenrod, 1, 4, 14, 10)
                            g.DrawRectangle(Pens.DarkGoldenrod, 1, 4, 14, 10)
                            If ndx = IconFolderOpen Then g.FillPolygon(Brushes.Khaki, New Point() _
                                {New Point(3, 7), New Point(15, 7), New Point(14, 14), New Point(1, 14)})
                        Case IconDrive
                            g.FillRectangle(Brushes.Silver, 1, 5, 14, 7)
                            g.DrawRectangle(Pens.DimGray, 1, 5, 14, 7)
                            g.FillEllipse(Brushes.LimeGreen, 11, 9, 2, 2)
                    End Select
                End Using
                il.Images.Add(bmp)
            Next
            Return il
        End Function
    End Class

End Namespace
