Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports PresData
Imports StereoSlideShow

''' <summary>
''' Help menu dialogs and the licence rules, tried as an unregistered user only. Every key used
''' here holds an "O" or a "0", characters the key check never accepts, so none can be valid.
''' </summary>
Public Class HelpLicenseTests
    ''' <summary>
    ''' The one key fed through the dialog, through License_Set and through a loaded settings file,
    ''' so every path is checked against the same rejected value.
    ''' </summary>
    Private Const WrongKey As String = "WRONG0"

    ' Opens the main window, clicks a menu item (sub item Nothing: the top item itself), and runs
    ' check on the modal dialog of type T once it shows; check must close the dialog.
    Private Shared Function RunDialog(Of T As Form)(ByVal top As String, ByVal item As String, ByVal check As Action(Of T)) As SlideShow3DP
        ' Showing the window and pumping messages once lets its Load work finish before any menu
        ' item is searched for or clicked.
        Dim main As New SlideShow3DP
        main.Show()
        Application.DoEvents()
        ' Text is matched exactly, mnemonic ampersand included, and First throws when nothing
        ' matches, so callers pass "&Help" rather than "Help".
        Dim mi As MenuItem = main.Menu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = top)
        If item IsNot Nothing Then mi = mi.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = item)
        ' The main window is returned still open so callers can check its state after the dialog;
        ' each caller disposes it.
        OnDialog(AddressOf mi.PerformClick, check)
        Return main
    End Function

    <Fact>
    Public Sub Keyboard_opens_from_menu_and_F1_with_the_key_list_and_closes()
        ' One check serves both openings, so the menu item and F1 must show the same key list;
        ' each pass closes the dialog through its AcceptButton so the next opening can start.
        Dim check As Action(Of fHelp_Keyboard) =
            Sub(dlg)
                Dim lines() As String = Ctl(Of RichTextBox)(dlg, "ShowCodesTB").Lines
                ' Lines are compared whole, so the spacing between an action and its key is part
                ' of what is checked.
                Assert.Contains("Stop Slideshow   Esc", lines)
                Assert.Contains("Monitor Setup            Ctrl M", lines)
                dlg.AcceptButton.PerformClick()
            End Sub
        Dim main As SlideShow3DP = RunDialog("&Help", "&Keyboard...", check)
        ' OnKeyDown is protected; invoking it through reflection delivers F1 to the main window's
        ' own handling without needing focus or a real key press.
        Dim onKeyDown As MethodInfo = GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        OnDialog(Sub() onKeyDown.Invoke(main, New Object() {New KeyEventArgs(Keys.F1)}), check)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub About_shows_name_version_about_lines_and_licence_and_survives_an_unopenable_link()
        Dim main As SlideShow3DP = RunDialog(Of belleroLib.fHelp_About)("&Help", "&About...",
            Sub(dlg)
                Assert.Equal(10, dlg.AboutLines.Length)
                Assert.Contains("Distribution of this software is not allowed without a license. ", dlg.AboutLines)
                Assert.StartsWith("About ", dlg.Text)
                Assert.Equal(bellero_Global.gLicense.txt_AppName, Ctl(Of Control)(dlg, "lblName").Text)
                Assert.Contains("    Version ", Ctl(Of Control)(dlg, "lblName").Text)
                Assert.Equal(bellero_Global.gLicense.txt_Registered, Ctl(Of Control)(dlg, "lblRegister").Text)
                Assert.StartsWith("Copyright", Ctl(Of Control)(dlg, "lblCopyright").Text)
                ' A link the machine has no handler for leaves the dialog open.
                Dim onLink As MethodInfo = GetType(RichTextBox).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' The made-up scheme has no handler, so opening it fails inside the dialog; the
                ' next assertion requires that failure not to close it.
                onLink.Invoke(Ctl(Of Control)(dlg, "AboutTB"), New Object() {New LinkClickedEventArgs("no-handler-h5:link")})
                Assert.True(dlg.Visible)
                dlg.AcceptButton.PerformClick()
            End Sub)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' The two rows reach the same licence dialog, one through the Help submenu and one by clicking
    ''' the top-level DevTest item itself.
    ''' </summary>
    <Theory>
    <InlineData("&Help", "Registration...")>
    <InlineData("DevTest", Nothing)>
    Public Sub Registration_with_a_wrong_key_stays_Unregistered(ByVal top As String, ByVal item As String)
        Dim main As SlideShow3DP = RunDialog(Of fHelp_License)(top, item,
            Sub(dlg)
                Dim editApply As Button = Ctl(Of Button)(dlg, "btnEditApply")
                ' The first click switches the fields to editing and relabels the button Apply;
                ' the second applies the typed values and relabels it Edit.
                editApply.PerformClick()
                Assert.Equal("Apply", editApply.Text)
                Ctl(Of Control)(dlg, "txUserName").Text = "Test User"
                Ctl(Of Control)(dlg, "txUserEmail").Text = "test@example.invalid"
                Ctl(Of Control)(dlg, "txLicense").Text = WrongKey
                editApply.PerformClick()
                Assert.Equal("Edit", editApply.Text)
                Assert.Equal("Licensing has been changed", Ctl(Of RichTextBox)(dlg, "tbNote").Lines(0))
                ' Compared with the global licence's text rather than a literal, so this holds
                ' whatever wording the unregistered state uses.
                Assert.Equal(bellero_Global.gLicense.txt_Registered, Ctl(Of Control)(dlg, "lblRegister").Text)
                dlg.AcceptButton.PerformClick()
            End Sub)
        ' Applying changed the shared global licence: the type stays Unregistered, yet the typed
        ' owner name is kept, and the main title gains the unregistered suffix.
        Assert.Equal(a_EVBEVELType.Type_User.Unregistered, bellero_Global.gLicense.UserType)
        Assert.Equal("Test User", bellero_Global.gLicense.OwnerName)
        Assert.EndsWith(">>> Unregistered, not for distribution <<<", main.Text)
        main.Dispose()
    End Sub

    <Theory>
    <InlineData("Test User", "test@example.invalid", WrongKey)>
    <InlineData("Test User", "test@example.invalid", "")>
    <InlineData("", "", "")>
    <InlineData("", "", WrongKey)>
    Public Sub A_wrong_or_empty_key_gives_Unregistered(ByVal name As String, ByVal email As String, ByVal key As String)
        Dim lic As New bellero_License
        ' License_Set returns the resulting user type, which must agree with UserType afterwards;
        ' an empty name, email or key is rejected the same way as a wrong key.
        Assert.Equal(a_EVBEVELType.Type_User.Unregistered, lic.License_Set(name, email, key))
        Assert.Equal(a_EVBEVELType.Type_User.Unregistered, lic.UserType)
        Assert.Equal("Unregister software", lic.txt_Registered)
    End Sub

    <Fact>
    Public Sub A_user_type_change_raises_ChangedUserType_once()
        Dim lic As New bellero_License
        ' The program's own override, as the start uses it, puts the type below Unregistered.
        GetType(bellero_License).GetMethod("UserTypeOverride", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(lic, New Object() {a_EVBEVELType.Type_User.None})
        Dim raised As New List(Of a_EVBEVELType.Type_User)
        AddHandler lic.ChangedUserType, Sub(ut) raised.Add(ut)
        lic.License_Set("Test User", "test@example.invalid", WrongKey)
        lic.License_Set("Other User", "other@example.invalid", "")
        Assert.Equal(New a_EVBEVELType.Type_User() {a_EVBEVELType.Type_User.Unregistered}, raised.ToArray)
    End Sub

    <Fact>
    Public Sub Nothing_is_saved_for_an_unregistered_user_and_a_saved_wrong_key_loads_Unregistered()
        Dim lic As New bellero_License
        lic.License_Set("Test User", "test@example.invalid", WrongKey)
        Dim xDoc As New XmlDocument
        xDoc.LoadXml("<Configuration><appSettings /></Configuration>")
        Dim before As String = xDoc.OuterXml
        ' For an unregistered user License_Save must leave the document untouched; comparing the
        ' whole OuterXml catches any added key or attribute.
        lic.License_Save(xDoc)
        Assert.Equal(before, xDoc.OuterXml)

        ' A settings file holding a wrong key, read as the program's start reads it.
        xDoc.LoadXml("<Configuration><appSettings><add key=""lic.name"" value=""Test User"" />" &
                     "<add key=""lic.email"" value=""test@example.invalid"" /><add key=""lic.license"" value=""" & WrongKey & """ />" &
                     "</appSettings></Configuration>")
        ' The global instance is replaced, so code that reads bellero_Global.gLicense after this
        ' test sees the Unregistered licence loaded here.
        bellero_Global.gLicense = New bellero_License
        bellero_Global.gLicense.License_Load(xDoc)
        Assert.Equal(a_EVBEVELType.Type_User.Unregistered, bellero_Global.gLicense.UserType)
        Assert.Equal("Test User", bellero_Global.gLicense.OwnerName)
    End Sub
End Class
