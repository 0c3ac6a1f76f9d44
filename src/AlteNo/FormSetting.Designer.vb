<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetting))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxFinanceName = New System.Windows.Forms.CheckBox
        Me.CheckBoxTyouseiOneKabueki = New System.Windows.Forms.CheckBox
        Me.CheckBoxJyunSisanBaiR = New System.Windows.Forms.CheckBox
        Me.CheckBoxFinanceCode = New System.Windows.Forms.CheckBox
        Me.CheckBoxHakkzumi = New System.Windows.Forms.CheckBox
        Me.CheckBoxSouSisanRiekiR = New System.Windows.Forms.CheckBox
        Me.CheckBoxShijyouMei = New System.Windows.Forms.CheckBox
        Me.CheckBoxHajimeNe = New System.Windows.Forms.CheckBox
        Me.CheckBoxKabunusiShihonRiekiR = New System.Windows.Forms.CheckBox
        Me.CheckBoxOneKabuRieki = New System.Windows.Forms.CheckBox
        Me.CheckBoxKabukaSyuekiR = New System.Windows.Forms.CheckBox
        Me.CheckBoxTangenKabu = New System.Windows.Forms.CheckBox
        Me.CheckBoxKaiKehai = New System.Windows.Forms.CheckBox
        Me.CheckBoxKabunusiSihonHiR = New System.Windows.Forms.CheckBox
        Me.CheckBoxUriKehai = New System.Windows.Forms.CheckBox
        Me.CheckBoxOneKabuHaito = New System.Windows.Forms.CheckBox
        Me.CheckBoxKessan = New System.Windows.Forms.CheckBox
        Me.CheckBoxJikaSougaku = New System.Windows.Forms.CheckBox
        Me.CheckBoxOneKabuKabunusi = New System.Windows.Forms.CheckBox
        Me.CheckBoxYasuNe = New System.Windows.Forms.CheckBox
        Me.CheckBoxHaitouR = New System.Windows.Forms.CheckBox
        Me.CheckBoxDekidaka = New System.Windows.Forms.CheckBox
        Me.CheckBoxTakaNe = New System.Windows.Forms.CheckBox
        Me.CheckBoxZenOwari = New System.Windows.Forms.CheckBox
        Me.CheckBoxZenHi = New System.Windows.Forms.CheckBox
        Me.CheckBoxTorihikiNe = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBoxTime = New System.Windows.Forms.ComboBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxFinanceName)
        Me.GroupBox1.Controls.Add(Me.CheckBoxTyouseiOneKabueki)
        Me.GroupBox1.Controls.Add(Me.CheckBoxJyunSisanBaiR)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFinanceCode)
        Me.GroupBox1.Controls.Add(Me.CheckBoxHakkzumi)
        Me.GroupBox1.Controls.Add(Me.CheckBoxSouSisanRiekiR)
        Me.GroupBox1.Controls.Add(Me.CheckBoxShijyouMei)
        Me.GroupBox1.Controls.Add(Me.CheckBoxHajimeNe)
        Me.GroupBox1.Controls.Add(Me.CheckBoxKabunusiShihonRiekiR)
        Me.GroupBox1.Controls.Add(Me.CheckBoxOneKabuRieki)
        Me.GroupBox1.Controls.Add(Me.CheckBoxKabukaSyuekiR)
        Me.GroupBox1.Controls.Add(Me.CheckBoxTangenKabu)
        Me.GroupBox1.Controls.Add(Me.CheckBoxKaiKehai)
        Me.GroupBox1.Controls.Add(Me.CheckBoxKabunusiSihonHiR)
        Me.GroupBox1.Controls.Add(Me.CheckBoxUriKehai)
        Me.GroupBox1.Controls.Add(Me.CheckBoxOneKabuHaito)
        Me.GroupBox1.Controls.Add(Me.CheckBoxKessan)
        Me.GroupBox1.Controls.Add(Me.CheckBoxJikaSougaku)
        Me.GroupBox1.Controls.Add(Me.CheckBoxOneKabuKabunusi)
        Me.GroupBox1.Controls.Add(Me.CheckBoxYasuNe)
        Me.GroupBox1.Controls.Add(Me.CheckBoxHaitouR)
        Me.GroupBox1.Controls.Add(Me.CheckBoxDekidaka)
        Me.GroupBox1.Controls.Add(Me.CheckBoxTakaNe)
        Me.GroupBox1.Controls.Add(Me.CheckBoxZenOwari)
        Me.GroupBox1.Controls.Add(Me.CheckBoxZenHi)
        Me.GroupBox1.Controls.Add(Me.CheckBoxTorihikiNe)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(533, 158)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表示"
        '
        'CheckBoxFinanceName
        '
        Me.CheckBoxFinanceName.AutoSize = True
        Me.CheckBoxFinanceName.Checked = True
        Me.CheckBoxFinanceName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFinanceName.Enabled = False
        Me.CheckBoxFinanceName.Location = New System.Drawing.Point(211, 18)
        Me.CheckBoxFinanceName.Name = "CheckBoxFinanceName"
        Me.CheckBoxFinanceName.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxFinanceName.TabIndex = 2
        Me.CheckBoxFinanceName.Text = "銘柄"
        Me.CheckBoxFinanceName.UseVisualStyleBackColor = True
        '
        'CheckBoxTyouseiOneKabueki
        '
        Me.CheckBoxTyouseiOneKabueki.AutoSize = True
        Me.CheckBoxTyouseiOneKabueki.Location = New System.Drawing.Point(9, 127)
        Me.CheckBoxTyouseiOneKabueki.Name = "CheckBoxTyouseiOneKabueki"
        Me.CheckBoxTyouseiOneKabueki.Size = New System.Drawing.Size(80, 16)
        Me.CheckBoxTyouseiOneKabueki.TabIndex = 23
        Me.CheckBoxTyouseiOneKabueki.Text = "調整１株益"
        Me.CheckBoxTyouseiOneKabueki.UseVisualStyleBackColor = True
        '
        'CheckBoxJyunSisanBaiR
        '
        Me.CheckBoxJyunSisanBaiR.AutoSize = True
        Me.CheckBoxJyunSisanBaiR.Location = New System.Drawing.Point(9, 105)
        Me.CheckBoxJyunSisanBaiR.Name = "CheckBoxJyunSisanBaiR"
        Me.CheckBoxJyunSisanBaiR.Size = New System.Drawing.Size(84, 16)
        Me.CheckBoxJyunSisanBaiR.TabIndex = 18
        Me.CheckBoxJyunSisanBaiR.Text = "純資産倍率"
        Me.CheckBoxJyunSisanBaiR.UseVisualStyleBackColor = True
        '
        'CheckBoxFinanceCode
        '
        Me.CheckBoxFinanceCode.AutoSize = True
        Me.CheckBoxFinanceCode.Location = New System.Drawing.Point(9, 18)
        Me.CheckBoxFinanceCode.Name = "CheckBoxFinanceCode"
        Me.CheckBoxFinanceCode.Size = New System.Drawing.Size(51, 16)
        Me.CheckBoxFinanceCode.TabIndex = 0
        Me.CheckBoxFinanceCode.Text = "コード"
        Me.CheckBoxFinanceCode.UseVisualStyleBackColor = True
        '
        'CheckBoxHakkzumi
        '
        Me.CheckBoxHakkzumi.AutoSize = True
        Me.CheckBoxHakkzumi.Location = New System.Drawing.Point(9, 83)
        Me.CheckBoxHakkzumi.Name = "CheckBoxHakkzumi"
        Me.CheckBoxHakkzumi.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxHakkzumi.TabIndex = 13
        Me.CheckBoxHakkzumi.Text = "発行済株式数"
        Me.CheckBoxHakkzumi.UseVisualStyleBackColor = True
        '
        'CheckBoxSouSisanRiekiR
        '
        Me.CheckBoxSouSisanRiekiR.AutoSize = True
        Me.CheckBoxSouSisanRiekiR.Location = New System.Drawing.Point(427, 105)
        Me.CheckBoxSouSisanRiekiR.Name = "CheckBoxSouSisanRiekiR"
        Me.CheckBoxSouSisanRiekiR.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxSouSisanRiekiR.TabIndex = 22
        Me.CheckBoxSouSisanRiekiR.Text = "総資産利益率"
        Me.CheckBoxSouSisanRiekiR.UseVisualStyleBackColor = True
        '
        'CheckBoxShijyouMei
        '
        Me.CheckBoxShijyouMei.AutoSize = True
        Me.CheckBoxShijyouMei.Location = New System.Drawing.Point(113, 18)
        Me.CheckBoxShijyouMei.Name = "CheckBoxShijyouMei"
        Me.CheckBoxShijyouMei.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxShijyouMei.TabIndex = 1
        Me.CheckBoxShijyouMei.Text = "市場名"
        Me.CheckBoxShijyouMei.UseVisualStyleBackColor = True
        '
        'CheckBoxHajimeNe
        '
        Me.CheckBoxHajimeNe.AutoSize = True
        Me.CheckBoxHajimeNe.Location = New System.Drawing.Point(9, 61)
        Me.CheckBoxHajimeNe.Name = "CheckBoxHajimeNe"
        Me.CheckBoxHajimeNe.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxHajimeNe.TabIndex = 8
        Me.CheckBoxHajimeNe.Text = "始値"
        Me.CheckBoxHajimeNe.UseVisualStyleBackColor = True
        '
        'CheckBoxKabunusiShihonRiekiR
        '
        Me.CheckBoxKabunusiShihonRiekiR.AutoSize = True
        Me.CheckBoxKabunusiShihonRiekiR.Location = New System.Drawing.Point(313, 105)
        Me.CheckBoxKabunusiShihonRiekiR.Name = "CheckBoxKabunusiShihonRiekiR"
        Me.CheckBoxKabunusiShihonRiekiR.Size = New System.Drawing.Size(108, 16)
        Me.CheckBoxKabunusiShihonRiekiR.TabIndex = 21
        Me.CheckBoxKabunusiShihonRiekiR.Text = "株主資本利益率"
        Me.CheckBoxKabunusiShihonRiekiR.UseVisualStyleBackColor = True
        '
        'CheckBoxOneKabuRieki
        '
        Me.CheckBoxOneKabuRieki.AutoSize = True
        Me.CheckBoxOneKabuRieki.Location = New System.Drawing.Point(427, 83)
        Me.CheckBoxOneKabuRieki.Name = "CheckBoxOneKabuRieki"
        Me.CheckBoxOneKabuRieki.Size = New System.Drawing.Size(68, 16)
        Me.CheckBoxOneKabuRieki.TabIndex = 17
        Me.CheckBoxOneKabuRieki.Text = "１株利益"
        Me.CheckBoxOneKabuRieki.UseVisualStyleBackColor = True
        '
        'CheckBoxKabukaSyuekiR
        '
        Me.CheckBoxKabukaSyuekiR.AutoSize = True
        Me.CheckBoxKabukaSyuekiR.Location = New System.Drawing.Point(313, 83)
        Me.CheckBoxKabukaSyuekiR.Name = "CheckBoxKabukaSyuekiR"
        Me.CheckBoxKabukaSyuekiR.Size = New System.Drawing.Size(84, 16)
        Me.CheckBoxKabukaSyuekiR.TabIndex = 16
        Me.CheckBoxKabukaSyuekiR.Text = "株価収益率"
        Me.CheckBoxKabukaSyuekiR.UseVisualStyleBackColor = True
        '
        'CheckBoxTangenKabu
        '
        Me.CheckBoxTangenKabu.AutoSize = True
        Me.CheckBoxTangenKabu.Location = New System.Drawing.Point(211, 127)
        Me.CheckBoxTangenKabu.Name = "CheckBoxTangenKabu"
        Me.CheckBoxTangenKabu.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxTangenKabu.TabIndex = 25
        Me.CheckBoxTangenKabu.Text = "単元株数"
        Me.CheckBoxTangenKabu.UseVisualStyleBackColor = True
        '
        'CheckBoxKaiKehai
        '
        Me.CheckBoxKaiKehai.AutoSize = True
        Me.CheckBoxKaiKehai.Location = New System.Drawing.Point(427, 61)
        Me.CheckBoxKaiKehai.Name = "CheckBoxKaiKehai"
        Me.CheckBoxKaiKehai.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxKaiKehai.TabIndex = 12
        Me.CheckBoxKaiKehai.Text = "買気配"
        Me.CheckBoxKaiKehai.UseVisualStyleBackColor = True
        '
        'CheckBoxKabunusiSihonHiR
        '
        Me.CheckBoxKabunusiSihonHiR.AutoSize = True
        Me.CheckBoxKabunusiSihonHiR.Location = New System.Drawing.Point(211, 105)
        Me.CheckBoxKabunusiSihonHiR.Name = "CheckBoxKabunusiSihonHiR"
        Me.CheckBoxKabunusiSihonHiR.Size = New System.Drawing.Size(96, 16)
        Me.CheckBoxKabunusiSihonHiR.TabIndex = 20
        Me.CheckBoxKabunusiSihonHiR.Text = "株主資本比率"
        Me.CheckBoxKabunusiSihonHiR.UseVisualStyleBackColor = True
        '
        'CheckBoxUriKehai
        '
        Me.CheckBoxUriKehai.AutoSize = True
        Me.CheckBoxUriKehai.Location = New System.Drawing.Point(313, 61)
        Me.CheckBoxUriKehai.Name = "CheckBoxUriKehai"
        Me.CheckBoxUriKehai.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxUriKehai.TabIndex = 11
        Me.CheckBoxUriKehai.Text = "売気配"
        Me.CheckBoxUriKehai.UseVisualStyleBackColor = True
        '
        'CheckBoxOneKabuHaito
        '
        Me.CheckBoxOneKabuHaito.AutoSize = True
        Me.CheckBoxOneKabuHaito.Location = New System.Drawing.Point(211, 83)
        Me.CheckBoxOneKabuHaito.Name = "CheckBoxOneKabuHaito"
        Me.CheckBoxOneKabuHaito.Size = New System.Drawing.Size(68, 16)
        Me.CheckBoxOneKabuHaito.TabIndex = 15
        Me.CheckBoxOneKabuHaito.Text = "１株配当"
        Me.CheckBoxOneKabuHaito.UseVisualStyleBackColor = True
        '
        'CheckBoxKessan
        '
        Me.CheckBoxKessan.AutoSize = True
        Me.CheckBoxKessan.Location = New System.Drawing.Point(113, 127)
        Me.CheckBoxKessan.Name = "CheckBoxKessan"
        Me.CheckBoxKessan.Size = New System.Drawing.Size(84, 16)
        Me.CheckBoxKessan.TabIndex = 24
        Me.CheckBoxKessan.Text = "決算年月日"
        Me.CheckBoxKessan.UseVisualStyleBackColor = True
        '
        'CheckBoxJikaSougaku
        '
        Me.CheckBoxJikaSougaku.AutoSize = True
        Me.CheckBoxJikaSougaku.Location = New System.Drawing.Point(427, 39)
        Me.CheckBoxJikaSougaku.Name = "CheckBoxJikaSougaku"
        Me.CheckBoxJikaSougaku.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxJikaSougaku.TabIndex = 7
        Me.CheckBoxJikaSougaku.Text = "時価総額"
        Me.CheckBoxJikaSougaku.UseVisualStyleBackColor = True
        '
        'CheckBoxOneKabuKabunusi
        '
        Me.CheckBoxOneKabuKabunusi.AutoSize = True
        Me.CheckBoxOneKabuKabunusi.Location = New System.Drawing.Point(113, 105)
        Me.CheckBoxOneKabuKabunusi.Name = "CheckBoxOneKabuKabunusi"
        Me.CheckBoxOneKabuKabunusi.Size = New System.Drawing.Size(92, 16)
        Me.CheckBoxOneKabuKabunusi.TabIndex = 19
        Me.CheckBoxOneKabuKabunusi.Text = "１株株主資本"
        Me.CheckBoxOneKabuKabunusi.UseVisualStyleBackColor = True
        '
        'CheckBoxYasuNe
        '
        Me.CheckBoxYasuNe.AutoSize = True
        Me.CheckBoxYasuNe.Location = New System.Drawing.Point(211, 61)
        Me.CheckBoxYasuNe.Name = "CheckBoxYasuNe"
        Me.CheckBoxYasuNe.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxYasuNe.TabIndex = 10
        Me.CheckBoxYasuNe.Text = "安値"
        Me.CheckBoxYasuNe.UseVisualStyleBackColor = True
        '
        'CheckBoxHaitouR
        '
        Me.CheckBoxHaitouR.AutoSize = True
        Me.CheckBoxHaitouR.Location = New System.Drawing.Point(113, 83)
        Me.CheckBoxHaitouR.Name = "CheckBoxHaitouR"
        Me.CheckBoxHaitouR.Size = New System.Drawing.Size(80, 16)
        Me.CheckBoxHaitouR.TabIndex = 14
        Me.CheckBoxHaitouR.Text = "配当利回り"
        Me.CheckBoxHaitouR.UseVisualStyleBackColor = True
        '
        'CheckBoxDekidaka
        '
        Me.CheckBoxDekidaka.AutoSize = True
        Me.CheckBoxDekidaka.Location = New System.Drawing.Point(313, 39)
        Me.CheckBoxDekidaka.Name = "CheckBoxDekidaka"
        Me.CheckBoxDekidaka.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxDekidaka.TabIndex = 6
        Me.CheckBoxDekidaka.Text = "出来高"
        Me.CheckBoxDekidaka.UseVisualStyleBackColor = True
        '
        'CheckBoxTakaNe
        '
        Me.CheckBoxTakaNe.AutoSize = True
        Me.CheckBoxTakaNe.Location = New System.Drawing.Point(113, 61)
        Me.CheckBoxTakaNe.Name = "CheckBoxTakaNe"
        Me.CheckBoxTakaNe.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxTakaNe.TabIndex = 9
        Me.CheckBoxTakaNe.Text = "高値"
        Me.CheckBoxTakaNe.UseVisualStyleBackColor = True
        '
        'CheckBoxZenOwari
        '
        Me.CheckBoxZenOwari.AutoSize = True
        Me.CheckBoxZenOwari.Location = New System.Drawing.Point(211, 39)
        Me.CheckBoxZenOwari.Name = "CheckBoxZenOwari"
        Me.CheckBoxZenOwari.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxZenOwari.TabIndex = 5
        Me.CheckBoxZenOwari.Text = "前日終値"
        Me.CheckBoxZenOwari.UseVisualStyleBackColor = True
        '
        'CheckBoxZenHi
        '
        Me.CheckBoxZenHi.AutoSize = True
        Me.CheckBoxZenHi.Location = New System.Drawing.Point(113, 39)
        Me.CheckBoxZenHi.Name = "CheckBoxZenHi"
        Me.CheckBoxZenHi.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxZenHi.TabIndex = 4
        Me.CheckBoxZenHi.Text = "前日比"
        Me.CheckBoxZenHi.UseVisualStyleBackColor = True
        '
        'CheckBoxTorihikiNe
        '
        Me.CheckBoxTorihikiNe.AutoSize = True
        Me.CheckBoxTorihikiNe.Location = New System.Drawing.Point(9, 39)
        Me.CheckBoxTorihikiNe.Name = "CheckBoxTorihikiNe"
        Me.CheckBoxTorihikiNe.Size = New System.Drawing.Size(60, 16)
        Me.CheckBoxTorihikiNe.TabIndex = 3
        Me.CheckBoxTorihikiNe.Text = "取引値"
        Me.CheckBoxTorihikiNe.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ComboBoxTime)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 176)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(205, 57)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "データ取得設定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "データ取得間隔"
        '
        'ComboBoxTime
        '
        Me.ComboBoxTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTime.FormattingEnabled = True
        Me.ComboBoxTime.Items.AddRange(New Object() {"　５分", "１０分", "１５分", "２０分", "２５分", "３０分", "４０分", "５０分", "６０分"})
        Me.ComboBoxTime.Location = New System.Drawing.Point(94, 22)
        Me.ComboBoxTime.Name = "ComboBoxTime"
        Me.ComboBoxTime.Size = New System.Drawing.Size(79, 20)
        Me.ComboBoxTime.TabIndex = 1
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(470, 239)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(389, 239)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOk.TabIndex = 2
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'FormSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(557, 273)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSetting"
        Me.ShowInTaskbar = False
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxHajimeNe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxJikaSougaku As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDekidaka As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxZenOwari As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxZenHi As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTorihikiNe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHakkzumi As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOneKabuRieki As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKabukaSyuekiR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKaiKehai As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUriKehai As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOneKabuHaito As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxYasuNe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHaitouR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTakaNe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTyouseiOneKabueki As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxJyunSisanBaiR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFinanceCode As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSouSisanRiekiR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShijyouMei As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKabunusiShihonRiekiR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTangenKabu As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKabunusiSihonHiR As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKessan As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOneKabuKabunusi As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTime As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents CheckBoxFinanceName As System.Windows.Forms.CheckBox
End Class
