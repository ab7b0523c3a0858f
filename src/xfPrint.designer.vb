Partial Class xfPrint
    Inherits System.Windows.Forms.Form

    Friend Sub New()
        InitializeComponent()
        Init()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents prnCollate As System.Windows.Forms.CheckBox
    Friend WithEvents prnCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents prnToFile As System.Windows.Forms.CheckBox
    Friend WithEvents prnNameCBO As System.Windows.Forms.ComboBox
    Friend WithEvents prnProperties As System.Windows.Forms.Button
    Friend WithEvents prnPageSetup As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents prnPanel As System.Windows.Forms.Panel
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents prnStatus As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PreviewPanel As System.Windows.Forms.Panel
    Friend WithEvents PreviewPageNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents PreviewShow As System.Windows.Forms.CheckBox
    Friend WithEvents PreviewPrintBtn As System.Windows.Forms.Button
    Friend WithEvents ViewTab As System.Windows.Forms.TabPage
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents DataTab As System.Windows.Forms.TabPage
    Friend WithEvents DataDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents DataBTNRemove As System.Windows.Forms.Button
    Friend WithEvents DataBTNSave As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents prnRangeTo As System.Windows.Forms.TextBox
    Friend WithEvents prnRangeFrom As System.Windows.Forms.TextBox
    Friend WithEvents prnRangeText As System.Windows.Forms.Label
    Friend WithEvents prnRangeAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents DataBTNSaveAsNew As System.Windows.Forms.Button
    Friend WithEvents PrinterTab As System.Windows.Forms.TabPage
    Friend WithEvents TestTab As System.Windows.Forms.TabPage
    Friend WithEvents prnPrinterResCbo As System.Windows.Forms.ComboBox
    Friend WithEvents DataSelectedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents DataCopy As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents imgViewGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents imgViewTypeCBO As System.Windows.Forms.ComboBox
    Friend WithEvents imgRotateCBO As System.Windows.Forms.ComboBox
    Friend WithEvents imgFlipCBO As System.Windows.Forms.ComboBox
    Friend WithEvents imgFrameGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents imgFrameLblColor As System.Windows.Forms.Label
    Friend WithEvents imgFrameLblWidth As System.Windows.Forms.Label
    Friend WithEvents imgFrameWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents imgFrameVisible As System.Windows.Forms.CheckBox
    Friend WithEvents imgFrameColor As System.Windows.Forms.Button
    Friend WithEvents PageTab As System.Windows.Forms.TabPage
    Friend WithEvents CardTab As System.Windows.Forms.TabPage
    Friend WithEvents zViewHeight As System.Windows.Forms.TextBox
    Friend WithEvents zViewLeft As System.Windows.Forms.TextBox
    Friend WithEvents zViewWidth As System.Windows.Forms.TextBox
    Friend WithEvents zViewTop As System.Windows.Forms.TextBox
    Friend WithEvents zNote As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents zBorderHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents zBorderLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents zBorderWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents zBorderTop As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents zCardHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents zCardLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents zCardWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents zCardTop As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents zNumCols As System.Windows.Forms.NumericUpDown
    Friend WithEvents zNumRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.Button
    Friend WithEvents crdBkgLblBackground As System.Windows.Forms.Label
    Friend WithEvents crdBkgColor As System.Windows.Forms.Button
    Friend WithEvents crdBorderGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents crdBorderWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents crdBorderLblColor As System.Windows.Forms.Label
    Friend WithEvents crdBorderLblWidth As System.Windows.Forms.Label
    Friend WithEvents crdBorderVisible As System.Windows.Forms.CheckBox
    Friend WithEvents crdBorderColor As System.Windows.Forms.Button
    Friend WithEvents DataSelectorCBO As System.Windows.Forms.ComboBox
    Friend WithEvents crdTitleView As System.Windows.Forms.Label
    Friend WithEvents crdTitleCard As System.Windows.Forms.Label
    Friend WithEvents crdTitleText2 As System.Windows.Forms.Label
    Friend WithEvents crdTitleText1 As System.Windows.Forms.Label
    Friend WithEvents crdEnableViewChk As System.Windows.Forms.CheckBox
    Friend WithEvents crdEnableText2Chk As System.Windows.Forms.CheckBox
    Friend WithEvents crdEnableText1Chk As System.Windows.Forms.CheckBox
    Friend WithEvents crdEditViewBtn As System.Windows.Forms.Button
    Friend WithEvents crdEditCardBtn As System.Windows.Forms.Button
    Friend WithEvents crdEditText2Btn As System.Windows.Forms.Button
    Friend WithEvents crdEditText1Btn As System.Windows.Forms.Button
    Friend WithEvents PageEnableText2Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PageEnableText1Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PageEditText2Btn As System.Windows.Forms.Button
    Friend WithEvents PageEditText1Btn As System.Windows.Forms.Button
    Friend WithEvents PageTitleText2 As System.Windows.Forms.Label
    Friend WithEvents PageTitleText1 As System.Windows.Forms.Label
    Friend WithEvents zViewSeptum As System.Windows.Forms.TextBox
    Friend WithEvents DataStartingSlideCBO As System.Windows.Forms.ComboBox
    Friend WithEvents crdTitleText4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents crdTitleText3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents crdEnableText4Chk As System.Windows.Forms.CheckBox
    Friend WithEvents crdEnableText3Chk As System.Windows.Forms.CheckBox
    Friend WithEvents crdEditText4Btn As System.Windows.Forms.Button
    Friend WithEvents crdEditText3Btn As System.Windows.Forms.Button
    Friend WithEvents zViewLblCardSize As System.Windows.Forms.Label
    Friend WithEvents zBorderLbl As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGroupingCBO As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabTitle As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPanel As System.Windows.Forms.Panel
    Friend WithEvents PreviewControlsPanel As System.Windows.Forms.Panel
    Friend WithEvents PreviewViewPanel As System.Windows.Forms.Panel
    Friend WithEvents Preview As System.Windows.Forms.Panel
    Friend WithEvents PreviewPageTotal As System.Windows.Forms.Label
    Friend WithEvents btnPrintCurrent As System.Windows.Forms.Button
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Private mudtPageProps As Type_PageProps
    Private mudtProps As PrintProps
    Friend WithEvents mPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents mfPrintText As fPrintText
    Private m3DPTypes As New PresData.a_EVBEVELType
    Private mPreviewViewBuffer As System.Drawing.Bitmap
    Private mPreviewBuffer As System.Drawing.Bitmap
    Private mGroupSlideEx As Type_GroupSlideExProps
    Private mobjPageLabels As New System.Collections.ArrayList
    Private mobjCardLabels As New System.Collections.ArrayList
    Private mPrintType As Type_PrintType
    Private mCopyCounter As Integer
    Private mflgInit As Boolean
    Private mflgLayoutChanged As Boolean
    Private mflgDataDirty As Boolean
    Private mEditTextMode As Type_EditTextMode = Type_EditTextMode.None
End Class
