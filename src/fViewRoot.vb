' Edits one outView through two child controls, cView and cRoot, which both receive the same
' object whenever objView is assigned. Reset and Apply, and Cancel and OK which reuse them,
' forward to each control's reset or apply method, view control first.
Option Strict On
Option Explicit On 
Imports System.Drawing

Public Class fViewRoot
    Private mOut As outView

    Public Sub New()
        MyClass.New(New outView)
    End Sub

    ''' <summary>
    ''' InitializeComponent has to run before init, because the objView setter writes to cView and
    ''' cRoot.
    ''' </summary>
    Public Sub New(ByVal out As outView)
        MyBase.New()
        ' Set Form
        InitializeComponent()
        ' Init Form-Components
        init(out)
    End Sub

    Public Sub init(ByVal out As outView)
        objView = out
    End Sub

    Public Property objView() As outView
        Get
            Return mOut
        End Get
        Set(ByVal Value As outView)
            ' A Nothing value is replaced by a fresh outView, so both controls and the form always
            ' hold an object.
            If Value Is Nothing Then Value = New outView

            cView.ov_objView = Value
            cRoot.or_objOut = Value

            mOut = Value
        End Set
    End Property
#Region "control"
    Private Sub reset()
        cView.ov_reset()
        cRoot.or_reset()
    End Sub
    Private Sub apply()
        cView.ov_apply()
        cRoot.or_apply()
    End Sub
#Region "frmViewRoot"
    Private Sub btnReset_Click(ByVal sender As object, ByVal e As EventArgs) handles btnReset.Click
        reset()
    End Sub
    Private Sub btnApply_Click(ByVal sender As object, ByVal e As EventArgs) handles btnApply.Click
        apply()
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        apply()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        reset()
    End Sub
#End Region
#End Region

End Class
