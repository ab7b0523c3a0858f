Imports PresData.a_EVBEVELType

''' <summary>
''' Monitor alignment: ViewManager.AdjustMon -> MonAdjust -> fAlign, and the stored offsets and
''' scales read back at start.
''' </summary>
Public Class MonAdjustTests

    ' A side by side .jpg: left half red, right half blue, each 80x60.
    Private Shared ReadOnly mPair As String = SavePair(Path.Combine(Path.GetTempPath(), "monadjust_pair.jpg"), 160, 60, Brushes.Red, Brushes.Blue, Imaging.ImageFormat.Jpeg)

    ''' <summary>
    ''' The same props are passed for all three monitors, so every spinner starts from the offset
    ''' and scale given here.
    ''' </summary>
    Private Shared Function Props(ByVal offset As Point, ByVal scaling As PointF) As fAlign.Type_AlignProps
        Dim p As New fAlign.Type_AlignProps
        p.DefaultView = ViewTypes.CrossEye
        p.Offset = offset
        p.Scaling = scaling
        Return p
    End Function

    ' A monitor's rendered picture, as the user sees it on that view.
    Private Shared Function Picture(ByVal vm As ViewManager, ByVal mon As Type_Monitor) As Bitmap
        ' View3D is a non-public indexed property, so its getter get_View3D is called with the
        ' monitor; bmBuffer is the bitmap that view has drawn.
        Dim mi = GetType(ViewManager).GetMethod("get_View3D", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return CType(mi.Invoke(vm, New Object() {mon}), View3D).bmBuffer
    End Function

    <Fact>
    Public Sub AdjustMon_moves_and_sets_the_view_live_and_Done_returns_to_the_slide()
        Dim host As New Form
        Dim pan As New Panel
        pan.Size = New Size(120, 40)
        host.Controls.Add(pan)
        host.Show()
        Dim vm As New ViewManager(pan)
        vm.ViewType(Type_Monitor.Preview) = ViewTypes.CrossEye
        vm.ViewType(Type_Monitor.Main) = ViewTypes.CrossEye
        ' Loads the red and blue pair so the preview picture can show which eye lands on which
        ' side.
        vm.imgLoadTwin(mPair, False)

        Dim offsetSeen As Point, scaleSeen As PointF, blankSeen As Color
        ' The check runs while the dialog is still open, so the offset, scale and blank colour
        ' recorded inside show the changes take effect live, before Done.
        OnDialog(Of fAlign)(AddressOf vm.AdjustMon,
            Sub(f)
                Ctl(Of NumericUpDown)(f, "main_Adjust_OffsetX").Value = 40
                Ctl(Of NumericUpDown)(f, "main_Adjust_ScaleY").Value = 1.5D
                offsetSeen = vm.mon_Offset(Type_Monitor.Main)
                scaleSeen = vm.mon_Scaling(Type_Monitor.Main)
                Ctl(Of CheckBox)(f, "main_ShowCB").Checked = True
                Ctl(Of RadioButton)(f, "main_Show_White").Checked = True
                Dim pm As Bitmap = Picture(vm, Type_Monitor.Main)
                ' With the blank option on and White chosen, the middle of the main monitor's
                ' picture must be plain white.
                blankSeen = pm.GetPixel(pm.Width \ 2, pm.Height \ 2)
                Ctl(Of RadioButton)(f, "main_view_parallel").Checked = True
                Ctl(Of RadioButton)(f, "rbSlideView").Checked = True
                Ctl(Of Button)(f, "btnDone").PerformClick()
            End Sub)

        Assert.Equal(New Point(40, 0), offsetSeen)
        Assert.Equal(New PointF(1, 1.5F), scaleSeen)
        Assert.Equal(Color.White.ToArgb, blankSeen.ToArgb)
        ' Done: the adjusted main view keeps its alignment and takes the chosen view type, the
        ' preview is back in charge and shows the slide as a left/right pair again.
        Assert.Equal(New Point(40, 0), vm.mon_Offset(Type_Monitor.Main))
        Assert.Equal(ViewTypes.Parallel, vm.ViewType(Type_Monitor.Main))
        Assert.Equal(ViewTypes.Parallel, vm.ViewType(Type_Monitor.Preview))
        ' After Done the main monitor is hidden again and the preview is the active one.
        Assert.False(vm.mon_Visible(Type_Monitor.Main))
        Assert.True(vm.mon_IsActive(Type_Monitor.Preview))
        Dim pic As Bitmap = Picture(vm, Type_Monitor.Preview)
        ' In parallel view the left eye is on the left: a point at three eighths of the width
        ' falls in the red left half, one at seven eighths in the blue right half.
        Assert.True(pic.GetPixel(3 * pic.Width \ 8, pic.Height \ 2).R > 200, "left eye red")
        Assert.True(pic.GetPixel(7 * pic.Width \ 8, pic.Height \ 2).B > 200, "right eye blue")
        host.Dispose()
    End Sub

    <Theory>
    <InlineData("main_Adjust_OffsetX_Fine", 3.0, 0, 3, 0, 1.0, 1.0)>
    <InlineData("mon2_Adjust_OffsetY", -20.0, 1, 0, -20, 1.0, 1.0)>
    <InlineData("main_Adjust_ScaleX", 0.5, 0, 0, 0, 0.5, 1.0)>
    <InlineData("mon3_Adjust_ScaleY_XFine", 1.001, 2, 0, 0, 1.0, 1.001)>
    Public Sub Each_spinner_changes_its_own_monitor_and_axis(ByVal name As String, ByVal value As Double, ByVal mon As Integer, _
            ByVal ox As Integer, ByVal oy As Integer, ByVal sx As Double, ByVal sy As Double)
        ' Each row sets one spinner; the prefix picks the monitor (main 0, mon2 1, mon3 2), the
        ' rest picks offset or scale and the axis, and only that component may differ from no
        ' offset and scale one.
        Dim p As fAlign.Type_AlignProps = Props(Point.Empty, New PointF(1, 1))
        Using f As New fAlign(p, p, p)
            f.Show()
            Dim events As New List(Of String)
            ' Scales are formatted to three decimals so float values such as 1.001 compare as
            ' text; exactly one event is expected per change.
            AddHandler f.a_Changed, Sub(m, o, s) events.Add(m & ":" & o.ToString & ":" & s.X.ToString("0.000") & "," & s.Y.ToString("0.000"))
            Ctl(Of NumericUpDown)(f, name).Value = CDec(value)
            Assert.Equal(New String() {mon & ":" & New Point(ox, oy).ToString & ":" & sx.ToString("0.000") & "," & sy.ToString("0.000")}, events.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub Reset_returns_every_monitor_to_no_offset_and_scale_one()
        ' Non-default values, so a reset to zero offset and scale one is visible.
        Dim p As fAlign.Type_AlignProps = Props(New Point(5, -6), New PointF(1.2F, 0.8F))
        Using f As New fAlign(p, p, p)
            f.Show()
            Dim events As New List(Of fAlign.Type_MonNum)
            AddHandler f.a_Changed, Sub(m, o, s)
                                        Assert.Equal(Point.Empty, o)
                                        Assert.Equal(New PointF(1, 1), s)
                                        events.Add(m)
                                    End Sub
            ' Reset raises one a_Changed per monitor, in the order Main, Mon2, Mon3, and sets the
            ' spinners back to match.
            Ctl(Of Button)(f, "btnReset").PerformClick()
            Assert.Equal(New fAlign.Type_MonNum() {fAlign.Type_MonNum.Main, fAlign.Type_MonNum.Mon2, fAlign.Type_MonNum.Mon3}, events.ToArray)
            Assert.Equal(1D, Ctl(Of NumericUpDown)(f, "mon2_Adjust_ScaleY").Value)
            Assert.Equal(0D, Ctl(Of NumericUpDown)(f, "mon3_Adjust_OffsetX").Value)
        End Using
    End Sub

    <Fact>
    Public Sub Saved_alignment_is_read_back_into_a_new_ViewManager()
        Dim file As String = Path.Combine(Path.GetTempPath(), "monadjust_test.config")
        ' Deleting any earlier file means the load reads only what this save writes.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim vm1 As New ViewManager()
        vm1.mon_Offset(Type_Monitor.Main) = New Point(12, -7)
        vm1.mon_Scaling(Type_Monitor.Main) = New PointF(1.25F, 0.8F)
        ' Second is never set, so the loop also checks that an untouched monitor round-trips as
        ' its default.
        vm1.mon_Offset(Type_Monitor.Third) = New Point(-300, 4)
        Assert.True(State.xml_Save(file, AddressOf vm1.MonAdjust_Save))

        Dim vm2 As New ViewManager()
        State.xml_Load(file, AddressOf vm2.MonAdjust_Load)
        For Each mon As Type_Monitor In New Type_Monitor() {Type_Monitor.Main, Type_Monitor.Second, Type_Monitor.Third}
            Assert.Equal(vm1.mon_Offset(mon), vm2.mon_Offset(mon))
            Assert.Equal(vm1.mon_Scaling(mon), vm2.mon_Scaling(mon))
        Next
    End Sub

    <Theory>
    <InlineData("0")>
    <InlineData("-2")>
    <InlineData(Nothing)>
    Public Sub A_stored_scaling_that_is_missing_or_not_positive_loads_as_one(ByVal stored As String)
        Dim xDoc As Xml.XmlDocument = State.xml_xDocPrep()
        ' Nothing leaves the X scaling out of the document; "0" and "-2" store it as not positive.
        If stored IsNot Nothing Then State.xml_SetProp(xDoc, "monAdjust", "mon2.ScalingX", stored)
        State.xml_SetProp(xDoc, "monAdjust", "mon2.ScalingY", (0.5F).ToString)
        Dim vm As New ViewManager()
        vm.MonAdjust_Load(xDoc)
        ' A bad or missing X scaling becomes 1 while the valid Y value 0.5 is kept, and an offset
        ' never stored loads as empty.
        Assert.Equal(New PointF(1, 0.5F), vm.mon_Scaling(Type_Monitor.Second))
        Assert.Equal(Point.Empty, vm.mon_Offset(Type_Monitor.Second))
    End Sub

End Class
