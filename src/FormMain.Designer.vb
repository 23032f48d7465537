<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.lblTargetPath = New System.Windows.Forms.Label()
        Me.txtTargetPath = New System.Windows.Forms.TextBox()
        Me.btnChoice = New System.Windows.Forms.Button()
        Me.txtTargetName = New System.Windows.Forms.TextBox()
        Me.lblTargetName = New System.Windows.Forms.Label()
        Me.tlpTarget = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOptionClear = New System.Windows.Forms.Button()
        Me.txtOption = New System.Windows.Forms.TextBox()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.tlpElement = New System.Windows.Forms.TableLayoutPanel()
        Me.btnElementRegister = New System.Windows.Forms.Button()
        Me.flpInsert = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnInsertDirectry = New System.Windows.Forms.Button()
        Me.btnInsertFile = New System.Windows.Forms.Button()
        Me.flpOperation = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkEdit = New System.Windows.Forms.CheckBox()
        Me.chkLeftShift = New System.Windows.Forms.CheckBox()
        Me.chkMove = New System.Windows.Forms.CheckBox()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.tabElementBank = New System.Windows.Forms.TabControl()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.fbdDirectrySelecter = New System.Windows.Forms.FolderBrowserDialog()
        Me.ofdFileSelecter = New System.Windows.Forms.OpenFileDialog()
        Me.pnlRun = New System.Windows.Forms.Panel()
        Me.chkExitWithRun = New System.Windows.Forms.CheckBox()
        Me.tlpTarget.SuspendLayout()
        Me.tlpElement.SuspendLayout()
        Me.flpInsert.SuspendLayout()
        Me.flpOperation.SuspendLayout()
        Me.pnlRun.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTargetPath
        '
        Me.lblTargetPath.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTargetPath.AutoSize = True
        Me.lblTargetPath.Location = New System.Drawing.Point(15, 7)
        Me.lblTargetPath.Name = "lblTargetPath"
        Me.lblTargetPath.Size = New System.Drawing.Size(24, 12)
        Me.lblTargetPath.TabIndex = 0
        Me.lblTargetPath.Text = "パス"
        '
        'txtTargetPath
        '
        Me.txtTargetPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTargetPath.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTargetPath.Location = New System.Drawing.Point(57, 4)
        Me.txtTargetPath.Name = "txtTargetPath"
        Me.txtTargetPath.Size = New System.Drawing.Size(373, 19)
        Me.txtTargetPath.TabIndex = 1
        '
        'btnChoice
        '
        Me.btnChoice.AllowDrop = True
        Me.btnChoice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChoice.Location = New System.Drawing.Point(436, 3)
        Me.btnChoice.Name = "btnChoice"
        Me.tlpTarget.SetRowSpan(Me.btnChoice, 2)
        Me.btnChoice.Size = New System.Drawing.Size(27, 48)
        Me.btnChoice.TabIndex = 4
        Me.btnChoice.Text = "..."
        Me.btnChoice.UseVisualStyleBackColor = True
        '
        'txtTargetName
        '
        Me.txtTargetName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTargetName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTargetName.Location = New System.Drawing.Point(57, 31)
        Me.txtTargetName.Name = "txtTargetName"
        Me.txtTargetName.Size = New System.Drawing.Size(373, 19)
        Me.txtTargetName.TabIndex = 3
        '
        'lblTargetName
        '
        Me.lblTargetName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTargetName.AutoSize = True
        Me.lblTargetName.Location = New System.Drawing.Point(7, 34)
        Me.lblTargetName.Name = "lblTargetName"
        Me.lblTargetName.Size = New System.Drawing.Size(39, 12)
        Me.lblTargetName.TabIndex = 2
        Me.lblTargetName.Text = "ファイル"
        '
        'tlpTarget
        '
        Me.tlpTarget.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpTarget.ColumnCount = 4
        Me.tlpTarget.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTarget.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTarget.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTarget.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tlpTarget.Controls.Add(Me.btnOptionClear, 2, 3)
        Me.tlpTarget.Controls.Add(Me.txtOption, 1, 3)
        Me.tlpTarget.Controls.Add(Me.lblTargetPath, 0, 0)
        Me.tlpTarget.Controls.Add(Me.lblOption, 0, 3)
        Me.tlpTarget.Controls.Add(Me.txtTargetPath, 1, 0)
        Me.tlpTarget.Controls.Add(Me.txtTargetName, 1, 1)
        Me.tlpTarget.Controls.Add(Me.btnChoice, 2, 0)
        Me.tlpTarget.Controls.Add(Me.lblTargetName, 0, 1)
        Me.tlpTarget.Location = New System.Drawing.Point(9, 9)
        Me.tlpTarget.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.tlpTarget.Name = "tlpTarget"
        Me.tlpTarget.RowCount = 4
        Me.tlpTarget.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpTarget.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpTarget.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.tlpTarget.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpTarget.Size = New System.Drawing.Size(469, 85)
        Me.tlpTarget.TabIndex = 0
        '
        'btnOptionClear
        '
        Me.btnOptionClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOptionClear.Location = New System.Drawing.Point(436, 60)
        Me.btnOptionClear.Name = "btnOptionClear"
        Me.btnOptionClear.Size = New System.Drawing.Size(27, 22)
        Me.btnOptionClear.TabIndex = 7
        Me.btnOptionClear.Text = "×"
        Me.btnOptionClear.UseVisualStyleBackColor = True
        '
        'txtOption
        '
        Me.txtOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOption.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOption.HideSelection = False
        Me.txtOption.Location = New System.Drawing.Point(57, 61)
        Me.txtOption.Name = "txtOption"
        Me.txtOption.Size = New System.Drawing.Size(373, 19)
        Me.txtOption.TabIndex = 6
        '
        'lblOption
        '
        Me.lblOption.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblOption.AutoSize = True
        Me.lblOption.Location = New System.Drawing.Point(3, 65)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(48, 12)
        Me.lblOption.TabIndex = 5
        Me.lblOption.Text = "オプション"
        '
        'tlpElement
        '
        Me.tlpElement.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpElement.ColumnCount = 2
        Me.tlpElement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpElement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpElement.Controls.Add(Me.btnElementRegister, 0, 0)
        Me.tlpElement.Controls.Add(Me.flpInsert, 1, 1)
        Me.tlpElement.Controls.Add(Me.flpOperation, 0, 2)
        Me.tlpElement.Controls.Add(Me.tabElementBank, 0, 1)
        Me.tlpElement.Location = New System.Drawing.Point(9, 97)
        Me.tlpElement.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.tlpElement.Name = "tlpElement"
        Me.tlpElement.RowCount = 3
        Me.tlpElement.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpElement.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpElement.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpElement.Size = New System.Drawing.Size(566, 155)
        Me.tlpElement.TabIndex = 1
        '
        'btnElementRegister
        '
        Me.btnElementRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnElementRegister.Location = New System.Drawing.Point(3, 3)
        Me.btnElementRegister.Name = "btnElementRegister"
        Me.btnElementRegister.Size = New System.Drawing.Size(479, 23)
        Me.btnElementRegister.TabIndex = 0
        Me.btnElementRegister.Text = "↓ 登録 ↓"
        Me.btnElementRegister.UseVisualStyleBackColor = True
        '
        'flpInsert
        '
        Me.flpInsert.AutoSize = True
        Me.flpInsert.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpInsert.Controls.Add(Me.btnInsertDirectry)
        Me.flpInsert.Controls.Add(Me.btnInsertFile)
        Me.flpInsert.Location = New System.Drawing.Point(485, 29)
        Me.flpInsert.Margin = New System.Windows.Forms.Padding(0)
        Me.flpInsert.Name = "flpInsert"
        Me.flpInsert.Size = New System.Drawing.Size(81, 58)
        Me.flpInsert.TabIndex = 2
        '
        'btnInsertDirectry
        '
        Me.btnInsertDirectry.AllowDrop = True
        Me.btnInsertDirectry.Location = New System.Drawing.Point(3, 3)
        Me.btnInsertDirectry.Name = "btnInsertDirectry"
        Me.btnInsertDirectry.Size = New System.Drawing.Size(75, 23)
        Me.btnInsertDirectry.TabIndex = 0
        Me.btnInsertDirectry.Text = "フォルダ..."
        Me.btnInsertDirectry.UseVisualStyleBackColor = True
        '
        'btnInsertFile
        '
        Me.btnInsertFile.AllowDrop = True
        Me.btnInsertFile.Location = New System.Drawing.Point(3, 32)
        Me.btnInsertFile.Name = "btnInsertFile"
        Me.btnInsertFile.Size = New System.Drawing.Size(75, 23)
        Me.btnInsertFile.TabIndex = 1
        Me.btnInsertFile.Text = "ファイル..."
        Me.btnInsertFile.UseVisualStyleBackColor = True
        '
        'flpOperation
        '
        Me.flpOperation.AutoSize = True
        Me.flpOperation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpOperation.Controls.Add(Me.chkEdit)
        Me.flpOperation.Controls.Add(Me.chkLeftShift)
        Me.flpOperation.Controls.Add(Me.chkMove)
        Me.flpOperation.Controls.Add(Me.chkDelete)
        Me.flpOperation.Location = New System.Drawing.Point(0, 127)
        Me.flpOperation.Margin = New System.Windows.Forms.Padding(0)
        Me.flpOperation.Name = "flpOperation"
        Me.flpOperation.Size = New System.Drawing.Size(192, 28)
        Me.flpOperation.TabIndex = 3
        '
        'chkEdit
        '
        Me.chkEdit.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEdit.AutoSize = True
        Me.chkEdit.Location = New System.Drawing.Point(3, 3)
        Me.chkEdit.Name = "chkEdit"
        Me.chkEdit.Size = New System.Drawing.Size(39, 22)
        Me.chkEdit.TabIndex = 0
        Me.chkEdit.Text = "編集"
        Me.chkEdit.UseVisualStyleBackColor = True
        '
        'chkLeftShift
        '
        Me.chkLeftShift.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkLeftShift.AutoSize = True
        Me.chkLeftShift.Location = New System.Drawing.Point(48, 3)
        Me.chkLeftShift.Name = "chkLeftShift"
        Me.chkLeftShift.Size = New System.Drawing.Size(27, 22)
        Me.chkLeftShift.TabIndex = 1
        Me.chkLeftShift.Text = "←"
        Me.chkLeftShift.UseVisualStyleBackColor = True
        '
        'chkMove
        '
        Me.chkMove.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMove.AutoSize = True
        Me.chkMove.Location = New System.Drawing.Point(81, 3)
        Me.chkMove.Name = "chkMove"
        Me.chkMove.Size = New System.Drawing.Size(63, 22)
        Me.chkMove.TabIndex = 2
        Me.chkMove.Text = "頁間移動"
        Me.chkMove.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Location = New System.Drawing.Point(150, 3)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(39, 22)
        Me.chkDelete.TabIndex = 3
        Me.chkDelete.Text = "削除"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'tabElementBank
        '
        Me.tabElementBank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabElementBank.Location = New System.Drawing.Point(3, 32)
        Me.tabElementBank.Name = "tabElementBank"
        Me.tabElementBank.SelectedIndex = 0
        Me.tabElementBank.Size = New System.Drawing.Size(479, 92)
        Me.tabElementBank.TabIndex = 1
        '
        'btnRun
        '
        Me.btnRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRun.Location = New System.Drawing.Point(1, 1)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(82, 57)
        Me.btnRun.TabIndex = 1
        Me.btnRun.Text = "実行"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'fbdDirectrySelecter
        '
        Me.fbdDirectrySelecter.Description = "挿入するフォルダを選択"
        Me.fbdDirectrySelecter.ShowNewFolderButton = False
        '
        'pnlRun
        '
        Me.pnlRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRun.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRun.Controls.Add(Me.btnRun)
        Me.pnlRun.Controls.Add(Me.chkExitWithRun)
        Me.pnlRun.Location = New System.Drawing.Point(484, 12)
        Me.pnlRun.Name = "pnlRun"
        Me.pnlRun.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlRun.Size = New System.Drawing.Size(88, 79)
        Me.pnlRun.TabIndex = 2
        '
        'chkExitWithRun
        '
        Me.chkExitWithRun.AutoSize = True
        Me.chkExitWithRun.Checked = True
        Me.chkExitWithRun.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExitWithRun.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkExitWithRun.Location = New System.Drawing.Point(1, 58)
        Me.chkExitWithRun.Name = "chkExitWithRun"
        Me.chkExitWithRun.Size = New System.Drawing.Size(82, 16)
        Me.chkExitWithRun.TabIndex = 0
        Me.chkExitWithRun.Text = "実行で終了"
        Me.chkExitWithRun.UseVisualStyleBackColor = True
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 261)
        Me.Controls.Add(Me.pnlRun)
        Me.Controls.Add(Me.tlpElement)
        Me.Controls.Add(Me.tlpTarget)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "FormMain"
        Me.Text = "FormMain"
        Me.tlpTarget.ResumeLayout(False)
        Me.tlpTarget.PerformLayout()
        Me.tlpElement.ResumeLayout(False)
        Me.tlpElement.PerformLayout()
        Me.flpInsert.ResumeLayout(False)
        Me.flpOperation.ResumeLayout(False)
        Me.flpOperation.PerformLayout()
        Me.pnlRun.ResumeLayout(False)
        Me.pnlRun.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents lblTargetPath As Label
	Friend WithEvents txtTargetPath As TextBox
	Friend WithEvents btnChoice As Button
	Friend WithEvents txtTargetName As TextBox
	Friend WithEvents lblTargetName As Label
	Friend WithEvents tlpTarget As TableLayoutPanel
	Friend WithEvents btnOptionClear As Button
	Friend WithEvents txtOption As TextBox
	Friend WithEvents lblOption As Label
	Friend WithEvents tlpElement As TableLayoutPanel
	Friend WithEvents btnElementRegister As Button
	Friend WithEvents flpInsert As FlowLayoutPanel
	Friend WithEvents btnInsertDirectry As Button
	Friend WithEvents btnInsertFile As Button
	Friend WithEvents btnRun As Button
	Friend WithEvents fbdDirectrySelecter As FolderBrowserDialog
	Friend WithEvents ofdFileSelecter As OpenFileDialog
	Friend WithEvents pnlRun As Panel
	Friend WithEvents chkExitWithRun As CheckBox
	Friend WithEvents chkDelete As CheckBox
	Friend WithEvents flpOperation As FlowLayoutPanel
	Friend WithEvents chkEdit As CheckBox
	Friend WithEvents tabElementBank As TabControl
	Friend WithEvents chkMove As CheckBox
	Friend WithEvents chkLeftShift As CheckBox
End Class
