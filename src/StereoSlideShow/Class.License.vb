' Extends the base license with a hide-name flag and stores the owner details in an XML document.
' License_Set builds two check strings by prefixing fixed keys to the owner name and email, then
' hands them with the supplied key to the inherited lic_Set and returns the resulting user type.
' Saving writes the name, email, key and flag only for licensed or registered users. Loading reads
' them back, feeds them through License_Set on the global license, and then restores the flag. The
' one-argument overloads use the appSettings node and the lic. prefix.
Namespace StereoSlideShow
Public Class bellero_License : Inherits belleroLib.License
    '~~~ Props
    Private Structure bellero_LicenseProps
        Dim flgHideName As Boolean
    End Structure
    Private mudtProps As bellero_LicenseProps

    '~~~ Constants
    Const mKEYLIC As String = "SSSPRO"
    Const mKEYREG As String = "BELLERO"
    Const mLICLENGTH As Integer = 6

    '~~~~~~~~~~
    '~~~ Sub/Function
    '~~~~~~~~~~
    Public Function License_Set(ByVal OwnerName As String, ByVal OwnerEmail As String, ByVal OwnerLicense As String) As PresData.a_EVBEVELType.Type_User
        '************
        '*** Set criteria and run generic tests
        '************
        Dim strLIC, strReg As String
        ' The two strings differ only by their prefix; for example, name N and email E give
        ' SSSPRONE and BELLERONE.
        strLIC = mKEYLIC & OwnerName & OwnerEmail
        strReg = mKEYREG & OwnerName & OwnerEmail
        Me.OwnerName = OwnerName
        Me.OwnerEmail = OwnerEmail
        '~~~ Test keys from Class.Library (location/pc stuff)
        Return lic_Set(OwnerLicense, strLIC, strReg, mLICLENGTH)
    End Function

    ''' <summary>
    ''' Sets the user type directly, without the key checks that License_Set runs.
    ''' </summary>
    Friend Sub UserTypeOverride(ByVal UserType As PresData.a_EVBEVELType.Type_User)
        '************
        '*** This can be used to alter the state of the license
        '************
        UserType_Set(UserType)
    End Sub

    Public Overrides Sub License_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        ' For any other user type, the document is left untouched.
        If UserType = PresData.a_EVBEVELType.Type_User.Licensed Or _
           UserType = PresData.a_EVBEVELType.Type_User.Registered Then
            ' Save licensing details
            State.xml_SetProp(xDoc, sNode, keyPrefix & "name", OwnerName)
            State.xml_SetProp(xDoc, sNode, keyPrefix & "email", OwnerEmail)
            State.xml_SetProp(xDoc, sNode, keyPrefix & "license", OwnerLicense)
            ' The flag is stored as Boolean.ToString text, either True or False.
            State.xml_SetProp(xDoc, sNode, keyPrefix & "hidename", mudtProps.flgHideName.ToString)
        End If
    End Sub

    Public Overrides Sub License_Save(ByVal xDoc As System.Xml.XmlDocument)
        License_Save(xDoc, "appSettings", "lic.")
    End Sub

    Public Overrides Sub License_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        ' Loads license details

        'Set bellero_Global flags
        Dim strName As String
        Dim strEmail As String
        Dim strLicense As String
        'Load Props
        strName = State.xml_GetProp(xDoc, sNode, keyPrefix & "name")
        strEmail = State.xml_GetProp(xDoc, sNode, keyPrefix & "email")
        ' These three values go to the global license's License_Set, which stores the name and
        ' email on that object; the user type it returns is discarded here.
        strLicense = State.xml_GetProp(xDoc, sNode, keyPrefix & "license")

        'Check key
        'Set License Props with Key or Default("")
        bellero_Global.gLicense.License_Set(strName, strEmail, strLicense)

        'Last steps, minor properties
        State.xml_LoadProp(mudtProps.flgHideName, False, keyPrefix & "hidename", sNode, xDoc)
    End Sub

    Public Overrides Sub License_Load(ByVal xDoc As System.Xml.XmlDocument)
        License_Load(xDoc, "appSettings", "lic.")
    End Sub

    '~~~~~~~~~~
    '~~~ Props
    '~~~~~~~~~~
    Public Property flgHideName() As Boolean
        Get
            Return mudtProps.flgHideName
        End Get
        Set(ByVal Value As Boolean)
            mudtProps.flgHideName = Value
        End Set
    End Property

End Class
End Namespace
