Namespace belleroLib
Public Class fHelp_About
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' InitializeComponent must run first, since Init writes to the labels it creates.
	''' </summary>
	Public Sub New(ByVal objLicense As License)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Init(objLicense)
    End Sub

#End Region

#Region "Class Level Variables"
    Private mobjLicense As License
#End Region

#Region "Class Properties"
    Public Property AboutLines() As String()
        Get
            Return AboutTB.Lines
        End Get
        Set(ByVal Value As String())
            AboutTB.Lines = Value
        End Set
    End Property
#End Region

#Region "Class Methods"
    Private Sub Init(ByVal objLicense As License)
        mobjLicense = objLicense

        Me.Text = "About " & My.Application.Info.ProductName

        Me.lblName.Text = objLicense.txt_AppName
        Me.lblCopyright.Text = objLicense.txt_Copyright

        Me.lblRegister.Text = mobjLicense.txt_Registered

        Me.lblDotNetVersion.Text = "using DotNet framework " & Environment.Version.ToString(2)
    End Sub
#End Region

    Private Sub AboutTB_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) _
            Handles AboutTB.LinkClicked
        ' The link text goes to the shell, which opens it with the system's default handler; a
        ' machine without one leaves the link unopened.
        Try
            System.Diagnostics.Process.Start(e.LinkText)
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
