''' <summary>
''' Progress window for printing that shows the current page, the slide being worked on and its
''' title, and lets the user pause, end or abort. Each value is stored in the mudtProps structure,
''' and each setter rewrites the label that displays it, so callers only assign properties. The page
''' and slide labels each combine a number with its total, so a total's setter reruns the matching
''' number's setter to refresh the label. The Pause, End and Abort buttons change only PrintState,
''' which restyles the title and the pause button caption.
''' </summary>
Public Class PageProgress : Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Declarations"

    Private Structure PrintProgressProps
        Public PageNum As Integer
        Public PagesTotal As Integer
        Public SlideNum As Integer
        Public SlideTitle As String
        Public SlidesTotal As Integer
        Public PrintState As Type_PrintState
    End Structure

    Private mudtProps As PrintProgressProps

#End Region

    Public Enum Type_PrintState
        Printing
        Paused
        Ending
        Aborting
    End Enum

    ''' <summary>
    ''' Clears the counters and labels but leaves PrintState as it is. The number setters run before
    ''' the totals because a total setter returns early when its value is unchanged. For example,
    ''' with SlidesTotal already 0, only SlideNum = 0 rewrites the slide label.
    ''' </summary>
    Public Sub Reset()
        PageNum = 1
        PagesTotal = 1
        SlideTitle = ""
        SlideNum = 0
        SlidesTotal = 0
    End Sub
    Public Property PageNum() As Integer
        Get
            Return mudtProps.PageNum
        End Get
        Set(ByVal Value As Integer)
            mudtProps.PageNum = Value
            lblPage.Text = "Page " & Value.ToString & " of " & mudtProps.PagesTotal.ToString
        End Set
    End Property

    Public Property PagesTotal() As Integer
        Get
            Return mudtProps.PagesTotal
        End Get
        Set(ByVal Value As Integer)
            ' An unchanged total skips relabelling. On a change, for example PageNum 2 with
            ' PagesTotal going from 1 to 5, the PageNum setter reruns and shows "Page 2 of 5".
            If mudtProps.PagesTotal = Value Then Exit Property

            mudtProps.PagesTotal = Value
            PageNum = mudtProps.PageNum
        End Set
    End Property

    Public Property SlideNum() As Integer
        Get
            Return mudtProps.SlideNum
        End Get
        Set(ByVal Value As Integer)
            mudtProps.SlideNum = Value
            lblSlide.Text = "Slide " & Value.ToString & " of " & mudtProps.SlidesTotal.ToString & " on this page"
        End Set
    End Property

    Public Property SlidesTotal() As Integer
        Get
            Return mudtProps.SlidesTotal
        End Get
        Set(ByVal Value As Integer)
            If mudtProps.SlidesTotal = Value Then Exit Property

            mudtProps.SlidesTotal = Value
            SlideNum = mudtProps.SlideNum
        End Set
    End Property

    Public Property SlideTitle() As String
        Get
            Return mudtProps.SlideTitle
        End Get
        Set(ByVal Value As String)
            mudtProps.SlideTitle = Value
            lblSlideTitle.Text = "Working on slide titled: " & mudtProps.SlideTitle
        End Set
    End Property

    Public Property PrintState() As Type_PrintState
        Get
            Return mudtProps.PrintState
        End Get
        Set(ByVal Value As Type_PrintState)
            mudtProps.PrintState = Value

            ' Defaults are applied first so that Printing, which has an empty case, and any state
            ' leaving Paused restore the plain title, the black colour and the Pause caption.
            lblTitle.Text = "Printing"
            lblTitle.ForeColor = Color.Black
            btnPause.Text = "Pause"

            Select Case Value
                Case Type_PrintState.Printing
                Case Type_PrintState.Paused
                    lblTitle.Text = "Printing Paused"
                    lblTitle.ForeColor = Color.Blue
                    btnPause.Text = "Continue"
                Case Type_PrintState.Ending
                    lblTitle.Text = "Print Ending With Current Page"
                    lblTitle.ForeColor = Color.Orange
                Case Type_PrintState.Aborting
                    lblTitle.Text = "Print Aborting (sending cancel to printer)"
                    lblTitle.ForeColor = Color.Red
            End Select
        End Set
    End Property

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        ' Toggles between Paused and Printing. From Ending or Aborting, a click also switches to
        ' Paused.
        If PrintState = Type_PrintState.Paused Then
            PrintState = Type_PrintState.Printing
        Else
            PrintState = Type_PrintState.Paused
        End If
    End Sub

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        PrintState = Type_PrintState.Ending
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        PrintState = Type_PrintState.Aborting
    End Sub

End Class
