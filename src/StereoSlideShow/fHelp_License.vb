' Shows the details held by a bellero_License object and lets the user change the owner name,
' email and license key. The form opens read-only; one button switches into edit mode and, when
' pressed again, applies the changes. Each text box's Tag holds the last applied value, which
' Reset restores. Applying passes the fields to License_Set, then refreshes the registration label
' and replaces the note text.
Namespace StereoSlideShow
Public Class fHelp_License
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal objLicense As bellero_License)
        MyBase.New()
        InitializeComponent()
        ' Init writes into the controls, so it has to run after InitializeComponent has created
        ' them.
        Init(objLicense)
    End Sub
#Region " member variables "

    Private mLicense As bellero_License
    Private mflgEditMode As Boolean
#End Region

#Region " constructor/destructor "

    Private Sub Init(ByVal objLicense As bellero_License)

        mLicense = objLicense

        With objLicense
            'App name
            Me.lblName.Text = .txt_AppName
            'BELLERO copyright
            Me.lblCopyright.Text = .txt_Copyright
            Me.lblRegister.Text = .txt_Registered
            Me.txUserName.Text = .OwnerName
            ' The Tag copies record the last applied values so that lic_Reset can put them back.
            Me.txUserName.Tag = .OwnerName
            Me.txUserEmail.Text = .OwnerEmail
            Me.txUserEmail.Tag = .OwnerEmail
            Me.txLicense.Text = .OwnerLicense
            Me.txLicense.Tag = .OwnerLicense
        End With

        ' init_Note reads txLicense, so it has to run after the key field is filled.
        init_Note()

        ' The form opens with the inputs and Reset disabled and the button labelled Edit.
        prep_EditMode(False)

    End Sub
#End Region

#Region " methods "

    Private Sub init_Note()

        Dim arlMsg As New ArrayList

        With arlMsg

            ' An empty key selects the first-registration wording, the same test
            ' tbNote_LinkClicked uses to pick its page.
            If Me.txLicense.Text = String.Empty Then
                .Add("License information will be stored in the settings file.")
                .Add("License key is obtained from:")
                .Add("http://www.slideshowvendor.example/StereoSlideshow")
            Else
                .Add("License information is stored in the settings file.")
                .Add("Changes to name or email will require a new key from:")
                .Add("http://www.slideshowvendor.example/StereoSlideshow")
            End If

        End With

        Me.tbNote.Lines = CType(arlMsg.ToArray(GetType(String)), String())

    End Sub

    Private Sub lic_Apply()

        ' All three fields are compared case-insensitively. If none differs from the license
        ' object, nothing is applied and the note is left unchanged.
        If ((String.Compare(mLicense.OwnerName, Me.txUserName.Text, True) = 0) And (String.Compare(mLicense.OwnerEmail, Me.txUserEmail.Text, True) = 0) And (String.Compare(mLicense.OwnerLicense, Me.txLicense.Text, True) = 0)) Then
            Exit Sub
        End If

        ' The Tags are updated before License_Set runs, whatever that call returns.
        Me.txUserName.Tag = Me.txUserName.Text
        Me.txUserEmail.Tag = Me.txUserEmail.Text
        Me.txLicense.Tag = Me.txLicense.Text

        Dim arlMsg As New ArrayList

        Dim enType As PresData.a_EVBEVELType.Type_User
        enType = mLicense.UserType

        ' The user type is captured before License_Set and compared with its return value. If they
        ' are equal, only one note line is shown.
        If enType = mLicense.License_Set(Me.txUserName.Text, Me.txUserEmail.Text, Me.txLicense.Text) Then
            arlMsg.Add("Licensing has been changed")
        Else
            arlMsg.Add("Licensing has been changed")
            arlMsg.Add("License type has been set to " & mLicense.UserType.ToString)
        End If

        Me.lblRegister.Text = mLicense.txt_Registered

        Me.tbNote.ForeColor = Color.BlueViolet
        Me.tbNote.Lines = CType(arlMsg.ToArray(GetType(String)), String())

    End Sub

    Private Sub lic_Reset()
        Me.txUserName.Text = CStr(Me.txUserName.Tag)
        Me.txUserEmail.Text = CStr(Me.txUserEmail.Tag)
        Me.txLicense.Text = CStr(Me.txLicense.Tag)
        ' If the restored values already match the license object, lic_Apply exits at its first
        ' check.
        lic_Apply()
    End Sub

    ''' <summary>
    ''' OK stays disabled while editing, so the dialog cannot be confirmed with unapplied input.
    ''' </summary>
    Private Sub prep_EditMode(ByVal flgEdit As Boolean)
        mflgEditMode = flgEdit


        Me.txUserName.Enabled = mflgEditMode
        Me.txUserEmail.Enabled = mflgEditMode
        Me.txLicense.Enabled = mflgEditMode
        Me.btnReset.Enabled = mflgEditMode
        Me.btnOK.Enabled = Not mflgEditMode

        If mflgEditMode Then
            Me.btnEditApply.Text = "Apply"
        Else
            Me.btnEditApply.Text = "Edit"
        End If

    End Sub
#End Region

#Region " control events "

    Private Sub tbNote_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles tbNote.LinkClicked

        Dim strAddress As String

        If Me.txLicense.Text = String.Empty Then
            strAddress = "http://www.slideshowvendor.example/StereoSlideshow/belleroRegistration.aspx"
        Else
            strAddress = "http://www.slideshowvendor.example/StereoSlideshow/belleroRegChange.aspx"
        End If

        Try
            ' Any failure to open the page is swallowed silently.
            System.Diagnostics.Process.Start(strAddress)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnEditApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditApply.Click

        ' Changes are applied only when leaving edit mode. Both paths then toggle the mode.
        If mflgEditMode Then
            lic_Apply()
        End If

        prep_EditMode(Not mflgEditMode)

    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        lic_Reset()
    End Sub

#End Region

End Class
End Namespace
