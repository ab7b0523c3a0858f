' A Windows Forms dialog whose constructor builds the designer controls and then runs further
' setup, and whose Dispose releases the designer component container before the base form. It
' declares the form's group boxes, panels, tab page, preview page selector and data selector as
' fields. It also keeps per-form state: page properties, two bitmaps, two label lists, three
' Boolean flags and an edit-text mode.
Partial Public Class Page_Prep
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Friend Sub New()
		MyBase.New()
		InitializeComponent()
		' Init runs only after InitializeComponent has created every declared control, so any code
		' in Init that reaches those fields finds them set rather than Nothing.
		Init()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The container is disposed only on an explicit Dispose call and only when the designer
		' created one. On the finalizer path, disposing is False and managed objects are left
		' alone.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' The base form's cleanup runs in every case, whatever the disposing flag or container
		' state.
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
	Private WithEvents DataDescription As System.Windows.Forms.TextBox
	Private WithEvents Label23 As System.Windows.Forms.Label
	Private WithEvents DataBTNRemove As System.Windows.Forms.Button
	Private WithEvents DataBTNSaveAsNew As System.Windows.Forms.Button
	Private WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Private WithEvents imgViewGroupBox As System.Windows.Forms.GroupBox
	Private WithEvents imgFrameGroupBox As System.Windows.Forms.GroupBox
	Private WithEvents Label43 As System.Windows.Forms.Label
	Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Private WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Private WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Private WithEvents crdBorderGroupBox As System.Windows.Forms.GroupBox
	Private WithEvents DataSelectorCBO As System.Windows.Forms.ComboBox
	Private WithEvents TabControl As System.Windows.Forms.TabControl
	Private WithEvents TabPanel As System.Windows.Forms.Panel
	Private WithEvents PreviewControlsPanel As System.Windows.Forms.Panel
	Private WithEvents PreviewViewPanel As System.Windows.Forms.Panel
	Private WithEvents HeaderPanel As System.Windows.Forms.Panel
	Private WithEvents Label18 As System.Windows.Forms.Label
	Private WithEvents Label29 As System.Windows.Forms.Label
	Private WithEvents zViewWidth As System.Windows.Forms.TextBox
	Private WithEvents Label58 As System.Windows.Forms.Label
	Private WithEvents Label59 As System.Windows.Forms.Label
	Private WithEvents zBorderLbl As System.Windows.Forms.Label
	Private WithEvents PreviewPageNum As System.Windows.Forms.NumericUpDown
	Private WithEvents PreviewShow As System.Windows.Forms.CheckBox
	Private WithEvents ViewTab As System.Windows.Forms.TabPage

#End Region

#Region "Rendering Events"

#End Region

#Region "Member Declarations"

	Private mudtProps As PageProps

	Private m3DPTypes As New PresData.a_EVBEVELType
	Private mPreviewViewBuffer As System.Drawing.Bitmap
	Private mPreviewBuffer As System.Drawing.Bitmap
	Private mGroupSlideEx As Type_GroupSlideExProps
	Private mobjPageLabels As New System.Collections.ArrayList
	Private mobjCardLabels As New System.Collections.ArrayList
	Private mflgInit As Boolean
	Private mflgLayoutChanged As Boolean
	Private mflgDataDirty As Boolean

	''' <summary>
	''' Until code assigns another value, the form is in the None edit-text mode.
	''' </summary>
	Private mEditTextMode As Type_EditTextMode = Type_EditTextMode.None

#End Region

End Class
