<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKaniPass
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.lnkHP = New System.Windows.Forms.LinkLabel()
        Me.cmdRegist = New System.Windows.Forms.Button()
        Me.cmdTrial = New System.Windows.Forms.Button()
        Me.cmdEnd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(12, 12)
        Me.lblDays.Name = "lblDays"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "パス"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(60, 42)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.Size = New System.Drawing.Size(250, 22)
        Me.txtPass.TabIndex = 0
        '
        'lnkHP
        '
        Me.lnkHP.AutoSize = True
        Me.lnkHP.Location = New System.Drawing.Point(12, 75)
        Me.lnkHP.Name = "lnkHP"
        Me.lnkHP.Text = "パスの取得はこちら"
        '
        'cmdRegist
        '
        Me.cmdRegist.Location = New System.Drawing.Point(12, 105)
        Me.cmdRegist.Name = "cmdRegist"
        Me.cmdRegist.Size = New System.Drawing.Size(95, 35)
        Me.cmdRegist.TabIndex = 1
        Me.cmdRegist.Text = "登録(&R)"
        '
        'cmdTrial
        '
        Me.cmdTrial.Location = New System.Drawing.Point(113, 105)
        Me.cmdTrial.Name = "cmdTrial"
        Me.cmdTrial.Size = New System.Drawing.Size(95, 35)
        Me.cmdTrial.TabIndex = 2
        Me.cmdTrial.Text = "試用(&T)"
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(214, 105)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(95, 35)
        Me.cmdEnd.TabIndex = 3
        Me.cmdEnd.Text = "終了(&X)"
        '
        'frmKaniPass
        '
        Me.ClientSize = New System.Drawing.Size(324, 152)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDays, Me.Label1, Me.txtPass, Me.lnkHP, Me.cmdRegist, Me.cmdTrial, Me.cmdEnd})
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKaniPass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ORCA 傷病名ICD10集計 - パス登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents lnkHP As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdRegist As System.Windows.Forms.Button
    Friend WithEvents cmdTrial As System.Windows.Forms.Button
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
End Class
