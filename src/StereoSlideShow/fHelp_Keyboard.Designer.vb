Namespace StereoSlideShow
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fHelp_Keyboard
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Private WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ShowHelpLBL As System.Windows.Forms.Label
    Friend WithEvents ShowCodesTB As System.Windows.Forms.RichTextBox

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.ShowHelpLBL = New System.Windows.Forms.Label
        Me.ShowCodesTB = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(322, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 20)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'ShowHelpLBL
        '
        Me.ShowHelpLBL.Location = New System.Drawing.Point(15, 10)
        Me.ShowHelpLBL.Name = "ShowHelpLBL"
        Me.ShowHelpLBL.Size = New System.Drawing.Size(160, 15)
        Me.ShowHelpLBL.TabIndex = 3
        Me.ShowHelpLBL.Text = "Slideshow keyboard shortcuts"
        '
        'ShowCodesTB
        '
        Me.ShowCodesTB.BackColor = System.Drawing.Color.White
        Me.ShowCodesTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ShowCodesTB.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowCodesTB.Location = New System.Drawing.Point(10, 40)
        Me.ShowCodesTB.Name = "ShowCodesTB"
        Me.ShowCodesTB.ReadOnly = True
        Me.ShowCodesTB.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.ShowCodesTB.Size = New System.Drawing.Size(380, 245)
        Me.ShowCodesTB.TabIndex = 4
        Me.ShowCodesTB.TabStop = False
        Me.ShowCodesTB.Text = "ShowCodesTB"
        '
        'fHelp_Keyboard
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(399, 298)
        Me.Controls.Add(Me.ShowCodesTB)
        Me.Controls.Add(Me.ShowHelpLBL)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fHelp_Keyboard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Slideshow Keyboard Shortcuts"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
