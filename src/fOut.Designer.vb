Partial Public Class fOut
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents panView As System.Windows.Forms.Panel
    Friend WithEvents panControl As System.Windows.Forms.Panel
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CViewType As belleroLib.cViewType
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents cbNewOverlay As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panCOverlay As System.Windows.Forms.Panel
    Friend WithEvents cbOverlays As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.panCOverlay = New System.Windows.Forms.Panel
        Me.panView = New System.Windows.Forms.Panel
        Me.panControl = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbNewOverlay = New System.Windows.Forms.ComboBox
        Me.cbOverlays = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.CViewType = New belleroLib.cViewType
        Me.btnDone = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.panControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 359)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(657, 22)
        Me.StatusBar1.TabIndex = 0
        Me.StatusBar1.Text = "StatusBar1"
        '
        'panCOverlay
        '
        Me.panCOverlay.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(128, Byte))
        Me.panCOverlay.Dock = System.Windows.Forms.DockStyle.Left
        Me.panCOverlay.Location = New System.Drawing.Point(0, 0)
        Me.panCOverlay.Name = "panCOverlay"
        Me.panCOverlay.Size = New System.Drawing.Size(335, 274)
        Me.panCOverlay.TabIndex = 1
        '
        'panView
        '
        Me.panView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panView.Location = New System.Drawing.Point(335, 0)
        Me.panView.Name = "panView"
        Me.panView.Size = New System.Drawing.Size(322, 274)
        Me.panView.TabIndex = 2
        '
        'panControl
        '
        Me.panControl.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        Me.panControl.Controls.Add(Me.Label3)
        Me.panControl.Controls.Add(Me.cbNewOverlay)
        Me.panControl.Controls.Add(Me.cbOverlays)
        Me.panControl.Controls.Add(Me.Label4)
        Me.panControl.Controls.Add(Me.Label2)
        Me.panControl.Controls.Add(Me.btnDelete)
        Me.panControl.Controls.Add(Me.btnAddNew)
        Me.panControl.Controls.Add(Me.CViewType)
        Me.panControl.Controls.Add(Me.btnDone)
        Me.panControl.Controls.Add(Me.btnCancel)
        Me.panControl.Controls.Add(Me.Label1)
        Me.panControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panControl.Location = New System.Drawing.Point(0, 274)
        Me.panControl.Name = "panControl"
        Me.panControl.Size = New System.Drawing.Size(657, 85)
        Me.panControl.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(36, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 15)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Add new overlay"
        '
        'cbNewOverlay
        '
        Me.cbNewOverlay.Location = New System.Drawing.Point(12, 8)
        Me.cbNewOverlay.Name = "cbNewOverlay"
        Me.cbNewOverlay.Size = New System.Drawing.Size(108, 21)
        Me.cbNewOverlay.TabIndex = 88
        '
        'cbOverlays
        '
        Me.cbOverlays.Location = New System.Drawing.Point(196, 8)
        Me.cbOverlays.Name = "cbOverlays"
        Me.cbOverlays.Size = New System.Drawing.Size(136, 21)
        Me.cbOverlays.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(220, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 15)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Delete selected overlay"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 12)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "New overlay type"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Location = New System.Drawing.Point(200, 52)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(15, 10)
        Me.btnDelete.TabIndex = 84
        '
        'btnAddNew
        '
        Me.btnAddNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddNew.Location = New System.Drawing.Point(16, 52)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(15, 10)
        Me.btnAddNew.TabIndex = 83
        Me.btnAddNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CViewType
        '
        Me.CViewType.vt_ActiveViewTypes = New PresData.a_EVBEVELType.ViewTypes() {PresData.a_EVBEVELType.ViewTypes.Left, PresData.a_EVBEVELType.ViewTypes.CrossEye, PresData.a_EVBEVELType.ViewTypes.Parallel, PresData.a_EVBEVELType.ViewTypes.Right}
        Me.CViewType.vt_SelectedView = PresData.a_EVBEVELType.ViewTypes.None
        Me.CViewType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CViewType.Location = New System.Drawing.Point(505, 5)
        Me.CViewType.Name = "CViewType"
        Me.CViewType.Size = New System.Drawing.Size(150, 25)
        Me.CViewType.TabIndex = 80
        '
        'btnDone
        '
        Me.btnDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDone.BackColor = System.Drawing.SystemColors.Control
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnDone.Location = New System.Drawing.Point(585, 55)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(50, 20)
        Me.btnDone.TabIndex = 78
        Me.btnDone.Text = "Done"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(520, 55)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 20)
        Me.btnCancel.TabIndex = 79
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(196, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Selected Overlay"
        '
        'fOut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(657, 381)
        Me.Controls.Add(Me.panView)
        Me.Controls.Add(Me.panCOverlay)
        Me.Controls.Add(Me.panControl)
        Me.Controls.Add(Me.StatusBar1)
        Me.Name = "fOut"
        Me.Text = "fOut"
        Me.panControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
