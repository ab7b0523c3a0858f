' Form that holds three Type_AlignProps values, one for the main display and one each for mon2 and
' mon3, together with radio buttons and spin controls for them. The constructor receives the three
' property sets and passes them to Init only after InitializeComponent has built the controls, so
' Init can work with controls that already exist. Black and White radio buttons are grouped per
' display. Offset and scale values are entered through pairs of NumericUpDown controls, a coarse
' one and a _Fine one per axis.
Option Strict Off
Option Explicit On

Partial Public Class fAlign
    Inherits System.Windows.Forms.Form

    ' Open/Close *****************************************************************************************************

    Private mAlignMain As Type_AlignProps
    Private mAlignMon2 As Type_AlignProps
    Private mAlignMon3 As Type_AlignProps

    Private mflgUpdate As Boolean
    Private mflgEvents As Boolean

    ''' <summary>
    ''' The order matters: InitializeComponent must create the controls first, so that Init finds
    ''' them in place when it receives the three property sets.
    ''' </summary>
    Public Sub New(ByVal main_AlignProps As Type_AlignProps, ByVal mon2_AlignProps As Type_AlignProps, ByVal mon3_AlignProps As Type_AlignProps)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Init(main_AlignProps, mon2_AlignProps, mon3_AlignProps)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed resources are released only on an explicit Dispose call, when disposing is True.
        ' During finalization, other managed objects may already be gone and must not be touched.
        If disposing Then
            ' This check skips disposal when no component container was ever assigned.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the value of disposing is, so the form's own resources are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, a Handles clause can bind an event handler to these fields. Assigning a new
    ''' control to a field moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents main_Show As System.Windows.Forms.GroupBox
    Friend WithEvents main_Show_Black As System.Windows.Forms.RadioButton
    Friend WithEvents main_Show_White As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents mon2_Show As System.Windows.Forms.GroupBox
    Friend WithEvents mon2_Show_White As System.Windows.Forms.RadioButton
    Friend WithEvents mon2_Show_Black As System.Windows.Forms.RadioButton
    Friend WithEvents mon3_Show_White As System.Windows.Forms.RadioButton
    Friend WithEvents mon3_Show_Black As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each offset or scale axis has a coarse control and a matching _Fine control, so one setting
    ''' is spread across two NumericUpDown values.
    ''' </summary>
    Friend WithEvents main_Adjust_OffsetX As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_OffsetX_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_OffsetY As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_OffsetY_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_ScaleY As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_ScaleY_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_ScaleX As System.Windows.Forms.NumericUpDown
    Friend WithEvents main_Adjust_ScaleX_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_ScaleY As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_ScaleY_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_ScaleX As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_ScaleX_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_OffsetY As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_OffsetY_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_OffsetX As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon2_Adjust_OffsetX_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon3_Adjust_ScaleY As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon3_Adjust_ScaleY_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon3_Adjust_ScaleX As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon3_Adjust_ScaleX_Fine As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon3_Adjust_OffsetY As System.Windows.Forms.NumericUpDown
    Friend WithEvents mon3_Adjust_OffsetY_Fine As System.Windows.Forms.NumericUpDown
End Class
