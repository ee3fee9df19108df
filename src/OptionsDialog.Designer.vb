<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label_QubeHost = New System.Windows.Forms.Label()
        Me.TextBox_QubeHost = New System.Windows.Forms.TextBox()
        Me.Label_QubePort = New System.Windows.Forms.Label()
        Me.TextBox_QubePort = New System.Windows.Forms.TextBox()
        Me.CheckBox_NoboriPdfAutoOutput = New System.Windows.Forms.CheckBox()
        Me.Label_NoboriPdfDirPath = New System.Windows.Forms.Label()
        Me.TextBox_NoboriPdfDirPath = New System.Windows.Forms.TextBox()
        Me.CheckBox_Is_RepOutput = New System.Windows.Forms.CheckBox()
        Me.Label_RepOutputPaht = New System.Windows.Forms.Label()
        Me.TextBox_RepOutputPaht = New System.Windows.Forms.TextBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(244, 200)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Label_QubeHost
        '
        Me.Label_QubeHost.Location = New System.Drawing.Point(15, 18)
        Me.Label_QubeHost.Name = "Label_QubeHost"
        Me.Label_QubeHost.Size = New System.Drawing.Size(120, 18)
        Me.Label_QubeHost.TabIndex = 1
        Me.Label_QubeHost.Text = "SFTPホスト"
        '
        'TextBox_QubeHost
        '
        Me.TextBox_QubeHost.Location = New System.Drawing.Point(140, 15)
        Me.TextBox_QubeHost.Name = "TextBox_QubeHost"
        Me.TextBox_QubeHost.Size = New System.Drawing.Size(250, 19)
        Me.TextBox_QubeHost.TabIndex = 2
        '
        'Label_QubePort
        '
        Me.Label_QubePort.Location = New System.Drawing.Point(15, 48)
        Me.Label_QubePort.Name = "Label_QubePort"
        Me.Label_QubePort.Size = New System.Drawing.Size(120, 18)
        Me.Label_QubePort.TabIndex = 3
        Me.Label_QubePort.Text = "SFTPポート"
        '
        'TextBox_QubePort
        '
        Me.TextBox_QubePort.Location = New System.Drawing.Point(140, 45)
        Me.TextBox_QubePort.Name = "TextBox_QubePort"
        Me.TextBox_QubePort.Size = New System.Drawing.Size(250, 19)
        Me.TextBox_QubePort.TabIndex = 4
        '
        'CheckBox_NoboriPdfAutoOutput
        '
        Me.CheckBox_NoboriPdfAutoOutput.Location = New System.Drawing.Point(140, 75)
        Me.CheckBox_NoboriPdfAutoOutput.Name = "CheckBox_NoboriPdfAutoOutput"
        Me.CheckBox_NoboriPdfAutoOutput.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox_NoboriPdfAutoOutput.TabIndex = 5
        Me.CheckBox_NoboriPdfAutoOutput.Text = "のぼりPDFを自動出力する"
        '
        'Label_NoboriPdfDirPath
        '
        Me.Label_NoboriPdfDirPath.Location = New System.Drawing.Point(15, 108)
        Me.Label_NoboriPdfDirPath.Name = "Label_NoboriPdfDirPath"
        Me.Label_NoboriPdfDirPath.Size = New System.Drawing.Size(120, 18)
        Me.Label_NoboriPdfDirPath.TabIndex = 6
        Me.Label_NoboriPdfDirPath.Text = "のぼりPDF出力先"
        '
        'TextBox_NoboriPdfDirPath
        '
        Me.TextBox_NoboriPdfDirPath.Location = New System.Drawing.Point(140, 105)
        Me.TextBox_NoboriPdfDirPath.Name = "TextBox_NoboriPdfDirPath"
        Me.TextBox_NoboriPdfDirPath.Size = New System.Drawing.Size(250, 19)
        Me.TextBox_NoboriPdfDirPath.TabIndex = 7
        '
        'CheckBox_Is_RepOutput
        '
        Me.CheckBox_Is_RepOutput.Location = New System.Drawing.Point(140, 135)
        Me.CheckBox_Is_RepOutput.Name = "CheckBox_Is_RepOutput"
        Me.CheckBox_Is_RepOutput.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox_Is_RepOutput.TabIndex = 8
        Me.CheckBox_Is_RepOutput.Text = "報告書を印刷する"
        '
        'Label_RepOutputPaht
        '
        Me.Label_RepOutputPaht.Location = New System.Drawing.Point(15, 168)
        Me.Label_RepOutputPaht.Name = "Label_RepOutputPaht"
        Me.Label_RepOutputPaht.Size = New System.Drawing.Size(120, 18)
        Me.Label_RepOutputPaht.TabIndex = 9
        Me.Label_RepOutputPaht.Text = "報告書指定フォルダ"
        '
        'TextBox_RepOutputPaht
        '
        Me.TextBox_RepOutputPaht.Location = New System.Drawing.Point(140, 165)
        Me.TextBox_RepOutputPaht.Name = "TextBox_RepOutputPaht"
        Me.TextBox_RepOutputPaht.Size = New System.Drawing.Size(250, 19)
        Me.TextBox_RepOutputPaht.TabIndex = 10
        '
        'OptionsDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(402, 239)
        Me.Controls.Add(Me.Label_QubeHost)
        Me.Controls.Add(Me.TextBox_QubeHost)
        Me.Controls.Add(Me.Label_QubePort)
        Me.Controls.Add(Me.TextBox_QubePort)
        Me.Controls.Add(Me.CheckBox_NoboriPdfAutoOutput)
        Me.Controls.Add(Me.Label_NoboriPdfDirPath)
        Me.Controls.Add(Me.TextBox_NoboriPdfDirPath)
        Me.Controls.Add(Me.CheckBox_Is_RepOutput)
        Me.Controls.Add(Me.Label_RepOutputPaht)
        Me.Controls.Add(Me.TextBox_RepOutputPaht)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "オプション"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label_QubeHost As System.Windows.Forms.Label
    Friend WithEvents TextBox_QubeHost As System.Windows.Forms.TextBox
    Friend WithEvents Label_QubePort As System.Windows.Forms.Label
    Friend WithEvents TextBox_QubePort As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_NoboriPdfAutoOutput As System.Windows.Forms.CheckBox
    Friend WithEvents Label_NoboriPdfDirPath As System.Windows.Forms.Label
    Friend WithEvents TextBox_NoboriPdfDirPath As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_Is_RepOutput As System.Windows.Forms.CheckBox
    Friend WithEvents Label_RepOutputPaht As System.Windows.Forms.Label
    Friend WithEvents TextBox_RepOutputPaht As System.Windows.Forms.TextBox

End Class
