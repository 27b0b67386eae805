<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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

    'Windowsフォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windowsフォーム デザイナーで必要です。
    'Windowsフォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_close = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtLine = New System.Windows.Forms.TextBox()
        Me.Lab_Namekana2 = New System.Windows.Forms.TextBox()
        Me.Lab_Namekana1 = New System.Windows.Forms.TextBox()
        Me.Lab_Namekana = New System.Windows.Forms.Label()
        Me.Lab_IdNo = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Lab_Mail2 = New System.Windows.Forms.TextBox()
        Me.Lab_Mail = New System.Windows.Forms.Label()
        Me.Lab_Mailmag = New System.Windows.Forms.Label()
        Me.Lab_Mailmag2 = New System.Windows.Forms.CheckBox()
        Me.Lab_Dm = New System.Windows.Forms.Label()
        Me.Lab_Dm2 = New System.Windows.Forms.CheckBox()
        Me.Lab_IdName2 = New System.Windows.Forms.TextBox()
        Me.Lab_Post2 = New System.Windows.Forms.TextBox()
        Me.Lab_Post = New System.Windows.Forms.Label()
        Me.Lab_Ad2 = New System.Windows.Forms.TextBox()
        Me.Lab_Ad1 = New System.Windows.Forms.TextBox()
        Me.Lab_Ad = New System.Windows.Forms.Label()
        Me.Lab_Tel2 = New System.Windows.Forms.TextBox()
        Me.Lab_Tel = New System.Windows.Forms.Label()
        Me.Lab_IdName1 = New System.Windows.Forms.TextBox()
        Me.Lab_IdNo2 = New System.Windows.Forms.Label()
        Me.Lab_IdName = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_close
        '
        Me.Btn_close.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Btn_close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_close.Font = New System.Drawing.Font("AR P新藝体U", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_close.ForeColor = System.Drawing.Color.Gray
        Me.Btn_close.Location = New System.Drawing.Point(43, 622)
        Me.Btn_close.Name = "Btn_close"
        Me.Btn_close.Size = New System.Drawing.Size(221, 64)
        Me.Btn_close.TabIndex = 13
        Me.Btn_close.Text = "戻る"
        Me.Btn_close.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtLine)
        Me.Panel1.Controls.Add(Me.Lab_Namekana2)
        Me.Panel1.Controls.Add(Me.Lab_Namekana1)
        Me.Panel1.Controls.Add(Me.Lab_Namekana)
        Me.Panel1.Controls.Add(Me.Lab_IdNo)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Lab_Mail2)
        Me.Panel1.Controls.Add(Me.Lab_Mail)
        Me.Panel1.Controls.Add(Me.Lab_Mailmag)
        Me.Panel1.Controls.Add(Me.Btn_close)
        Me.Panel1.Controls.Add(Me.Lab_Mailmag2)
        Me.Panel1.Controls.Add(Me.Lab_Dm)
        Me.Panel1.Controls.Add(Me.Lab_Dm2)
        Me.Panel1.Controls.Add(Me.Lab_IdName2)
        Me.Panel1.Controls.Add(Me.Lab_Post2)
        Me.Panel1.Controls.Add(Me.Lab_Post)
        Me.Panel1.Controls.Add(Me.Lab_Ad2)
        Me.Panel1.Controls.Add(Me.Lab_Ad1)
        Me.Panel1.Controls.Add(Me.Lab_Ad)
        Me.Panel1.Controls.Add(Me.Lab_Tel2)
        Me.Panel1.Controls.Add(Me.Lab_Tel)
        Me.Panel1.Controls.Add(Me.Lab_IdName1)
        Me.Panel1.Controls.Add(Me.Lab_IdNo2)
        Me.Panel1.Controls.Add(Me.Lab_IdName)
        Me.Panel1.Location = New System.Drawing.Point(15, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(787, 703)
        Me.Panel1.TabIndex = 335
        '
        'txtLine
        '
        Me.txtLine.Location = New System.Drawing.Point(281, 622)
        Me.txtLine.Multiline = True
        Me.txtLine.Name = "txtLine"
        Me.txtLine.Size = New System.Drawing.Size(256, 64)
        Me.txtLine.TabIndex = 357
        Me.txtLine.Visible = False
        '
        'Lab_Namekana2
        '
        Me.Lab_Namekana2.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Namekana2.Location = New System.Drawing.Point(507, 146)
        Me.Lab_Namekana2.Name = "Lab_Namekana2"
        Me.Lab_Namekana2.Size = New System.Drawing.Size(267, 55)
        Me.Lab_Namekana2.TabIndex = 3
        '
        'Lab_Namekana1
        '
        Me.Lab_Namekana1.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Namekana1.Location = New System.Drawing.Point(225, 146)
        Me.Lab_Namekana1.Name = "Lab_Namekana1"
        Me.Lab_Namekana1.Size = New System.Drawing.Size(276, 55)
        Me.Lab_Namekana1.TabIndex = 2
        '
        'Lab_Namekana
        '
        Me.Lab_Namekana.AutoSize = True
        Me.Lab_Namekana.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Namekana.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Namekana.ForeColor = System.Drawing.Color.Black
        Me.Lab_Namekana.Location = New System.Drawing.Point(35, 153)
        Me.Lab_Namekana.Name = "Lab_Namekana"
        Me.Lab_Namekana.Size = New System.Drawing.Size(176, 37)
        Me.Lab_Namekana.TabIndex = 356
        Me.Lab_Namekana.Text = "ふりがな："
        '
        'Lab_IdNo
        '
        Me.Lab_IdNo.AutoSize = True
        Me.Lab_IdNo.BackColor = System.Drawing.Color.Transparent
        Me.Lab_IdNo.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_IdNo.ForeColor = System.Drawing.Color.Black
        Me.Lab_IdNo.Location = New System.Drawing.Point(36, 22)
        Me.Lab_IdNo.Name = "Lab_IdNo"
        Me.Lab_IdNo.Size = New System.Drawing.Size(83, 37)
        Me.Lab_IdNo.TabIndex = 353
        Me.Lab_IdNo.Text = "ID："
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("AR P新藝体U", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Gray
        Me.Button2.Location = New System.Drawing.Point(689, 262)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 38)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "検索"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("AR P新藝体U", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Gray
        Me.Button1.Location = New System.Drawing.Point(553, 622)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(221, 64)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "登録"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Lab_Mail2
        '
        Me.Lab_Mail2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lab_Mail2.Font = New System.Drawing.Font("MS UI Gothic", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Mail2.Location = New System.Drawing.Point(225, 402)
        Me.Lab_Mail2.Name = "Lab_Mail2"
        Me.Lab_Mail2.Size = New System.Drawing.Size(549, 36)
        Me.Lab_Mail2.TabIndex = 9
        '
        'Lab_Mail
        '
        Me.Lab_Mail.AutoSize = True
        Me.Lab_Mail.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Mail.Font = New System.Drawing.Font("AR P新藝体U", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Mail.ForeColor = System.Drawing.Color.Black
        Me.Lab_Mail.Location = New System.Drawing.Point(33, 404)
        Me.Lab_Mail.Name = "Lab_Mail"
        Me.Lab_Mail.Size = New System.Drawing.Size(197, 27)
        Me.Lab_Mail.TabIndex = 349
        Me.Lab_Mail.Text = "ﾒｰﾙｱﾄﾞﾚｽ"
        '
        'Lab_Mailmag
        '
        Me.Lab_Mailmag.AutoSize = True
        Me.Lab_Mailmag.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Mailmag.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Mailmag.ForeColor = System.Drawing.Color.Black
        Me.Lab_Mailmag.Location = New System.Drawing.Point(33, 527)
        Me.Lab_Mailmag.Name = "Lab_Mailmag"
        Me.Lab_Mailmag.Size = New System.Drawing.Size(282, 37)
        Me.Lab_Mailmag.TabIndex = 348
        Me.Lab_Mailmag.Text = "お得なﾒﾙﾏｶﾞ"
        '
        'Lab_Mailmag2
        '
        Me.Lab_Mailmag2.AutoSize = True
        Me.Lab_Mailmag2.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Mailmag2.Location = New System.Drawing.Point(428, 523)
        Me.Lab_Mailmag2.Name = "Lab_Mailmag2"
        Me.Lab_Mailmag2.Size = New System.Drawing.Size(181, 41)
        Me.Lab_Mailmag2.TabIndex = 11
        Me.Lab_Mailmag2.Text = "受け取る"
        Me.Lab_Mailmag2.UseVisualStyleBackColor = True
        '
        'Lab_Dm
        '
        Me.Lab_Dm.AutoSize = True
        Me.Lab_Dm.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Dm.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Dm.ForeColor = System.Drawing.Color.Black
        Me.Lab_Dm.Location = New System.Drawing.Point(33, 459)
        Me.Lab_Dm.Name = "Lab_Dm"
        Me.Lab_Dm.Size = New System.Drawing.Size(205, 37)
        Me.Lab_Dm.TabIndex = 346
        Me.Lab_Dm.Text = "お得なDM"
        '
        'Lab_Dm2
        '
        Me.Lab_Dm2.AutoSize = True
        Me.Lab_Dm2.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Dm2.Location = New System.Drawing.Point(428, 458)
        Me.Lab_Dm2.Name = "Lab_Dm2"
        Me.Lab_Dm2.Size = New System.Drawing.Size(181, 41)
        Me.Lab_Dm2.TabIndex = 10
        Me.Lab_Dm2.Text = "受け取る"
        Me.Lab_Dm2.UseVisualStyleBackColor = True
        '
        'Lab_IdName2
        '
        Me.Lab_IdName2.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_IdName2.Location = New System.Drawing.Point(507, 89)
        Me.Lab_IdName2.Name = "Lab_IdName2"
        Me.Lab_IdName2.Size = New System.Drawing.Size(267, 55)
        Me.Lab_IdName2.TabIndex = 1
        '
        'Lab_Post2
        '
        Me.Lab_Post2.Font = New System.Drawing.Font("MS UI Gothic", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Post2.Location = New System.Drawing.Point(225, 263)
        Me.Lab_Post2.Name = "Lab_Post2"
        Me.Lab_Post2.Size = New System.Drawing.Size(458, 36)
        Me.Lab_Post2.TabIndex = 5
        '
        'Lab_Post
        '
        Me.Lab_Post.AutoSize = True
        Me.Lab_Post.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Post.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Post.ForeColor = System.Drawing.Color.Black
        Me.Lab_Post.Location = New System.Drawing.Point(162, 263)
        Me.Lab_Post.Name = "Lab_Post"
        Me.Lab_Post.Size = New System.Drawing.Size(54, 37)
        Me.Lab_Post.TabIndex = 342
        Me.Lab_Post.Text = "〒"
        '
        'Lab_Ad2
        '
        Me.Lab_Ad2.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Ad2.Location = New System.Drawing.Point(225, 352)
        Me.Lab_Ad2.Name = "Lab_Ad2"
        Me.Lab_Ad2.Size = New System.Drawing.Size(549, 44)
        Me.Lab_Ad2.TabIndex = 8
        '
        'Lab_Ad1
        '
        Me.Lab_Ad1.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Ad1.Location = New System.Drawing.Point(225, 303)
        Me.Lab_Ad1.Name = "Lab_Ad1"
        Me.Lab_Ad1.Size = New System.Drawing.Size(549, 44)
        Me.Lab_Ad1.TabIndex = 7
        '
        'Lab_Ad
        '
        Me.Lab_Ad.AutoSize = True
        Me.Lab_Ad.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Ad.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Ad.ForeColor = System.Drawing.Color.Black
        Me.Lab_Ad.Location = New System.Drawing.Point(35, 310)
        Me.Lab_Ad.Name = "Lab_Ad"
        Me.Lab_Ad.Size = New System.Drawing.Size(181, 37)
        Me.Lab_Ad.TabIndex = 339
        Me.Lab_Ad.Text = "住所　　："
        '
        'Lab_Tel2
        '
        Me.Lab_Tel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lab_Tel2.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Tel2.Location = New System.Drawing.Point(225, 204)
        Me.Lab_Tel2.Name = "Lab_Tel2"
        Me.Lab_Tel2.Size = New System.Drawing.Size(549, 55)
        Me.Lab_Tel2.TabIndex = 4
        '
        'Lab_Tel
        '
        Me.Lab_Tel.AutoSize = True
        Me.Lab_Tel.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Tel.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_Tel.ForeColor = System.Drawing.Color.Black
        Me.Lab_Tel.Location = New System.Drawing.Point(35, 211)
        Me.Lab_Tel.Name = "Lab_Tel"
        Me.Lab_Tel.Size = New System.Drawing.Size(181, 37)
        Me.Lab_Tel.TabIndex = 337
        Me.Lab_Tel.Text = "電話番号："
        '
        'Lab_IdName1
        '
        Me.Lab_IdName1.Font = New System.Drawing.Font("MS UI Gothic", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_IdName1.Location = New System.Drawing.Point(225, 89)
        Me.Lab_IdName1.Name = "Lab_IdName1"
        Me.Lab_IdName1.Size = New System.Drawing.Size(276, 55)
        Me.Lab_IdName1.TabIndex = 0
        '
        'Lab_IdNo2
        '
        Me.Lab_IdNo2.AutoSize = True
        Me.Lab_IdNo2.BackColor = System.Drawing.Color.Transparent
        Me.Lab_IdNo2.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_IdNo2.ForeColor = System.Drawing.Color.Black
        Me.Lab_IdNo2.Location = New System.Drawing.Point(218, 22)
        Me.Lab_IdNo2.Name = "Lab_IdNo2"
        Me.Lab_IdNo2.Size = New System.Drawing.Size(504, 37)
        Me.Lab_IdNo2.TabIndex = 335
        Me.Lab_IdNo2.Text = "カードをスキャンしてください"
        '
        'Lab_IdName
        '
        Me.Lab_IdName.AutoSize = True
        Me.Lab_IdName.BackColor = System.Drawing.Color.Transparent
        Me.Lab_IdName.Font = New System.Drawing.Font("AR P新藝体U", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_IdName.ForeColor = System.Drawing.Color.Black
        Me.Lab_IdName.Location = New System.Drawing.Point(35, 96)
        Me.Lab_IdName.Name = "Lab_IdName"
        Me.Lab_IdName.Size = New System.Drawing.Size(181, 37)
        Me.Lab_IdName.TabIndex = 334
        Me.Lab_IdName.Text = "おなまえ："
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(830, 730)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(50, 50)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_close As System.Windows.Forms.Button
    Private WithEvents Lab_IdName As System.Windows.Forms.Label
    Private WithEvents Lab_Ad As System.Windows.Forms.Label
    Private WithEvents Lab_Tel As System.Windows.Forms.Label
    Private WithEvents Lab_Dm As System.Windows.Forms.Label
    Private WithEvents Lab_Post As System.Windows.Forms.Label
    Private WithEvents Lab_Mailmag As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents Lab_Mail As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents Lab_IdNo2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Lab_IdNo As System.Windows.Forms.Label
    Public WithEvents Lab_IdName1 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Ad2 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Ad1 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Tel2 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Dm2 As System.Windows.Forms.CheckBox
    Public WithEvents Lab_IdName2 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Post2 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Mailmag2 As System.Windows.Forms.CheckBox
    Public WithEvents Lab_Mail2 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Namekana2 As System.Windows.Forms.TextBox
    Public WithEvents Lab_Namekana1 As System.Windows.Forms.TextBox
    Private WithEvents Lab_Namekana As System.Windows.Forms.Label
    Friend WithEvents txtLine As System.Windows.Forms.TextBox
End Class
