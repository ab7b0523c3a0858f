' Provides a toolbar whose buttons each carry a show command in their Tag. A click passes that
' command to Show_CurrentCommand. That setter keeps only Run, Pause or Stop as the current state
' and marks the matching button as pushed. It raises a_ShowCmd for every command it receives, so
' navigation commands reach listeners without changing the state. Load must tag the buttons before
' any click, because the click handler reads the command straight from the tag.
Imports belleroLib
Namespace belleroLib
Public Class cShowToolBar
    Inherits System.Windows.Forms.UserControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call

    End Sub

    Private mCurShowCmd As Type_ShowCmd
    Public Enum Type_ShowCmd
        cmd_Run = 0
        cmd_Pause = 1
        cmd_Stop = 2
        cmd_GoFirst = 3
        cmd_GoLast = 4
        cmd_GoNext = 5
        cmd_GoPrevious = 6
    End Enum
    Public Event a_ShowCmd(ByVal cmd As Type_ShowCmd)

    Private Sub cShowToolBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        show_btnRun.Tag = Type_ShowCmd.cmd_Run
        show_btnStop.Tag = Type_ShowCmd.cmd_Stop
        show_btnGoPrevious.Tag = Type_ShowCmd.cmd_GoPrevious
        show_btnGoNext.Tag = Type_ShowCmd.cmd_GoNext
        show_btnPause.Tag = Type_ShowCmd.cmd_Pause
        ' Starts in the Stop state with the event turned off, so listeners get no command during
        ' loading; this also disables the pause button.
        Show_CurrentCommand(False) = Type_ShowCmd.cmd_Stop

        ' Keeps the user control itself from being chosen as a focus target.
        SetStyle(ControlStyles.Selectable, False)
    End Sub

    ''' <summary>
    ''' Example: cmd_Run pushes the Run button, releases all others and enables Pause; cmd_Stop
    ''' pushes Stop and disables Pause.
    ''' </summary>
    Private Sub set_PushedButton(ByVal cmd As Type_ShowCmd)
        Dim b As ToolBarButton, bCmd As Type_ShowCmd
        For Each b In ShowToolBar.Buttons
            bCmd = CType(b.Tag, Type_ShowCmd)
            If bCmd = cmd Then
                b.Pushed = True
            Else
                b.Pushed = False
            End If

            If bCmd = Type_ShowCmd.cmd_Pause Then
                b.Enabled = (cmd <> Type_ShowCmd.cmd_Stop)
            End If
        Next b
    End Sub

    Public Property Show_CurrentCommand(Optional ByVal flgRaiseEvent As Boolean = True) As Type_ShowCmd
        Get
            Return mCurShowCmd
        End Get
        Set(ByVal Value As Type_ShowCmd)
            ' GoNext, GoPrevious and the other navigation commands leave the stored state and the
            ' pushed buttons as they are.
            Select Case Value
                Case Type_ShowCmd.cmd_Run, Type_ShowCmd.cmd_Pause, Type_ShowCmd.cmd_Stop
                    mCurShowCmd = Value
                    set_PushedButton(Value)
            End Select

            ' post event
            If flgRaiseEvent Then
                RaiseEvent a_ShowCmd(Value)
            End If
        End Set
    End Property



    ''' <summary>
    ''' Mono's tool bar takes the focus when clicked, and the form's keys then stop: the focus goes
    ''' on to the next control, as if the bar had not taken it.
    ''' </summary>
    Private Sub ShowToolBar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowToolBar.GotFocus
        ' Wraps around the parent's tab order and skips nested controls.
        Me.Parent.SelectNextControl(Me, True, True, True, True)
    End Sub

    Private Sub ShowToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ShowToolBar.ButtonClick
        ' Setting the property with its default argument raises a_ShowCmd.
        Show_CurrentCommand() = CType(e.Button.Tag, Type_ShowCmd)
    End Sub

    Public Property VisiblePauseBtn() As Boolean
        Get
            Return show_btnPause.Visible
        End Get
        Set(ByVal Value As Boolean)
            show_btnPause.Visible = Value
        End Set
    End Property

End Class
End Namespace
