<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash1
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblTrialDays = New System.Windows.Forms.Label
        Me.lblDaysUsed = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.cmdTry = New System.Windows.Forms.Button
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(12, 12)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(336, 36)
        Me.lblStart.TabIndex = 0
        '
        'lblTrialDays
        '
        Me.lblTrialDays.Location = New System.Drawing.Point(12, 52)
        Me.lblTrialDays.Name = "lblTrialDays"
        Me.lblTrialDays.Size = New System.Drawing.Size(336, 20)
        Me.lblTrialDays.TabIndex = 1
        '
        'lblDaysUsed
        '
        Me.lblDaysUsed.Location = New System.Drawing.Point(12, 74)
        Me.lblDaysUsed.Name = "lblDaysUsed"
        Me.lblDaysUsed.Size = New System.Drawing.Size(336, 20)
        Me.lblDaysUsed.TabIndex = 2
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(12, 96)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(336, 20)
        Me.lblVersion.TabIndex = 3
        '
        'cmdTry
        '
        Me.cmdTry.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdTry.Location = New System.Drawing.Point(12, 128)
        Me.cmdTry.Name = "cmdTry"
        Me.cmdTry.Size = New System.Drawing.Size(104, 26)
        Me.cmdTry.TabIndex = 4
        '
        'cmdRegister
        '
        Me.cmdRegister.Location = New System.Drawing.Point(128, 128)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(104, 26)
        Me.cmdRegister.TabIndex = 5
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(244, 128)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 26)
        Me.cmdExit.TabIndex = 6
        '
        'frmSplash1
        '
        Me.AcceptButton = Me.cmdTry
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.lblTrialDays)
        Me.Controls.Add(Me.lblDaysUsed)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.cmdTry)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.cmdExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSplash1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ToDoT"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblTrialDays As System.Windows.Forms.Label
    Friend WithEvents lblDaysUsed As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents cmdTry As System.Windows.Forms.Button
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
End Class
