Imports System
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_Seikyuuhouhou = New System.Windows.Forms.ComboBox()
        Me.CheckBox_QUAVITO = New System.Windows.Forms.CheckBox()
        Me.Button_Register = New System.Windows.Forms.Button()
        Me.Button_Import = New System.Windows.Forms.Button()
        Me.Button_Options = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "氏名"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(160, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(400, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "郵便番号"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(160, 55)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(400, 20)
        Me.TextBox2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "住所"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(160, 90)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(400, 20)
        Me.TextBox3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "電話番号"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(160, 125)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(400, 20)
        Me.TextBox4.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "メールアドレス"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(160, 160)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(400, 20)
        Me.TextBox5.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "パスワード"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(160, 195)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(400, 20)
        Me.TextBox6.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 233)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 20)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "FAX番号"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(160, 230)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(400, 20)
        Me.TextBox9.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(20, 268)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 20)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "請求方法"
        '
        'ComboBox_Seikyuuhouhou
        '
        Me.ComboBox_Seikyuuhouhou.Location = New System.Drawing.Point(160, 265)
        Me.ComboBox_Seikyuuhouhou.Name = "ComboBox_Seikyuuhouhou"
        Me.ComboBox_Seikyuuhouhou.Size = New System.Drawing.Size(200, 20)
        Me.ComboBox_Seikyuuhouhou.TabIndex = 15
        Me.ComboBox_Seikyuuhouhou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Seikyuuhouhou.Items.AddRange(New Object() {"クレジット", "銀行振込"})
        '
        'CheckBox_QUAVITO
        '
        Me.CheckBox_QUAVITO.Location = New System.Drawing.Point(160, 300)
        Me.CheckBox_QUAVITO.Name = "CheckBox_QUAVITO"
        Me.CheckBox_QUAVITO.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox_QUAVITO.TabIndex = 16
        Me.CheckBox_QUAVITO.Text = "QUAVITO会員"
        '
        'Button_Register
        '
        Me.Button_Register.Location = New System.Drawing.Point(160, 340)
        Me.Button_Register.Name = "Button_Register"
        Me.Button_Register.Size = New System.Drawing.Size(130, 35)
        Me.Button_Register.TabIndex = 17
        Me.Button_Register.Text = "登録"
        '
        'Button_Import
        '
        Me.Button_Import.Location = New System.Drawing.Point(300, 340)
        Me.Button_Import.Name = "Button_Import"
        Me.Button_Import.Size = New System.Drawing.Size(130, 35)
        Me.Button_Import.TabIndex = 18
        Me.Button_Import.Text = "データ取込"
        '
        'Button_Options
        '
        Me.Button_Options.Location = New System.Drawing.Point(440, 340)
        Me.Button_Options.Name = "Button_Options"
        Me.Button_Options.Size = New System.Drawing.Size(130, 35)
        Me.Button_Options.TabIndex = 19
        Me.Button_Options.Text = "オプション"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(782, 399)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox_Seikyuuhouhou)
        Me.Controls.Add(Me.CheckBox_QUAVITO)
        Me.Controls.Add(Me.Button_Register)
        Me.Controls.Add(Me.Button_Import)
        Me.Controls.Add(Me.Button_Options)
        Me.Name = "Form1"
        Me.Text = "ユーザー登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Seikyuuhouhou As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_QUAVITO As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Register As System.Windows.Forms.Button
    Friend WithEvents Button_Import As System.Windows.Forms.Button
    Friend WithEvents Button_Options As System.Windows.Forms.Button

End Class
