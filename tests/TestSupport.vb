Imports System.Linq

''' <summary>
''' Helpers the test classes share: controls found by name, modal dialogs run to a check, and side
''' by side test pairs.
''' </summary>
Friend Module TestSupport

    ' The control named name anywhere inside parent.
    Function Ctl(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ' The same, untyped, for late-bound use: Ctl(f, "zNumRows").Value = 4.
    Function Ctl(ByVal parent As Control, ByVal name As String) As Object
        Return parent.Controls.Find(name, True)(0)
    End Function

    ' Runs open, which shows a modal dialog of type T, and check on the dialog once it shows (the
    ' newest form of that type, so Of Form finds a message box over an open form);
    ' check must close the dialog. A failure in check closes the dialog and is thrown here. The
    ' dialog must have shown, and be disposed once open returns; a message box, which Mono leaves
    ' undisposed, is only closed (disposed False).
    Sub OnDialog(Of T As Form)(ByVal open As Action, ByVal check As Action(Of T), Optional ByVal disposed As Boolean = True)
        Dim failure As Exception = Nothing
        Dim seen As T = Nothing
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim dlg As T = Application.OpenForms.OfType(Of T).LastOrDefault(Function(f) f.Visible)
                                If dlg Is Nothing Then Exit Sub
                                tm.Stop()
                                seen = dlg
                                Try
                                    check(dlg)
                                Catch ex As Exception
                                    failure = ex
                                    dlg.Close()
                                End Try
                            End Sub
        tm.Start()
        open()
        tm.Dispose()
        If failure IsNot Nothing Then Throw failure
        Assert.NotNull(seen)
        Assert.True(If(disposed, seen.IsDisposed, Not seen.Visible))   ' the dialog closed (and was disposed)
    End Sub

    ' A side by side pair w x h saved as format to file (returned): the left half in left, the
    ' right half in right, and a white bar bar pixels wide on the left of each half.
    Function SavePair(ByVal file As String, ByVal w As Integer, ByVal h As Integer, ByVal left As Brush, ByVal right As Brush,
                      ByVal format As Imaging.ImageFormat, Optional ByVal bar As Integer = 0) As String
        Using bm As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bm)
                g.FillRectangle(left, 0, 0, w \ 2, h)
                g.FillRectangle(right, w \ 2, 0, w - w \ 2, h)
                If bar > 0 Then g.FillRectangle(Brushes.White, 0, 0, bar, h) : g.FillRectangle(Brushes.White, w \ 2, 0, bar, h)
            End Using
            bm.Save(file, format)
        End Using
        Return file
    End Function

End Module
