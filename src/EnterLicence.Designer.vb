<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnterLicence
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblRegisteredName_Label = New System.Windows.Forms.Label
        Me.txtRegisteredName = New System.Windows.Forms.TextBox
        Me.lblRegistrationKey_Label = New System.Windows.Forms.Label
        Me.txtRegistrationKey = New System.Windows.Forms.TextBox
        Me.lblRegisteredUntil_Label = New System.Windows.Forms.Label
        Me.txtRegisteredUntil = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 96)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lblRegisteredName_Label
        '
        Me.lblRegisteredName_Label.AutoSize = True
        Me.lblRegisteredName_Label.Location = New System.Drawing.Point(12, 15)
        Me.lblRegisteredName_Label.Name = "lblRegisteredName_Label"
        Me.lblRegisteredName_Label.TabIndex = 0
        Me.lblRegisteredName_Label.Text = "Registered Name:"
        '
        'txtRegisteredName
        '
        Me.txtRegisteredName.Location = New System.Drawing.Point(120, 12)
        Me.txtRegisteredName.Name = "txtRegisteredName"
        Me.txtRegisteredName.Size = New System.Drawing.Size(303, 20)
        Me.txtRegisteredName.TabIndex = 1
        '
        'lblRegistrationKey_Label
        '
        Me.lblRegistrationKey_Label.AutoSize = True
        Me.lblRegistrationKey_Label.Location = New System.Drawing.Point(12, 41)
        Me.lblRegistrationKey_Label.Name = "lblRegistrationKey_Label"
        Me.lblRegistrationKey_Label.TabIndex = 2
        Me.lblRegistrationKey_Label.Text = "Registration Key:"
        '
        'txtRegistrationKey
        '
        Me.txtRegistrationKey.Location = New System.Drawing.Point(120, 38)
        Me.txtRegistrationKey.Name = "txtRegistrationKey"
        Me.txtRegistrationKey.Size = New System.Drawing.Size(303, 20)
        Me.txtRegistrationKey.TabIndex = 3
        '
        'lblRegisteredUntil_Label
        '
        Me.lblRegisteredUntil_Label.AutoSize = True
        Me.lblRegisteredUntil_Label.Location = New System.Drawing.Point(12, 67)
        Me.lblRegisteredUntil_Label.Name = "lblRegisteredUntil_Label"
        Me.lblRegisteredUntil_Label.TabIndex = 4
        Me.lblRegisteredUntil_Label.Text = "Registered Until:"
        '
        'txtRegisteredUntil
        '
        Me.txtRegisteredUntil.Location = New System.Drawing.Point(120, 64)
        Me.txtRegisteredUntil.Name = "txtRegisteredUntil"
        Me.txtRegisteredUntil.Size = New System.Drawing.Size(303, 20)
        Me.txtRegisteredUntil.TabIndex = 5
        '
        'EnterLicence
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 137)
        Me.Controls.Add(Me.lblRegisteredName_Label)
        Me.Controls.Add(Me.txtRegisteredName)
        Me.Controls.Add(Me.lblRegistrationKey_Label)
        Me.Controls.Add(Me.txtRegistrationKey)
        Me.Controls.Add(Me.lblRegisteredUntil_Label)
        Me.Controls.Add(Me.txtRegisteredUntil)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EnterLicence"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Register Product"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblRegisteredName_Label As System.Windows.Forms.Label
    Friend WithEvents txtRegisteredName As System.Windows.Forms.TextBox
    Friend WithEvents lblRegistrationKey_Label As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationKey As System.Windows.Forms.TextBox
    Friend WithEvents lblRegisteredUntil_Label As System.Windows.Forms.Label
    Friend WithEvents txtRegisteredUntil As System.Windows.Forms.TextBox

End Class
