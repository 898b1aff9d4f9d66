<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCheckout
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCheckOutCurrent = New System.Windows.Forms.Button()
        Me.cmdCheckOutUSB = New System.Windows.Forms.Button()
        Me.cmdCheckOutFolder = New System.Windows.Forms.Button()
        Me.cmbDrives = New System.Windows.Forms.ComboBox()
        Me.cmdAbort = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdCheckOutCurrent
        '
        Me.cmdCheckOutCurrent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCheckOutCurrent.Image = My.Resources.Resources.ArrowCheckOut
        Me.cmdCheckOutCurrent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCheckOutCurrent.Location = New System.Drawing.Point(128, 90)
        Me.cmdCheckOutCurrent.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCheckOutCurrent.Name = "cmdCheckOutCurrent"
        Me.cmdCheckOutCurrent.Padding = New System.Windows.Forms.Padding(4)
        Me.cmdCheckOutCurrent.Size = New System.Drawing.Size(320, 65)
        Me.cmdCheckOutCurrent.TabIndex = 2
        Me.cmdCheckOutCurrent.Text = "Aktuelles Datenverzeichnis"
        Me.cmdCheckOutCurrent.UseVisualStyleBackColor = True
        '
        'cmdCheckOutUSB
        '
        Me.cmdCheckOutUSB.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCheckOutUSB.Image = My.Resources.Resources.ArrowCheckOut
        Me.cmdCheckOutUSB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCheckOutUSB.Location = New System.Drawing.Point(128, 163)
        Me.cmdCheckOutUSB.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCheckOutUSB.Name = "cmdCheckOutUSB"
        Me.cmdCheckOutUSB.Padding = New System.Windows.Forms.Padding(4)
        Me.cmdCheckOutUSB.Size = New System.Drawing.Size(320, 65)
        Me.cmdCheckOutUSB.TabIndex = 2
        Me.cmdCheckOutUSB.Text = "Wechseldatenträger"
        Me.cmdCheckOutUSB.UseVisualStyleBackColor = True
        '
        'cmdCheckOutFolder
        '
        Me.cmdCheckOutFolder.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCheckOutFolder.Image = My.Resources.Resources.ArrowCheckOut
        Me.cmdCheckOutFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCheckOutFolder.Location = New System.Drawing.Point(128, 236)
        Me.cmdCheckOutFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCheckOutFolder.Name = "cmdCheckOutFolder"
        Me.cmdCheckOutFolder.Padding = New System.Windows.Forms.Padding(4)
        Me.cmdCheckOutFolder.Size = New System.Drawing.Size(320, 65)
        Me.cmdCheckOutFolder.TabIndex = 2
        Me.cmdCheckOutFolder.Text = "Benutzerdefinierter Pfad"
        Me.cmdCheckOutFolder.UseVisualStyleBackColor = True
        '
        'cmbDrives
        '
        Me.cmbDrives.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbDrives.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDrives.FormattingEnabled = True
        Me.cmbDrives.Location = New System.Drawing.Point(351, 186)
        Me.cmbDrives.Name = "cmbDrives"
        Me.cmbDrives.Size = New System.Drawing.Size(85, 21)
        Me.cmbDrives.TabIndex = 3
        '
        'cmdAbort
        '
        Me.cmdAbort.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAbort.Location = New System.Drawing.Point(251, 364)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(75, 23)
        Me.cmdAbort.TabIndex = 4
        Me.cmdAbort.Text = "Abbrechen"
        Me.cmdAbort.UseVisualStyleBackColor = True
        '
        'ucCheckout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdAbort)
        Me.Controls.Add(Me.cmbDrives)
        Me.Controls.Add(Me.cmdCheckOutCurrent)
        Me.Controls.Add(Me.cmdCheckOutFolder)
        Me.Controls.Add(Me.cmdCheckOutUSB)
        Me.Name = "ucCheckout"
        Me.Size = New System.Drawing.Size(577, 390)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCheckOutCurrent As System.Windows.Forms.Button
    Friend WithEvents cmdCheckOutUSB As System.Windows.Forms.Button
    Friend WithEvents cmdCheckOutFolder As System.Windows.Forms.Button
    Friend WithEvents cmbDrives As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAbort As System.Windows.Forms.Button
End Class
