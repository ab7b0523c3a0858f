Namespace belleroLib
    Partial Class cNumUpDown
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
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
            Me.NumUpDown = New System.Windows.Forms.NumericUpDown
            Me.NumUpDown_XFine = New System.Windows.Forms.NumericUpDown
            Me.NumUpDown_Fine = New System.Windows.Forms.NumericUpDown
            CType(Me.NumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.NumUpDown_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.NumUpDown_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'NumUpDown
            '
            Me.NumUpDown.Dock = System.Windows.Forms.DockStyle.Fill
            Me.NumUpDown.Location = New System.Drawing.Point(0, 0)
            Me.NumUpDown.Name = "NumUpDown"
            Me.NumUpDown.Size = New System.Drawing.Size(45, 20)
            Me.NumUpDown.TabIndex = 0
            '
            'NumUpDown_XFine
            '
            Me.NumUpDown_XFine.Dock = System.Windows.Forms.DockStyle.Right
            Me.NumUpDown_XFine.Location = New System.Drawing.Point(60, 0)
            Me.NumUpDown_XFine.Name = "NumUpDown_XFine"
            Me.NumUpDown_XFine.Size = New System.Drawing.Size(15, 20)
            Me.NumUpDown_XFine.TabIndex = 1
            '
            'NumUpDown_Fine
            '
            Me.NumUpDown_Fine.Dock = System.Windows.Forms.DockStyle.Right
            Me.NumUpDown_Fine.Location = New System.Drawing.Point(45, 0)
            Me.NumUpDown_Fine.Name = "NumUpDown_Fine"
            Me.NumUpDown_Fine.Size = New System.Drawing.Size(15, 20)
            Me.NumUpDown_Fine.TabIndex = 2
            '
            'cNumUpDown
            '
            Me.Controls.Add(Me.NumUpDown)
            Me.Controls.Add(Me.NumUpDown_Fine)
            Me.Controls.Add(Me.NumUpDown_XFine)
            Me.Name = "cNumUpDown"
            Me.Size = New System.Drawing.Size(75, 30)
            CType(Me.NumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.NumUpDown_XFine, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.NumUpDown_Fine, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Private WithEvents NumUpDown_XFine As NumericUpDown
        Private WithEvents NumUpDown_Fine As NumericUpDown
        Public WithEvents NumUpDown As NumericUpDown

    End Class
End Namespace
