Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports PresData
Imports System.Windows.Forms


Namespace belleroLib
Public MustInherit Class License

#Region "License Variables"


    ''' <summary>
    ''' Holds the license, key, registration key and code length as last stored by lic_Set; the
    ''' protected lic properties read from here.
    ''' </summary>
    Private Structure LicenseProps
        Dim lic As String
        Dim lic_Key As String
        Dim lic_RegKey As String
        Dim lic_Length As Integer

        'revision
        Dim flgAsRegistered As Boolean
        Dim flgHideName As Boolean
    End Structure
    Private mudtProps As LicenseProps


    Private mOwnerName As String
    Private mOwnerEmail As String
    Private mOwnerLicense As String

    Private mUserType As a_EVBEVELType.Type_User

    Private mAppName As String
    Private mCopyright As String
    ''' <summary>
    ''' Display text for the current user type, rebuilt by UserType_Set whenever the type changes.
    ''' </summary>
    Private mRegString As String


#End Region

    ''' <summary>
    ''' Raised by UserType_Set only when the user type actually changes.
    ''' </summary>
    Public Event ChangedUserType(ByVal UserType As a_EVBEVELType.Type_User)

    ''' <summary>
    ''' Throws when license, key or registration key is Nothing; the shorter constructors pass
    ''' String.Empty, so they never throw.
    ''' </summary>
    Sub New(ByVal license As String, ByVal key As String, ByVal regkey As String, ByVal liclength As Integer)
        'initialize object

        If (license Is Nothing) Or (key Is Nothing) Or (regkey Is Nothing) Then
            Throw New ArgumentNullException
        End If

        'initialize variables
        Dim vers As Version = My.Application.Info.Version
        mAppName = My.Application.Info.Title & "    Version " & vers.ToString()

        mCopyright = "Copyright © 2004-" + DateTime.Today.Year.ToString + "  " + Application.CompanyName + "   All rights reserved"

        ' The owner name is still empty when lic_Set runs below, so a Licensed or Registered text
        ' built during construction carries no name.
        mOwnerName = String.Empty
        mOwnerEmail = String.Empty

        'verify the license
        lic_Set(license, key, regkey, liclength)

    End Sub

    Sub New(ByVal key As String, ByVal regkey As String, ByVal liclength As Integer)
        Me.New(String.Empty, key, regkey, liclength)
    End Sub

    ''' <summary>
    ''' With empty license and keys and a length of 5, the expected code has five characters, so the
    ''' empty license matches neither key and the result is Unregistered.
    ''' </summary>
    Sub New()
        Me.New(String.Empty, String.Empty, String.Empty, 5)
    End Sub


    ''' <summary>
    ''' The text uses mOwnerName as it is at the moment the type changes, so a later OwnerName
    ''' change does not show until the type changes again. Passing the current type does nothing and
    ''' raises no event.
    ''' </summary>
    Protected Sub UserType_Set(ByVal UserType As a_EVBEVELType.Type_User)

        If mUserType <> UserType Then
            Select Case UserType
                Case a_EVBEVELType.Type_User.Licensed
                    mRegString = "Licensed to " & mOwnerName
                Case a_EVBEVELType.Type_User.Registered
                    mRegString = "Registered to " & mOwnerName
                Case a_EVBEVELType.Type_User.Unregistered
                    mRegString = "Unregister software"
                Case a_EVBEVELType.Type_User.Development
                    mRegString = "Development version"
                Case a_EVBEVELType.Type_User.DevBeta
                    mRegString = "Beta release version"
                Case a_EVBEVELType.Type_User.DevDebug
                    mRegString = "Debug user type"
                Case Else
                    mRegString = ""
            End Select
            mUserType = UserType
            RaiseEvent ChangedUserType(mUserType)
        End If


    End Sub

#Region "Lic Functions"
    ''' <summary>
    ''' Spaces are removed and the text uppercased, so 'ab c' and 'ABC' give the same code; the
    ''' UTF-16 bytes are hashed with SHA-1, and the 20-byte hash becomes 28 Base64 characters.
    ''' </summary>
    Private Function lic_Generate(ByVal strInput As String, ByVal licLength As Integer) As String
        'Generates the license key

        'limit input to only contain alphanumerical characters, always uppercase
        strInput = strInput.Replace(" ", "").ToUpper()

        'scramble key
        Dim inputBuffer() As Byte = System.Text.Encoding.Unicode.GetBytes(strInput)

        'strip license key
        Dim sha1 As New SHA1CryptoServiceProvider()
        Dim strOutput As String = Convert.ToBase64String(sha1.ComputeHash(inputBuffer))

        'initialize variables for license attempt
        Dim licResult As New System.Text.StringBuilder

        'extract usable alphanumerical values.  This is still in the AZ09 format
        'remove Os and 0s
        'remove Is and 1s
        strOutput = strOutput.ToUpper()

        For Each chOn As Char In strOutput
            If System.Char.IsLetterOrDigit(chOn) And ("O0I1".IndexOf(chOn) = -1) Then
                licResult.Append(chOn)

                'break if size limit is reached
                If licResult.Length = licLength Then Exit For
            End If

        Next

        'check if result is not long enough after extraction
        If (licResult.Length < lic_Length) Then
            'extract predetermined extra string from start.  This contains the max number of characters
            licResult.Append("ABCDEFGHJKLMNPQRSTUVWXYZ".Substring(0, licLength - licResult.Length))
        End If


        Return licResult.ToString()

    End Function

    ''' <summary>
    ''' The comparison ignores case, so a code typed in lowercase still matches.
    ''' </summary>
    Private Function lic_Validate(ByVal License As String, ByVal Key As String, ByVal licLength As Integer) As Boolean
        Dim lic_Generated As String = lic_Generate(Key, licLength)

        Return (String.Compare(License, lic_Generated, True) = 0)


    End Function

