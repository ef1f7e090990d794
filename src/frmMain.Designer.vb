<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolORCA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.XlsReportCtrl1 = New VBReport.XlsReportCtrl.XlsReportCtrl()
        Me.cmbSICD2 = New WakoCombBoxEx.WakoComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbSICD1 = New WakoCombBoxEx.WakoComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmbSGainyu = New WakoCombBoxEx.WakoComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSDay2 = New WakoDateTimePicker.WakoDateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSDay1 = New WakoDateTimePicker.WakoDateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdEnd = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdOUT = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgvData2 = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdPrint2 = New System.Windows.Forms.Button()
        Me.cmdOut2 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvData2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTool, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(878, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileEnd})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(85, 22)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileEnd
        '
        Me.mnuFileEnd.Name = "mnuFileEnd"
        Me.mnuFileEnd.Size = New System.Drawing.Size(118, 22)
        Me.mnuFileEnd.Text = "終了(&X)"
        '
        'mnuTool
        '
        Me.mnuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolORCA, Me.ToolStripMenuItem1, Me.mnuToolOption})
        Me.mnuTool.Name = "mnuTool"
        Me.mnuTool.Size = New System.Drawing.Size(74, 22)
        Me.mnuTool.Text = "ツール(&T)"
        '
        'mnuToolORCA
        '
        Me.mnuToolORCA.Name = "mnuToolORCA"
        Me.mnuToolORCA.Size = New System.Drawing.Size(155, 22)
        Me.mnuToolORCA.Text = "ORCA設定(&S)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(152, 6)
        '
        'mnuToolOption
        '
        Me.mnuToolOption.Name = "mnuToolOption"
        Me.mnuToolOption.Size = New System.Drawing.Size(155, 22)
        Me.mnuToolOption.Text = "オプション(&O)"
        Me.mnuToolOption.Visible = False
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpManual, Me.ToolStripMenuItem3, Me.mnuHelpAbout, Me.ToolStripMenuItem2, Me.mnuHelpVerUp})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(75, 22)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpManual
        '
        Me.mnuHelpManual.Name = "mnuHelpManual"
        Me.mnuHelpManual.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpManual.Text = "オンラインマニュアル(&M)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(213, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpAbout.Text = "バージョン情報(&A)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(878, 674)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.XlsReportCtrl1)
        Me.GroupBox1.Controls.Add(Me.cmbSICD2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbSICD1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmdSearch)
        Me.GroupBox1.Controls.Add(Me.cmbSGainyu)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSDay2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSDay1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 82)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "集計条件"
        '
        'XlsReportCtrl1
        '
        Me.XlsReportCtrl1.BackColor = System.Drawing.SystemColors.Window
        Me.XlsReportCtrl1.CtrlMode = CType(0, VBReport.XlsReportCtrl.xlCtrlMode)
        Me.XlsReportCtrl1.Location = New System.Drawing.Point(529, 8)
        Me.XlsReportCtrl1.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.XlsReportCtrl1.Name = "XlsReportCtrl1"
        Me.XlsReportCtrl1.Size = New System.Drawing.Size(113, 32)
        Me.XlsReportCtrl1.TabIndex = 17
        Me.XlsReportCtrl1.TempPath = ""
        '
        'cmbSICD2
        '
        Me.cmbSICD2.BackColor = System.Drawing.Color.White
        Me.cmbSICD2.FormattingEnabled = True
        Me.cmbSICD2.Items.AddRange(New Object() {"外来", "入院"})
        Me.cmbSICD2.Location = New System.Drawing.Point(379, 49)
        Me.cmbSICD2.Name = "cmbSICD2"
        Me.cmbSICD2.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbSICD2.OutBackColor = System.Drawing.Color.White
        Me.cmbSICD2.Size = New System.Drawing.Size(262, 23)
        Me.cmbSICD2.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(341, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "から"
        '
        'cmbSICD1
        '
        Me.cmbSICD1.BackColor = System.Drawing.Color.White
        Me.cmbSICD1.FormattingEnabled = True
        Me.cmbSICD1.Items.AddRange(New Object() {"外来", "入院"})
        Me.cmbSICD1.Location = New System.Drawing.Point(67, 50)
        Me.cmbSICD1.Name = "cmbSICD1"
        Me.cmbSICD1.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbSICD1.OutBackColor = System.Drawing.Color.White
        Me.cmbSICD1.Size = New System.Drawing.Size(262, 23)
        Me.cmbSICD1.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "ICD10"
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(647, 30)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(99, 43)
        Me.cmdSearch.TabIndex = 12
        Me.cmdSearch.Text = "検索(&S)"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'cmbSGainyu
        '
        Me.cmbSGainyu.BackColor = System.Drawing.Color.White
        Me.cmbSGainyu.FormattingEnabled = True
        Me.cmbSGainyu.Items.AddRange(New Object() {"外来", "入院"})
        Me.cmbSGainyu.Location = New System.Drawing.Point(427, 23)
        Me.cmbSGainyu.Name = "cmbSGainyu"
        Me.cmbSGainyu.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbSGainyu.OutBackColor = System.Drawing.Color.White
        Me.cmbSGainyu.Size = New System.Drawing.Size(90, 23)
        Me.cmbSGainyu.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(346, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "外来/入院"
        '
        'txtSDay2
        '
        Me.txtSDay2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtSDay2.Location = New System.Drawing.Point(216, 21)
        Me.txtSDay2.Name = "txtSDay2"
        Me.txtSDay2.Size = New System.Drawing.Size(103, 22)
        Me.txtSDay2.TabIndex = 3
        Me.txtSDay2.Value = New Date(2015, 11, 7, 15, 43, 48, 613)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(181, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "から"
        '
        'txtSDay1
        '
        Me.txtSDay1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtSDay1.Location = New System.Drawing.Point(67, 21)
        Me.txtSDay1.Name = "txtSDay1"
        Me.txtSDay1.Size = New System.Drawing.Size(103, 22)
        Me.txtSDay1.TabIndex = 1
        Me.txtSDay1.Value = New Date(2015, 11, 7, 15, 43, 48, 613)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "開始日"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(761, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(114, 82)
        Me.Panel1.TabIndex = 1
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(3, 12)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(99, 43)
        Me.cmdEnd.TabIndex = 0
        Me.cmdEnd.Text = "終了(&X)"
        Me.cmdEnd.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvData)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 91)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(752, 414)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "集計結果"
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Location = New System.Drawing.Point(3, 18)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.RowTemplate.Height = 21
        Me.dgvData.Size = New System.Drawing.Size(746, 393)
        Me.dgvData.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdPrint)
        Me.Panel2.Controls.Add(Me.cmdOUT)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(761, 91)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(114, 414)
        Me.Panel2.TabIndex = 3
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(6, 88)
        Me.cmdPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(99, 40)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.Text = "印刷(&P)"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdOUT
        '
        Me.cmdOUT.Location = New System.Drawing.Point(6, 18)
        Me.cmdOUT.Name = "cmdOUT"
        Me.cmdOUT.Size = New System.Drawing.Size(99, 43)
        Me.cmdOUT.TabIndex = 6
        Me.cmdOUT.Text = "CSV出力(&O)"
        Me.cmdOUT.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgvData2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 511)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(752, 160)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "詳細データ"
        '
        'dgvData2
        '
        Me.dgvData2.AllowUserToAddRows = False
        Me.dgvData2.AllowUserToDeleteRows = False
        Me.dgvData2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData2.Location = New System.Drawing.Point(3, 18)
        Me.dgvData2.Name = "dgvData2"
        Me.dgvData2.ReadOnly = True
        Me.dgvData2.RowTemplate.Height = 21
        Me.dgvData2.Size = New System.Drawing.Size(746, 139)
        Me.dgvData2.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmdPrint2)
        Me.Panel3.Controls.Add(Me.cmdOut2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(761, 511)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(114, 160)
        Me.Panel3.TabIndex = 5
        '
        'cmdPrint2
        '
        Me.cmdPrint2.Location = New System.Drawing.Point(4, 79)
        Me.cmdPrint2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPrint2.Name = "cmdPrint2"
        Me.cmdPrint2.Size = New System.Drawing.Size(99, 40)
        Me.cmdPrint2.TabIndex = 8
        Me.cmdPrint2.Text = "印刷(&V)"
        Me.cmdPrint2.UseVisualStyleBackColor = True
        '
        'cmdOut2
        '
        Me.cmdOut2.Location = New System.Drawing.Point(3, 18)
        Me.cmdOut2.Name = "cmdOut2"
        Me.cmdOut2.Size = New System.Drawing.Size(99, 43)
        Me.cmdOut2.TabIndex = 7
        Me.cmdOut2.Text = "CSV出力(&O)"
        Me.cmdOut2.UseVisualStyleBackColor = True
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(213, 6)
        '
        'mnuHelpVerUp
        '
        Me.mnuHelpVerUp.Name = "mnuHelpVerUp"
        Me.mnuHelpVerUp.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpVerUp.Text = "バージョンアップ確認(&V)"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(878, 700)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.Text = "ORCA 傷病名ICD10集計"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvData2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolORCA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSDay2 As WakoDateTimePicker.WakoDateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSDay1 As WakoDateTimePicker.WakoDateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmbSGainyu As WakoCombBoxEx.WakoComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdOUT As System.Windows.Forms.Button
    Friend WithEvents cmbSICD2 As WakoCombBoxEx.WakoComboBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbSICD1 As WakoCombBoxEx.WakoComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvData2 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdOut2 As System.Windows.Forms.Button
    Friend WithEvents XlsReportCtrl1 As VBReport.XlsReportCtrl.XlsReportCtrl
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdPrint2 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpVerUp As System.Windows.Forms.ToolStripMenuItem

End Class
