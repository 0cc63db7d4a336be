<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MondaiFrm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MondaiFrm))
        Me.OneBtn = New System.Windows.Forms.Button()
        Me.TwoBtn = New System.Windows.Forms.Button()
        Me.ThreeBtn = New System.Windows.Forms.Button()
        Me.FourBtn = New System.Windows.Forms.Button()
        Me.FiveBtn = New System.Windows.Forms.Button()
        Me.SixBtn = New System.Windows.Forms.Button()
        Me.SevenBtn = New System.Windows.Forms.Button()
        Me.EightBtn = New System.Windows.Forms.Button()
        Me.NineBtn = New System.Windows.Forms.Button()
        Me.HikuBtn = New System.Windows.Forms.Button()
        Me.KakeruBtn = New System.Windows.Forms.Button()
        Me.WaruBtn = New System.Windows.Forms.Button()
        Me.KakkoBtn = New System.Windows.Forms.Button()
        Me.TojiBtn = New System.Windows.Forms.Button()
        Me.TasuBtn = New System.Windows.Forms.Button()
        Me.OneClrBtn = New System.Windows.Forms.Button()
        Me.AllClrBtn = New System.Windows.Forms.Button()
        Me.AnsBtn = New System.Windows.Forms.Button()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MondaiTxt = New System.Windows.Forms.TextBox()
        Me.ExpressionTxt = New System.Windows.Forms.TextBox()
        Me.AnserTxt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OneBtn
        '
        Me.OneBtn.Location = New System.Drawing.Point(383, 92)
        Me.OneBtn.Name = "OneBtn"
        Me.OneBtn.Size = New System.Drawing.Size(36, 34)
        Me.OneBtn.TabIndex = 0
        Me.OneBtn.TabStop = False
        Me.OneBtn.Text = "１"
        Me.OneBtn.UseVisualStyleBackColor = True
        '
        'TwoBtn
        '
        Me.TwoBtn.Location = New System.Drawing.Point(425, 92)
        Me.TwoBtn.Name = "TwoBtn"
        Me.TwoBtn.Size = New System.Drawing.Size(36, 34)
        Me.TwoBtn.TabIndex = 1
        Me.TwoBtn.TabStop = False
        Me.TwoBtn.Text = "２"
        Me.TwoBtn.UseVisualStyleBackColor = True
        '
        'ThreeBtn
        '
        Me.ThreeBtn.Location = New System.Drawing.Point(467, 92)
        Me.ThreeBtn.Name = "ThreeBtn"
        Me.ThreeBtn.Size = New System.Drawing.Size(36, 34)
        Me.ThreeBtn.TabIndex = 2
        Me.ThreeBtn.TabStop = False
        Me.ThreeBtn.Text = "３"
        Me.ThreeBtn.UseVisualStyleBackColor = True
        '
        'FourBtn
        '
        Me.FourBtn.Location = New System.Drawing.Point(383, 52)
        Me.FourBtn.Name = "FourBtn"
        Me.FourBtn.Size = New System.Drawing.Size(36, 34)
        Me.FourBtn.TabIndex = 3
        Me.FourBtn.TabStop = False
        Me.FourBtn.Text = "４"
        Me.FourBtn.UseVisualStyleBackColor = True
        '
        'FiveBtn
        '
        Me.FiveBtn.Location = New System.Drawing.Point(425, 52)
        Me.FiveBtn.Name = "FiveBtn"
        Me.FiveBtn.Size = New System.Drawing.Size(36, 34)
        Me.FiveBtn.TabIndex = 4
        Me.FiveBtn.TabStop = False
        Me.FiveBtn.Text = "５"
        Me.FiveBtn.UseVisualStyleBackColor = True
        '
        'SixBtn
        '
        Me.SixBtn.Location = New System.Drawing.Point(467, 52)
        Me.SixBtn.Name = "SixBtn"
        Me.SixBtn.Size = New System.Drawing.Size(36, 34)
        Me.SixBtn.TabIndex = 5
        Me.SixBtn.TabStop = False
        Me.SixBtn.Text = "６"
        Me.SixBtn.UseVisualStyleBackColor = True
        '
        'SevenBtn
        '
        Me.SevenBtn.Location = New System.Drawing.Point(383, 12)
        Me.SevenBtn.Name = "SevenBtn"
        Me.SevenBtn.Size = New System.Drawing.Size(36, 34)
        Me.SevenBtn.TabIndex = 6
        Me.SevenBtn.TabStop = False
        Me.SevenBtn.Text = "７"
        Me.SevenBtn.UseVisualStyleBackColor = True
        '
        'EightBtn
        '
        Me.EightBtn.Location = New System.Drawing.Point(425, 12)
        Me.EightBtn.Name = "EightBtn"
        Me.EightBtn.Size = New System.Drawing.Size(36, 34)
        Me.EightBtn.TabIndex = 7
        Me.EightBtn.TabStop = False
        Me.EightBtn.Text = "８"
        Me.EightBtn.UseVisualStyleBackColor = True
        '
        'NineBtn
        '
        Me.NineBtn.Location = New System.Drawing.Point(467, 12)
        Me.NineBtn.Name = "NineBtn"
        Me.NineBtn.Size = New System.Drawing.Size(36, 34)
        Me.NineBtn.TabIndex = 8
        Me.NineBtn.TabStop = False
        Me.NineBtn.Text = "９"
        Me.NineBtn.UseVisualStyleBackColor = True
        '
        'HikuBtn
        '
        Me.HikuBtn.Location = New System.Drawing.Point(509, 92)
        Me.HikuBtn.Name = "HikuBtn"
        Me.HikuBtn.Size = New System.Drawing.Size(36, 34)
        Me.HikuBtn.TabIndex = 9
        Me.HikuBtn.TabStop = False
        Me.HikuBtn.Text = "－"
        Me.HikuBtn.UseVisualStyleBackColor = True
        '
        'KakeruBtn
        '
        Me.KakeruBtn.Location = New System.Drawing.Point(509, 52)
        Me.KakeruBtn.Name = "KakeruBtn"
        Me.KakeruBtn.Size = New System.Drawing.Size(36, 34)
        Me.KakeruBtn.TabIndex = 10
        Me.KakeruBtn.TabStop = False
        Me.KakeruBtn.Text = "×"
        Me.KakeruBtn.UseVisualStyleBackColor = True
        '
        'WaruBtn
        '
        Me.WaruBtn.Location = New System.Drawing.Point(509, 12)
        Me.WaruBtn.Name = "WaruBtn"
        Me.WaruBtn.Size = New System.Drawing.Size(36, 34)
        Me.WaruBtn.TabIndex = 11
        Me.WaruBtn.TabStop = False
        Me.WaruBtn.Text = "÷"
        Me.WaruBtn.UseVisualStyleBackColor = True
        '
        'KakkoBtn
        '
        Me.KakkoBtn.Location = New System.Drawing.Point(425, 132)
        Me.KakkoBtn.Name = "KakkoBtn"
        Me.KakkoBtn.Size = New System.Drawing.Size(36, 34)
        Me.KakkoBtn.TabIndex = 12
        Me.KakkoBtn.TabStop = False
        Me.KakkoBtn.Text = "（"
        Me.KakkoBtn.UseVisualStyleBackColor = True
        '
        'TojiBtn
        '
        Me.TojiBtn.Location = New System.Drawing.Point(467, 132)
        Me.TojiBtn.Name = "TojiBtn"
        Me.TojiBtn.Size = New System.Drawing.Size(36, 34)
        Me.TojiBtn.TabIndex = 13
        Me.TojiBtn.TabStop = False
        Me.TojiBtn.Text = "）"
        Me.TojiBtn.UseVisualStyleBackColor = True
        '
        'TasuBtn
        '
        Me.TasuBtn.Location = New System.Drawing.Point(509, 132)
        Me.TasuBtn.Name = "TasuBtn"
        Me.TasuBtn.Size = New System.Drawing.Size(36, 34)
        Me.TasuBtn.TabIndex = 14
        Me.TasuBtn.TabStop = False
        Me.TasuBtn.Text = "＋"
        Me.TasuBtn.UseVisualStyleBackColor = True
        '
        'OneClrBtn
        '
        Me.OneClrBtn.Location = New System.Drawing.Point(383, 173)
        Me.OneClrBtn.Name = "OneClrBtn"
        Me.OneClrBtn.Size = New System.Drawing.Size(78, 34)
        Me.OneClrBtn.TabIndex = 15
        Me.OneClrBtn.TabStop = False
        Me.OneClrBtn.Text = "一字消去"
        Me.OneClrBtn.UseVisualStyleBackColor = True
        '
        'AllClrBtn
        '
        Me.AllClrBtn.Location = New System.Drawing.Point(467, 172)
        Me.AllClrBtn.Name = "AllClrBtn"
        Me.AllClrBtn.Size = New System.Drawing.Size(78, 34)
        Me.AllClrBtn.TabIndex = 16
        Me.AllClrBtn.TabStop = False
        Me.AllClrBtn.Text = "全消去"
        Me.AllClrBtn.UseVisualStyleBackColor = True
        '
        'AnsBtn
        '
        Me.AnsBtn.Location = New System.Drawing.Point(383, 213)
        Me.AnsBtn.Name = "AnsBtn"
        Me.AnsBtn.Size = New System.Drawing.Size(162, 34)
        Me.AnsBtn.TabIndex = 17
        Me.AnsBtn.TabStop = False
        Me.AnsBtn.Text = "答え合わせ"
        Me.AnsBtn.UseVisualStyleBackColor = True
        '
        'CloseBtn
        '
        Me.CloseBtn.Location = New System.Drawing.Point(383, 272)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(162, 34)
        Me.CloseBtn.TabIndex = 18
        Me.CloseBtn.TabStop = False
        Me.CloseBtn.Text = "終わる"
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'MondaiTxt
        '
        Me.MondaiTxt.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MondaiTxt.Location = New System.Drawing.Point(10, 58)
        Me.MondaiTxt.Name = "MondaiTxt"
        Me.MondaiTxt.ReadOnly = True
        Me.MondaiTxt.Size = New System.Drawing.Size(349, 28)
        Me.MondaiTxt.TabIndex = 19
        Me.MondaiTxt.TabStop = False
        '
        'ExpressionTxt
        '
        Me.ExpressionTxt.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExpressionTxt.Location = New System.Drawing.Point(10, 138)
        Me.ExpressionTxt.Name = "ExpressionTxt"
        Me.ExpressionTxt.ReadOnly = True
        Me.ExpressionTxt.Size = New System.Drawing.Size(346, 28)
        Me.ExpressionTxt.TabIndex = 20
        Me.ExpressionTxt.TabStop = False
        '
        'AnserTxt
        '
        Me.AnserTxt.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AnserTxt.Location = New System.Drawing.Point(11, 227)
        Me.AnserTxt.Multiline = True
        Me.AnserTxt.Name = "AnserTxt"
        Me.AnserTxt.ReadOnly = True
        Me.AnserTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AnserTxt.Size = New System.Drawing.Size(345, 79)
        Me.AnserTxt.TabIndex = 21
        Me.AnserTxt.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 21)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "問題"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 21)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "解答欄"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 21)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "判定結果"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(219, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 19)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "XXX問／XX問中"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MondaiFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(557, 318)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AnserTxt)
        Me.Controls.Add(Me.ExpressionTxt)
        Me.Controls.Add(Me.MondaiTxt)
        Me.Controls.Add(Me.CloseBtn)
        Me.Controls.Add(Me.AnsBtn)
        Me.Controls.Add(Me.AllClrBtn)
        Me.Controls.Add(Me.OneClrBtn)
        Me.Controls.Add(Me.TasuBtn)
        Me.Controls.Add(Me.TojiBtn)
        Me.Controls.Add(Me.KakkoBtn)
        Me.Controls.Add(Me.WaruBtn)
        Me.Controls.Add(Me.KakeruBtn)
        Me.Controls.Add(Me.HikuBtn)
        Me.Controls.Add(Me.NineBtn)
        Me.Controls.Add(Me.EightBtn)
        Me.Controls.Add(Me.SevenBtn)
        Me.Controls.Add(Me.SixBtn)
        Me.Controls.Add(Me.FiveBtn)
        Me.Controls.Add(Me.FourBtn)
        Me.Controls.Add(Me.ThreeBtn)
        Me.Controls.Add(Me.TwoBtn)
        Me.Controls.Add(Me.OneBtn)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(565, 352)
        Me.MinimumSize = New System.Drawing.Size(565, 352)
        Me.Name = "MondaiFrm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "10にしましょう"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OneBtn As System.Windows.Forms.Button
    Friend WithEvents TwoBtn As System.Windows.Forms.Button
    Friend WithEvents ThreeBtn As System.Windows.Forms.Button
    Friend WithEvents FourBtn As System.Windows.Forms.Button
    Friend WithEvents FiveBtn As System.Windows.Forms.Button
    Friend WithEvents SixBtn As System.Windows.Forms.Button
    Friend WithEvents SevenBtn As System.Windows.Forms.Button
    Friend WithEvents EightBtn As System.Windows.Forms.Button
    Friend WithEvents NineBtn As System.Windows.Forms.Button
    Friend WithEvents HikuBtn As System.Windows.Forms.Button
    Friend WithEvents KakeruBtn As System.Windows.Forms.Button
    Friend WithEvents WaruBtn As System.Windows.Forms.Button
    Friend WithEvents KakkoBtn As System.Windows.Forms.Button
    Friend WithEvents TojiBtn As System.Windows.Forms.Button
    Friend WithEvents TasuBtn As System.Windows.Forms.Button
    Friend WithEvents OneClrBtn As System.Windows.Forms.Button
    Friend WithEvents AllClrBtn As System.Windows.Forms.Button
    Friend WithEvents AnsBtn As System.Windows.Forms.Button
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MondaiTxt As System.Windows.Forms.TextBox
    Friend WithEvents ExpressionTxt As System.Windows.Forms.TextBox
    Friend WithEvents AnserTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
