Partial Class cOut_Card
    Inherits cOut_Root

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        '
        'root_Name
        '
        Me.root_Name.Name = "root_Name"
        '
        'root_Type
        '
        Me.root_Type.Name = "root_Type"
        '
        'root_BkgColor
        '
        Me.root_BkgColor.Name = "root_BkgColor"
        '
        'cOut_Page
        '
        Me.Name = "cOut_Page"
        Me.Size = New System.Drawing.Size(200, 415)
        Me.ResumeLayout(False)

    End Sub

End Class
