<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class E0_MenuF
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
        Me.PrineVanLink = New System.Windows.Forms.LinkLabel()
        Me.EIQ_AIモデル作成Link = New System.Windows.Forms.LinkLabel()
        Me.Tera計算EIQ_AI統合ポータルLink = New System.Windows.Forms.LinkLabel()
        Me.E4_機械学習及び確認Bt = New System.Windows.Forms.Button()
        Me.Menu閉じるBt = New System.Windows.Forms.Button()
        Me.E2_モデルデータ設定Bt = New System.Windows.Forms.Button()
        Me.E1_モデルデータ前処理Bt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.メニュー画面Ct1 = New System.Windows.Forms.GroupBox()
        Me.Accdbの状況Tb = New System.Windows.Forms.RichTextBox()
        Me.Accdbの状況L = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.E1A_データ前処理Bt = New System.Windows.Forms.Button()
        Me.E1B_データ前処理Bt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.E3_モデルデータ作成Bt = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.メニュー画面Ct1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrineVanLink
        '
        Me.PrineVanLink.AutoSize = True
        Me.PrineVanLink.Location = New System.Drawing.Point(546, 44)
        Me.PrineVanLink.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PrineVanLink.Name = "PrineVanLink"
        Me.PrineVanLink.Size = New System.Drawing.Size(121, 18)
        Me.PrineVanLink.TabIndex = 37
        Me.PrineVanLink.TabStop = True
        Me.PrineVanLink.Text = "PrineVan"
        '
        'EIQ_AIモデル作成Link
        '
        Me.EIQ_AIモデル作成Link.AutoSize = True
        Me.EIQ_AIモデル作成Link.Location = New System.Drawing.Point(287, 44)
        Me.EIQ_AIモデル作成Link.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.EIQ_AIモデル作成Link.Name = "EIQ_AIモデル作成Link"
        Me.EIQ_AIモデル作成Link.Size = New System.Drawing.Size(221, 18)
        Me.EIQ_AIモデル作成Link.TabIndex = 36
        Me.EIQ_AIモデル作成Link.TabStop = True
        Me.EIQ_AIモデル作成Link.Text = "EIQ_AIモデル作成  (このソフト)"
        '
        'Tera計算EIQ_AI統合ポータルLink
        '
        Me.Tera計算EIQ_AI統合ポータルLink.AutoSize = True
        Me.Tera計算EIQ_AI統合ポータルLink.Location = New System.Drawing.Point(19, 44)
        Me.Tera計算EIQ_AI統合ポータルLink.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Tera計算EIQ_AI統合ポータルLink.Name = "Tera計算EIQ_AI統合ポータルLink"
        Me.Tera計算EIQ_AI統合ポータルLink.Size = New System.Drawing.Size(229, 18)
        Me.Tera計算EIQ_AI統合ポータルLink.TabIndex = 35
        Me.Tera計算EIQ_AI統合ポータルLink.TabStop = True
        Me.Tera計算EIQ_AI統合ポータルLink.Text = "Tera計算 EIQ_AI 統合ポータル"
        '
        'E4_機械学習及び確認Bt
        '
        Me.E4_機械学習及び確認Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E4_機械学習及び確認Bt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E4_機械学習及び確認Bt.Location = New System.Drawing.Point(127, 577)
        Me.E4_機械学習及び確認Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E4_機械学習及び確認Bt.Name = "E4_機械学習及び確認Bt"
        Me.E4_機械学習及び確認Bt.Size = New System.Drawing.Size(964, 37)
        Me.E4_機械学習及び確認Bt.TabIndex = 34
        Me.E4_機械学習及び確認Bt.Text = "4_機械学習・確認 "
        Me.E4_機械学習及び確認Bt.UseVisualStyleBackColor = False
        '
        'Menu閉じるBt
        '
        Me.Menu閉じるBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Menu閉じるBt.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Menu閉じるBt.Location = New System.Drawing.Point(125, 792)
        Me.Menu閉じるBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Menu閉じるBt.Name = "Menu閉じるBt"
        Me.Menu閉じるBt.Size = New System.Drawing.Size(146, 37)
        Me.Menu閉じるBt.TabIndex = 33
        Me.Menu閉じるBt.Text = "閉じる"
        Me.Menu閉じるBt.UseVisualStyleBackColor = False
        '
        'E2_モデルデータ設定Bt
        '
        Me.E2_モデルデータ設定Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E2_モデルデータ設定Bt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E2_モデルデータ設定Bt.Location = New System.Drawing.Point(125, 397)
        Me.E2_モデルデータ設定Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E2_モデルデータ設定Bt.Name = "E2_モデルデータ設定Bt"
        Me.E2_モデルデータ設定Bt.Size = New System.Drawing.Size(964, 37)
        Me.E2_モデルデータ設定Bt.TabIndex = 32
        Me.E2_モデルデータ設定Bt.Text = "2_モデルデータ設定"
        Me.E2_モデルデータ設定Bt.UseVisualStyleBackColor = False
        '
        'E1_モデルデータ前処理Bt
        '
        Me.E1_モデルデータ前処理Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E1_モデルデータ前処理Bt.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E1_モデルデータ前処理Bt.Location = New System.Drawing.Point(235, 91)
        Me.E1_モデルデータ前処理Bt.Name = "E1_モデルデータ前処理Bt"
        Me.E1_モデルデータ前処理Bt.Size = New System.Drawing.Size(662, 37)
        Me.E1_モデルデータ前処理Bt.TabIndex = 38
        Me.E1_モデルデータ前処理Bt.Text = "1_モデルデータ前処理（再）  "
        Me.E1_モデルデータ前処理Bt.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(434, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(253, 33)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "EIQ_AIモデル作成"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(592, 363)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 28)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "↓"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(592, 454)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 28)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "↓"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(592, 545)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 28)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "↓"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(232, 636)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(716, 18)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "1-3 は順番に処理。途中でやめると、「EIQ_AIモデル」は完成しない。 （PrineVanは作動しない）"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Tera計算EIQ_AI統合ポータルLink)
        Me.GroupBox1.Controls.Add(Me.EIQ_AIモデル作成Link)
        Me.GroupBox1.Controls.Add(Me.PrineVanLink)
        Me.GroupBox1.Location = New System.Drawing.Point(235, 691)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(725, 84)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "インターネットに接続で閲覧可。"
        '
        'メニュー画面Ct1
        '
        Me.メニュー画面Ct1.Controls.Add(Me.Accdbの状況Tb)
        Me.メニュー画面Ct1.Controls.Add(Me.Accdbの状況L)
        Me.メニュー画面Ct1.Controls.Add(Me.Label6)
        Me.メニュー画面Ct1.Controls.Add(Me.E1A_データ前処理Bt)
        Me.メニュー画面Ct1.Controls.Add(Me.E1B_データ前処理Bt)
        Me.メニュー画面Ct1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.メニュー画面Ct1.Location = New System.Drawing.Point(115, 80)
        Me.メニュー画面Ct1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メニュー画面Ct1.Name = "メニュー画面Ct1"
        Me.メニュー画面Ct1.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メニュー画面Ct1.Size = New System.Drawing.Size(1073, 279)
        Me.メニュー画面Ct1.TabIndex = 45
        Me.メニュー画面Ct1.TabStop = False
        Me.メニュー画面Ct1.Text = "モデル作成のための前処理   （どちらか一つを選択）"
        '
        'Accdbの状況Tb
        '
        Me.Accdbの状況Tb.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Accdbの状況Tb.Location = New System.Drawing.Point(10, 125)
        Me.Accdbの状況Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Accdbの状況Tb.Name = "Accdbの状況Tb"
        Me.Accdbの状況Tb.Size = New System.Drawing.Size(1034, 114)
        Me.Accdbの状況Tb.TabIndex = 12
        Me.Accdbの状況Tb.Text = ""
        '
        'Accdbの状況L
        '
        Me.Accdbの状況L.AutoSize = True
        Me.Accdbの状況L.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Accdbの状況L.Location = New System.Drawing.Point(19, 98)
        Me.Accdbの状況L.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Accdbの状況L.Name = "Accdbの状況L"
        Me.Accdbの状況L.Size = New System.Drawing.Size(220, 20)
        Me.Accdbの状況L.TabIndex = 11
        Me.Accdbの状況L.Text = "EIQ_AIモデル.accdbの状況"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(403, 243)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(477, 18)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "＊＊ 出荷データや計算ルールの変更なければ一度だけ処理 ＊＊"
        '
        'E1A_データ前処理Bt
        '
        Me.E1A_データ前処理Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E1A_データ前処理Bt.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E1A_データ前処理Bt.Location = New System.Drawing.Point(10, 40)
        Me.E1A_データ前処理Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E1A_データ前処理Bt.Name = "E1A_データ前処理Bt"
        Me.E1A_データ前処理Bt.Size = New System.Drawing.Size(429, 34)
        Me.E1A_データ前処理Bt.TabIndex = 0
        Me.E1A_データ前処理Bt.Text = "1A 出荷データから作成"
        Me.ToolTip1.SetToolTip(Me.E1A_データ前処理Bt, "Tera計算Dataの「出荷データ.xlsx」を使用")
        Me.E1A_データ前処理Bt.UseVisualStyleBackColor = False
        '
        'E1B_データ前処理Bt
        '
        Me.E1B_データ前処理Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E1B_データ前処理Bt.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E1B_データ前処理Bt.Location = New System.Drawing.Point(545, 40)
        Me.E1B_データ前処理Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E1B_データ前処理Bt.Name = "E1B_データ前処理Bt"
        Me.E1B_データ前処理Bt.Size = New System.Drawing.Size(429, 34)
        Me.E1B_データ前処理Bt.TabIndex = 2
        Me.E1B_データ前処理Bt.Text = "1B Tera計算.accdbにアタッチする"
        Me.ToolTip1.SetToolTip(Me.E1B_データ前処理Bt, "計算DATAの「Tera計算.accdb」を利用する")
        Me.E1B_データ前処理Bt.UseVisualStyleBackColor = False
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(729, 803)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(58, 18)
        Me.著作L.TabIndex = 46
        Me.著作L.Text = "Label9"
        '
        'E3_モデルデータ作成Bt
        '
        Me.E3_モデルデータ作成Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E3_モデルデータ作成Bt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E3_モデルデータ作成Bt.Location = New System.Drawing.Point(127, 486)
        Me.E3_モデルデータ作成Bt.Name = "E3_モデルデータ作成Bt"
        Me.E3_モデルデータ作成Bt.Size = New System.Drawing.Size(964, 37)
        Me.E3_モデルデータ作成Bt.TabIndex = 47
        Me.E3_モデルデータ作成Bt.Text = "3_モデルデータ作成"
        Me.E3_モデルデータ作成Bt.UseVisualStyleBackColor = False
        '
        'E0_MenuF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1278, 844)
        Me.Controls.Add(Me.E3_モデルデータ作成Bt)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.メニュー画面Ct1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.E1_モデルデータ前処理Bt)
        Me.Controls.Add(Me.E4_機械学習及び確認Bt)
        Me.Controls.Add(Me.Menu閉じるBt)
        Me.Controls.Add(Me.E2_モデルデータ設定Bt)
        Me.Name = "E0_MenuF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "E0_Menu"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.メニュー画面Ct1.ResumeLayout(False)
        Me.メニュー画面Ct1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrineVanLink As LinkLabel
    Friend WithEvents EIQ_AIモデル作成Link As LinkLabel
    Friend WithEvents Tera計算EIQ_AI統合ポータルLink As LinkLabel
    Friend WithEvents E4_機械学習及び確認Bt As Button
    Friend WithEvents Menu閉じるBt As Button
    Friend WithEvents E2_モデルデータ設定Bt As Button
    Friend WithEvents E1_モデルデータ前処理Bt As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents メニュー画面Ct1 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents E1A_データ前処理Bt As Button
    Friend WithEvents E1B_データ前処理Bt As Button
    Friend WithEvents Accdbの状況Tb As RichTextBox
    Friend WithEvents Accdbの状況L As Label
    Friend WithEvents 著作L As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents E3_モデルデータ作成Bt As Button
End Class
