<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenameSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkPersonalize = New System.Windows.Forms.CheckBox()
        Me.txtPersonalize = New System.Windows.Forms.TextBox()
        Me.optCancel = New System.Windows.Forms.RadioButton()
        Me.optReplace = New System.Windows.Forms.RadioButton()
        Me.optAddTime = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkPersonalize
        '
        Me.chkPersonalize.AutoSize = True
        Me.chkPersonalize.Location = New System.Drawing.Point(12, 14)
        Me.chkPersonalize.Name = "chkPersonalize"
        Me.chkPersonalize.TabIndex = 0
        Me.chkPersonalize.Text = "Add personal tag:"
        '
        'txtPersonalize
        '
        Me.txtPersonalize.Location = New System.Drawing.Point(140, 12)
        Me.txtPersonalize.Name = "txtPersonalize"
        Me.txtPersonalize.Size = New System.Drawing.Size(132, 20)
        Me.txtPersonalize.TabIndex = 1
        '
        'optCancel
        '
        Me.optCancel.AutoSize = True
        Me.optCancel.Location = New System.Drawing.Point(12, 48)
        Me.optCancel.Name = "optCancel"
        Me.optCancel.TabIndex = 2
        Me.optCancel.Text = "If the dated name exists: cancel the copy"
        '
        'optReplace
        '
        Me.optReplace.AutoSize = True
        Me.optReplace.Location = New System.Drawing.Point(12, 72)
        Me.optReplace.Name = "optReplace"
        Me.optReplace.TabIndex = 3
        Me.optReplace.Text = "If the dated name exists: replace the file"
        '
        'optAddTime
        '
        Me.optAddTime.AutoSize = True
        Me.optAddTime.Location = New System.Drawing.Point(12, 96)
        Me.optAddTime.Name = "optAddTime"
        Me.optAddTime.TabIndex = 4
        Me.optAddTime.Text = "If the dated name exists: add the time"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(116, 130)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(197, 130)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmRenameSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(284, 165)
        Me.Controls.Add(Me.chkPersonalize)
        Me.Controls.Add(Me.txtPersonalize)
        Me.Controls.Add(Me.optCancel)
        Me.Controls.Add(Me.optReplace)
        Me.Controls.Add(Me.optAddTime)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmRenameSettings"
        Me.Text = "Quick Rename settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkPersonalize As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonalize As System.Windows.Forms.TextBox
    Friend WithEvents optCancel As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents optAddTime As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