#Region "Registration"


    ''' <summary>
    ''' Each setter passes the new value with the other three stored values to lic_Set, so changing
    ''' any one re-validates and may change the user type.
    ''' </summary>
    Protected Property lic() As String
        Get
            Return mudtProps.lic
        End Get
        Set(ByVal value As String)

            lic_Set(value, mudtProps.lic_Key, mudtProps.lic_RegKey, mudtProps.lic_Length)
        End Set
    End Property
    Protected Property lic_Key() As String
        Get
            Return mudtProps.lic_Key
        End Get
        Set(ByVal value As String)

            lic_Set(mudtProps.lic, value, mudtProps.lic_RegKey, mudtProps.lic_Length)

        End Set
    End Property
    Protected Property lic_RegKey() As String
        Get
            Return mudtProps.lic_RegKey
        End Get
        Set(ByVal value As String)


            lic_Set(mudtProps.lic, mudtProps.lic_Key, value, mudtProps.lic_Length)
        End Set
    End Property

    Protected Property lic_Length() As Integer
        Get
            Return mudtProps.lic_Length
        End Get
        Set(ByVal value As Integer)

            lic_Set(mudtProps.lic, mudtProps.lic_Key, mudtProps.lic_RegKey, value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing arguments become empty strings. The key is tried before the registration key, so a
    ''' license matching both counts as Licensed.
    ''' </summary>
    Protected Function lic_Set(ByVal license As String, ByVal key As String, ByVal regkey As String, ByVal liclength As Integer) As a_EVBEVELType.Type_User
        'set & change license information

        If license Is Nothing Then license = String.Empty
        If key Is Nothing Then key = String.Empty
        If regkey Is Nothing Then regkey = String.Empty

        Dim fchange As Boolean
        ' When this holds, all four values are stored together and the user type is recomputed;
        ' otherwise both stay as they were.
        If (license <> mudtProps.lic) Or (key = mudtProps.lic_Key) Or (regkey = mudtProps.lic_RegKey) Or (liclength = mudtProps.lic_Length) Then
            mudtProps.lic = license
            mudtProps.lic_Key = key
            mudtProps.lic_RegKey = regkey
            mudtProps.lic_Length = liclength

            fchange = True
        End If

        If fchange Then
            'verify
            Dim ut As a_EVBEVELType.Type_User = a_EVBEVELType.Type_User.None
            If lic_Validate(license, key, liclength) Then
                ut = a_EVBEVELType.Type_User.Licensed
            ElseIf lic_Validate(license, regkey, liclength) Then
                ut = a_EVBEVELType.Type_User.Registered
            Else
                ut = a_EVBEVELType.Type_User.Unregistered
            End If
            UserType_Set(ut)

        End If

        ' OwnerLicense follows the last license passed in, whether or not the stored values were
        ' updated.
        mOwnerLicense = license

        Return mUserType

    End Function
#End Region

#End Region

    ''' <summary>
    ''' Derived classes decide how the license values are written to and read from the document,
    ''' under the given node name and key prefix.
    ''' </summary>
    Public MustOverride Sub License_Save(ByVal xDoc As System.Xml.XmlDocument, _
                                         ByVal sNode As String, ByVal keyPrefix As String)
    Public MustOverride Sub License_Load(ByVal xDoc As System.Xml.XmlDocument, _
                                         ByVal sNode As String, ByVal keyPrefix As String)

#Region "Public Properties (General)"

    Public Overridable Sub License_Save(ByVal xDoc As System.Xml.XmlDocument)
        License_Save(xDoc, "appSettings", "lic.")
    End Sub

    Public Overridable Sub License_Load(ByVal xDoc As System.Xml.XmlDocument)
        License_Load(xDoc, "appSettings", "lic.")
    End Sub

    Public Property OwnerName() As String
        Get
            Return mOwnerName
        End Get
        Set(ByVal value As String)
            mOwnerName = value
        End Set
    End Property
    Public Property OwnerEmail() As String
        Get
            Return mOwnerEmail
        End Get
        Set(ByVal value As String)
            mOwnerEmail = value
        End Set
    End Property
    Public ReadOnly Property OwnerLicense() As String
        Get
            Return mOwnerLicense
        End Get
    End Property
    Public Overridable ReadOnly Property UserType() As a_EVBEVELType.Type_User
        Get
            Return mUserType
        End Get
    End Property
    ''' <summary>
    ''' A value set here is replaced the next time UserType_Set changes the user type.
    ''' </summary>
    Public Overridable Property txt_Registered() As String
        Get
            Return mRegString
        End Get
        Set(ByVal Value As String)
            mRegString = Value
        End Set
    End Property
    Public Overridable Property txt_Copyright() As String
        Get
            Return mCopyright
        End Get
        Set(ByVal Value As String)
            mCopyright = Value
        End Set
    End Property
    Public Overridable Property txt_AppName() As String
        Get
            Return mAppName
        End Get
        Set(ByVal Value As String)
            mAppName = Value
        End Set
    End Property

#End Region


End Class

End Namespace
