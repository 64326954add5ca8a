<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class E1A_データ前処理F
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.E1_閉じるBt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.画面Ct = New System.Windows.Forms.TabControl()
        Me.作成開始Tp = New System.Windows.Forms.TabPage()
        Me.処理進度5完了Tb = New System.Windows.Forms.TextBox()
        Me.処理進度4Tb = New System.Windows.Forms.TextBox()
        Me.処理進度2Tb = New System.Windows.Forms.TextBox()
        Me.処理進度3Tb = New System.Windows.Forms.TextBox()
        Me.処理進度1Tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.S連番Tb = New System.Windows.Forms.TextBox()
        Me.ユーザー設定Cb = New System.Windows.Forms.RadioButton()
        Me.Tera設定Rb = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SランクA2Tb = New System.Windows.Forms.TextBox()
        Me.Sバラ出荷Tb = New System.Windows.Forms.TextBox()
        Me.Sケース出荷Tb = New System.Windows.Forms.TextBox()
        Me.SランクA1Tb = New System.Windows.Forms.TextBox()
        Me.S設定日Tb = New System.Windows.Forms.TextBox()
        Me.SランクDTb = New System.Windows.Forms.TextBox()
        Me.SランクCTb = New System.Windows.Forms.TextBox()
        Me.SランクBTb = New System.Windows.Forms.TextBox()
        Me.S設定者Tb = New System.Windows.Forms.TextBox()
        Me.メモ6Tb = New System.Windows.Forms.TextBox()
        Me.出荷データから作成開始Bt = New System.Windows.Forms.Button()
        Me.メモ1Tb = New System.Windows.Forms.TextBox()
        Me.メモ2Tb = New System.Windows.Forms.TextBox()
        Me.メモ5Tb = New System.Windows.Forms.TextBox()
        Me.メモ3Tb = New System.Windows.Forms.TextBox()
        Me.メモ4Tb = New System.Windows.Forms.TextBox()
        Me.計算ルール設定Tp = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MyData_Dgv = New System.Windows.Forms.DataGridView()
        Me.計算ルールGb = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.計算の設定値にするBt = New System.Windows.Forms.Button()
        Me.レコード空白Bt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.変更追加Bt = New System.Windows.Forms.Button()
        Me.バラ出荷Cb = New System.Windows.Forms.ComboBox()
        Me.ランクA2Tb = New System.Windows.Forms.TextBox()
        Me.連番Cb = New System.Windows.Forms.ComboBox()
        Me.ランクA1Tb = New System.Windows.Forms.TextBox()
        Me.ケース出荷Cb = New System.Windows.Forms.ComboBox()
        Me.設定日Tb = New System.Windows.Forms.TextBox()
        Me.ランクDTb = New System.Windows.Forms.TextBox()
        Me.ランクCTb = New System.Windows.Forms.TextBox()
        Me.ランクBTb = New System.Windows.Forms.TextBox()
        Me.設定者Tb = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.全データRb = New System.Windows.Forms.RadioButton()
        Me.ケース出荷Rb = New System.Windows.Forms.RadioButton()
        Me.バラ出荷Rb = New System.Windows.Forms.RadioButton()
        Me.画面Ct.SuspendLayout()
        Me.作成開始Tp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.計算ルール設定Tp.SuspendLayout()
        CType(Me.MyData_Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.計算ルールGb.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'E1_閉じるBt
        '
        Me.E1_閉じるBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E1_閉じるBt.Location = New System.Drawing.Point(35, 533)
        Me.E1_閉じるBt.Name = "E1_閉じるBt"
        Me.E1_閉じるBt.Size = New System.Drawing.Size(151, 23)
        Me.E1_閉じるBt.TabIndex = 9
        Me.E1_閉じるBt.Text = "閉じる"
        Me.E1_閉じるBt.UseVisualStyleBackColor = False
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(446, 538)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(29, 12)
        Me.著作L.TabIndex = 27
        Me.著作L.Text = "著作"
        '
        '画面Ct
        '
        Me.画面Ct.Controls.Add(Me.作成開始Tp)
        Me.画面Ct.Controls.Add(Me.計算ルール設定Tp)
        Me.画面Ct.Location = New System.Drawing.Point(7, 8)
        Me.画面Ct.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.画面Ct.Name = "画面Ct"
        Me.画面Ct.SelectedIndex = 0
        Me.画面Ct.Size = New System.Drawing.Size(752, 520)
        Me.画面Ct.TabIndex = 28
        '
        '作成開始Tp
        '
        Me.作成開始Tp.Controls.Add(Me.Label5)
        Me.作成開始Tp.Controls.Add(Me.処理進度5完了Tb)
        Me.作成開始Tp.Controls.Add(Me.処理進度4Tb)
        Me.作成開始Tp.Controls.Add(Me.処理進度2Tb)
        Me.作成開始Tp.Controls.Add(Me.処理進度3Tb)
        Me.作成開始Tp.Controls.Add(Me.処理進度1Tb)
        Me.作成開始Tp.Controls.Add(Me.Label3)
        Me.作成開始Tp.Controls.Add(Me.Label9)
        Me.作成開始Tp.Controls.Add(Me.GroupBox1)
        Me.作成開始Tp.Controls.Add(Me.メモ6Tb)
        Me.作成開始Tp.Controls.Add(Me.出荷データから作成開始Bt)
        Me.作成開始Tp.Controls.Add(Me.メモ1Tb)
        Me.作成開始Tp.Controls.Add(Me.メモ2Tb)
        Me.作成開始Tp.Controls.Add(Me.メモ5Tb)
        Me.作成開始Tp.Controls.Add(Me.メモ3Tb)
        Me.作成開始Tp.Controls.Add(Me.メモ4Tb)
        Me.作成開始Tp.Location = New System.Drawing.Point(4, 22)
        Me.作成開始Tp.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.作成開始Tp.Name = "作成開始Tp"
        Me.作成開始Tp.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.作成開始Tp.Size = New System.Drawing.Size(744, 494)
        Me.作成開始Tp.TabIndex = 0
        Me.作成開始Tp.Text = "作成開始"
        Me.作成開始Tp.UseVisualStyleBackColor = True
        '
        '処理進度5完了Tb
        '
        Me.処理進度5完了Tb.Location = New System.Drawing.Point(376, 460)
        Me.処理進度5完了Tb.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.処理進度5完了Tb.Name = "処理進度5完了Tb"
        Me.処理進度5完了Tb.Size = New System.Drawing.Size(62, 19)
        Me.処理進度5完了Tb.TabIndex = 13
        Me.処理進度5完了Tb.Text = "完了"
        Me.処理進度5完了Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '処理進度4Tb
        '
        Me.処理進度4Tb.Location = New System.Drawing.Point(313, 460)
        Me.処理進度4Tb.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.処理進度4Tb.Name = "処理進度4Tb"
        Me.処理進度4Tb.Size = New System.Drawing.Size(62, 19)
        Me.処理進度4Tb.TabIndex = 13
        Me.処理進度4Tb.Text = "80％"
        Me.処理進度4Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '処理進度2Tb
        '
        Me.処理進度2Tb.Location = New System.Drawing.Point(183, 460)
        Me.処理進度2Tb.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.処理進度2Tb.Name = "処理進度2Tb"
        Me.処理進度2Tb.Size = New System.Drawing.Size(62, 19)
        Me.処理進度2Tb.TabIndex = 13
        Me.処理進度2Tb.Text = "40％"
        Me.処理進度2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '処理進度3Tb
        '
        Me.処理進度3Tb.Location = New System.Drawing.Point(249, 460)
        Me.処理進度3Tb.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.処理進度3Tb.Name = "処理進度3Tb"
        Me.処理進度3Tb.Size = New System.Drawing.Size(62, 19)
        Me.処理進度3Tb.TabIndex = 13
        Me.処理進度3Tb.Text = "60％"
        Me.処理進度3Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '処理進度1Tb
        '
        Me.処理進度1Tb.BackColor = System.Drawing.SystemColors.Window
        Me.処理進度1Tb.Location = New System.Drawing.Point(119, 460)
        Me.処理進度1Tb.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.処理進度1Tb.Name = "処理進度1Tb"
        Me.処理進度1Tb.Size = New System.Drawing.Size(62, 19)
        Me.処理進度1Tb.TabIndex = 13
        Me.処理進度1Tb.Text = "20％"
        Me.処理進度1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(67, 462)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "処理進度"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(64, 222)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(311, 12)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "以下のメッセージは経過を示すもので、処理完了メッセージは無い"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.S連番Tb)
        Me.GroupBox1.Controls.Add(Me.ユーザー設定Cb)
        Me.GroupBox1.Controls.Add(Me.Tera設定Rb)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.SランクA2Tb)
        Me.GroupBox1.Controls.Add(Me.Sバラ出荷Tb)
        Me.GroupBox1.Controls.Add(Me.Sケース出荷Tb)
        Me.GroupBox1.Controls.Add(Me.SランクA1Tb)
        Me.GroupBox1.Controls.Add(Me.S設定日Tb)
        Me.GroupBox1.Controls.Add(Me.SランクDTb)
        Me.GroupBox1.Controls.Add(Me.SランクCTb)
        Me.GroupBox1.Controls.Add(Me.SランクBTb)
        Me.GroupBox1.Controls.Add(Me.S設定者Tb)
        Me.GroupBox1.Location = New System.Drawing.Point(46, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(666, 147)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "計算ルール （計算ルール変更Tpで可）"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(429, 166)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(279, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "設定変更は、 「出荷データから作成開始」実行の前に行う"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'S連番Tb
        '
        Me.S連番Tb.Location = New System.Drawing.Point(148, 98)
        Me.S連番Tb.Name = "S連番Tb"
        Me.S連番Tb.ReadOnly = True
        Me.S連番Tb.Size = New System.Drawing.Size(32, 19)
        Me.S連番Tb.TabIndex = 6
        Me.S連番Tb.Text = "1"
        Me.S連番Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ユーザー設定Cb
        '
        Me.ユーザー設定Cb.AutoSize = True
        Me.ユーザー設定Cb.Location = New System.Drawing.Point(37, 103)
        Me.ユーザー設定Cb.Name = "ユーザー設定Cb"
        Me.ユーザー設定Cb.Size = New System.Drawing.Size(87, 16)
        Me.ユーザー設定Cb.TabIndex = 5
        Me.ユーザー設定Cb.Text = "ユーザー設定"
        Me.ユーザー設定Cb.UseVisualStyleBackColor = True
        '
        'Tera設定Rb
        '
        Me.Tera設定Rb.AutoSize = True
        Me.Tera設定Rb.Checked = True
        Me.Tera設定Rb.Location = New System.Drawing.Point(37, 78)
        Me.Tera設定Rb.Name = "Tera設定Rb"
        Me.Tera設定Rb.Size = New System.Drawing.Size(70, 16)
        Me.Tera設定Rb.TabIndex = 5
        Me.Tera設定Rb.TabStop = True
        Me.Tera設定Rb.Text = "Tera設定"
        Me.Tera設定Rb.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(146, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(480, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "連番       設定者       設定日       ケース出荷 バラ出荷 ランクA1 ランクA2 ランクB " &
    "ランクC ランクD"
        '
        'SランクA2Tb
        '
        Me.SランクA2Tb.Location = New System.Drawing.Point(478, 99)
        Me.SランクA2Tb.Name = "SランクA2Tb"
        Me.SランクA2Tb.ReadOnly = True
        Me.SランクA2Tb.Size = New System.Drawing.Size(32, 19)
        Me.SランクA2Tb.TabIndex = 3
        Me.SランクA2Tb.Text = "20"
        Me.SランクA2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sバラ出荷Tb
        '
        Me.Sバラ出荷Tb.Location = New System.Drawing.Point(390, 98)
        Me.Sバラ出荷Tb.Name = "Sバラ出荷Tb"
        Me.Sバラ出荷Tb.ReadOnly = True
        Me.Sバラ出荷Tb.Size = New System.Drawing.Size(32, 19)
        Me.Sバラ出荷Tb.TabIndex = 3
        Me.Sバラ出荷Tb.Text = "50"
        Me.Sバラ出荷Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sケース出荷Tb
        '
        Me.Sケース出荷Tb.Location = New System.Drawing.Point(349, 98)
        Me.Sケース出荷Tb.Name = "Sケース出荷Tb"
        Me.Sケース出荷Tb.ReadOnly = True
        Me.Sケース出荷Tb.Size = New System.Drawing.Size(32, 19)
        Me.Sケース出荷Tb.TabIndex = 3
        Me.Sケース出荷Tb.Text = "50"
        Me.Sケース出荷Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SランクA1Tb
        '
        Me.SランクA1Tb.Location = New System.Drawing.Point(437, 98)
        Me.SランクA1Tb.Name = "SランクA1Tb"
        Me.SランクA1Tb.ReadOnly = True
        Me.SランクA1Tb.Size = New System.Drawing.Size(32, 19)
        Me.SランクA1Tb.TabIndex = 3
        Me.SランクA1Tb.Text = "50"
        Me.SランクA1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'S設定日Tb
        '
        Me.S設定日Tb.Location = New System.Drawing.Point(250, 98)
        Me.S設定日Tb.Name = "S設定日Tb"
        Me.S設定日Tb.ReadOnly = True
        Me.S設定日Tb.Size = New System.Drawing.Size(70, 19)
        Me.S設定日Tb.TabIndex = 3
        Me.S設定日Tb.Text = "2026/0215"
        '
        'SランクDTb
        '
        Me.SランクDTb.Location = New System.Drawing.Point(589, 99)
        Me.SランクDTb.Name = "SランクDTb"
        Me.SランクDTb.ReadOnly = True
        Me.SランクDTb.Size = New System.Drawing.Size(32, 19)
        Me.SランクDTb.TabIndex = 3
        Me.SランクDTb.Text = "5"
        Me.SランクDTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SランクCTb
        '
        Me.SランクCTb.Location = New System.Drawing.Point(549, 99)
        Me.SランクCTb.Name = "SランクCTb"
        Me.SランクCTb.ReadOnly = True
        Me.SランクCTb.Size = New System.Drawing.Size(32, 19)
        Me.SランクCTb.TabIndex = 3
        Me.SランクCTb.Text = "10"
        Me.SランクCTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SランクBTb
        '
        Me.SランクBTb.Location = New System.Drawing.Point(514, 99)
        Me.SランクBTb.Name = "SランクBTb"
        Me.SランクBTb.ReadOnly = True
        Me.SランクBTb.Size = New System.Drawing.Size(32, 19)
        Me.SランクBTb.TabIndex = 3
        Me.SランクBTb.Text = "15"
        Me.SランクBTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'S設定者Tb
        '
        Me.S設定者Tb.Location = New System.Drawing.Point(186, 98)
        Me.S設定者Tb.Name = "S設定者Tb"
        Me.S設定者Tb.ReadOnly = True
        Me.S設定者Tb.Size = New System.Drawing.Size(53, 19)
        Me.S設定者Tb.TabIndex = 3
        Me.S設定者Tb.Text = "Tera設定"
        '
        'メモ6Tb
        '
        Me.メモ6Tb.Location = New System.Drawing.Point(64, 413)
        Me.メモ6Tb.Name = "メモ6Tb"
        Me.メモ6Tb.Size = New System.Drawing.Size(496, 19)
        Me.メモ6Tb.TabIndex = 10
        '
        '出荷データから作成開始Bt
        '
        Me.出荷データから作成開始Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.出荷データから作成開始Bt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.出荷データから作成開始Bt.Location = New System.Drawing.Point(66, 182)
        Me.出荷データから作成開始Bt.Name = "出荷データから作成開始Bt"
        Me.出荷データから作成開始Bt.Size = New System.Drawing.Size(217, 23)
        Me.出荷データから作成開始Bt.TabIndex = 0
        Me.出荷データから作成開始Bt.Text = "出荷データから作成開始"
        Me.出荷データから作成開始Bt.UseVisualStyleBackColor = False
        '
        'メモ1Tb
        '
        Me.メモ1Tb.Location = New System.Drawing.Point(64, 236)
        Me.メモ1Tb.Name = "メモ1Tb"
        Me.メモ1Tb.Size = New System.Drawing.Size(498, 19)
        Me.メモ1Tb.TabIndex = 3
        '
        'メモ2Tb
        '
        Me.メモ2Tb.Location = New System.Drawing.Point(64, 272)
        Me.メモ2Tb.Name = "メモ2Tb"
        Me.メモ2Tb.Size = New System.Drawing.Size(498, 19)
        Me.メモ2Tb.TabIndex = 3
        '
        'メモ5Tb
        '
        Me.メモ5Tb.Location = New System.Drawing.Point(64, 378)
        Me.メモ5Tb.Name = "メモ5Tb"
        Me.メモ5Tb.Size = New System.Drawing.Size(498, 19)
        Me.メモ5Tb.TabIndex = 3
        '
        'メモ3Tb
        '
        Me.メモ3Tb.Location = New System.Drawing.Point(64, 307)
        Me.メモ3Tb.Name = "メモ3Tb"
        Me.メモ3Tb.Size = New System.Drawing.Size(498, 19)
        Me.メモ3Tb.TabIndex = 3
        '
        'メモ4Tb
        '
        Me.メモ4Tb.Location = New System.Drawing.Point(64, 342)
        Me.メモ4Tb.Name = "メモ4Tb"
        Me.メモ4Tb.Size = New System.Drawing.Size(498, 19)
        Me.メモ4Tb.TabIndex = 3
        '
        '計算ルール設定Tp
        '
        Me.計算ルール設定Tp.Controls.Add(Me.Label2)
        Me.計算ルール設定Tp.Controls.Add(Me.MyData_Dgv)
        Me.計算ルール設定Tp.Controls.Add(Me.計算ルールGb)
        Me.計算ルール設定Tp.Location = New System.Drawing.Point(4, 22)
        Me.計算ルール設定Tp.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.計算ルール設定Tp.Name = "計算ルール設定Tp"
        Me.計算ルール設定Tp.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.計算ルール設定Tp.Size = New System.Drawing.Size(744, 494)
        Me.計算ルール設定Tp.TabIndex = 1
        Me.計算ルール設定Tp.Text = "計算ルール変更"
        Me.計算ルール設定Tp.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 337)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(370, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Tera設定を含め5設定登録可能、過去の設定が再利用できます。（MyData）"
        '
        'MyData_Dgv
        '
        Me.MyData_Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MyData_Dgv.Location = New System.Drawing.Point(20, 181)
        Me.MyData_Dgv.Name = "MyData_Dgv"
        Me.MyData_Dgv.ReadOnly = True
        Me.MyData_Dgv.RowHeadersWidth = 62
        Me.MyData_Dgv.RowTemplate.Height = 21
        Me.MyData_Dgv.Size = New System.Drawing.Size(687, 150)
        Me.MyData_Dgv.TabIndex = 10
        '
        '計算ルールGb
        '
        Me.計算ルールGb.Controls.Add(Me.Label8)
        Me.計算ルールGb.Controls.Add(Me.Label7)
        Me.計算ルールGb.Controls.Add(Me.計算の設定値にするBt)
        Me.計算ルールGb.Controls.Add(Me.レコード空白Bt)
        Me.計算ルールGb.Controls.Add(Me.Label1)
        Me.計算ルールGb.Controls.Add(Me.変更追加Bt)
        Me.計算ルールGb.Controls.Add(Me.バラ出荷Cb)
        Me.計算ルールGb.Controls.Add(Me.ランクA2Tb)
        Me.計算ルールGb.Controls.Add(Me.連番Cb)
        Me.計算ルールGb.Controls.Add(Me.ランクA1Tb)
        Me.計算ルールGb.Controls.Add(Me.ケース出荷Cb)
        Me.計算ルールGb.Controls.Add(Me.設定日Tb)
        Me.計算ルールGb.Controls.Add(Me.ランクDTb)
        Me.計算ルールGb.Controls.Add(Me.ランクCTb)
        Me.計算ルールGb.Controls.Add(Me.ランクBTb)
        Me.計算ルールGb.Controls.Add(Me.設定者Tb)
        Me.計算ルールGb.Location = New System.Drawing.Point(20, 33)
        Me.計算ルールGb.Name = "計算ルールGb"
        Me.計算ルールGb.Size = New System.Drawing.Size(687, 106)
        Me.計算ルールGb.TabIndex = 9
        Me.計算ルールGb.TabStop = False
        Me.計算ルールGb.Text = "計算ルール"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(344, 23)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(222, 12)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = " ランクA1  ランクA2  ランクB  ランクC   ランクD"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(234, 23)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "ケース出荷   バラ出荷"
        '
        '計算の設定値にするBt
        '
        Me.計算の設定値にするBt.Location = New System.Drawing.Point(256, 73)
        Me.計算の設定値にするBt.Name = "計算の設定値にするBt"
        Me.計算の設定値にするBt.Size = New System.Drawing.Size(349, 23)
        Me.計算の設定値にするBt.TabIndex = 7
        Me.計算の設定値にするBt.Text = "計算の設定値にする()"
        Me.計算の設定値にするBt.UseVisualStyleBackColor = True
        '
        'レコード空白Bt
        '
        Me.レコード空白Bt.Location = New System.Drawing.Point(141, 72)
        Me.レコード空白Bt.Name = "レコード空白Bt"
        Me.レコード空白Bt.Size = New System.Drawing.Size(99, 23)
        Me.レコード空白Bt.TabIndex = 6
        Me.レコード空白Bt.Text = "設定を空白にする"
        Me.レコード空白Bt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "連番       設定者           設定日"
        '
        '変更追加Bt
        '
        Me.変更追加Bt.Location = New System.Drawing.Point(50, 73)
        Me.変更追加Bt.Name = "変更追加Bt"
        Me.変更追加Bt.Size = New System.Drawing.Size(75, 23)
        Me.変更追加Bt.TabIndex = 1
        Me.変更追加Bt.Text = "変更追加"
        Me.変更追加Bt.UseVisualStyleBackColor = True
        '
        'バラ出荷Cb
        '
        Me.バラ出荷Cb.FormattingEnabled = True
        Me.バラ出荷Cb.Items.AddRange(New Object() {"B行", "Bバ", "Bケ", "BPL", "B容", "B重"})
        Me.バラ出荷Cb.Location = New System.Drawing.Point(291, 39)
        Me.バラ出荷Cb.Name = "バラ出荷Cb"
        Me.バラ出荷Cb.Size = New System.Drawing.Size(42, 20)
        Me.バラ出荷Cb.TabIndex = 4
        Me.バラ出荷Cb.Text = "B行"
        '
        'ランクA2Tb
        '
        Me.ランクA2Tb.Location = New System.Drawing.Point(389, 40)
        Me.ランクA2Tb.Name = "ランクA2Tb"
        Me.ランクA2Tb.Size = New System.Drawing.Size(32, 19)
        Me.ランクA2Tb.TabIndex = 3
        Me.ランクA2Tb.Text = "20"
        Me.ランクA2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '連番Cb
        '
        Me.連番Cb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.連番Cb.FormattingEnabled = True
        Me.連番Cb.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.連番Cb.Location = New System.Drawing.Point(47, 40)
        Me.連番Cb.Name = "連番Cb"
        Me.連番Cb.Size = New System.Drawing.Size(40, 20)
        Me.連番Cb.TabIndex = 4
        Me.連番Cb.Text = "1"
        '
        'ランクA1Tb
        '
        Me.ランクA1Tb.Location = New System.Drawing.Point(347, 39)
        Me.ランクA1Tb.Name = "ランクA1Tb"
        Me.ランクA1Tb.Size = New System.Drawing.Size(32, 19)
        Me.ランクA1Tb.TabIndex = 3
        Me.ランクA1Tb.Text = "50"
        Me.ランクA1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ケース出荷Cb
        '
        Me.ケース出荷Cb.DropDownWidth = 42
        Me.ケース出荷Cb.FormattingEnabled = True
        Me.ケース出荷Cb.Items.AddRange(New Object() {"C行", "Cバ", "Cケ", "CPL", "C容", "C重"})
        Me.ケース出荷Cb.Location = New System.Drawing.Point(241, 39)
        Me.ケース出荷Cb.Name = "ケース出荷Cb"
        Me.ケース出荷Cb.Size = New System.Drawing.Size(42, 20)
        Me.ケース出荷Cb.TabIndex = 4
        Me.ケース出荷Cb.Text = "Cケ"
        '
        '設定日Tb
        '
        Me.設定日Tb.Location = New System.Drawing.Point(157, 39)
        Me.設定日Tb.Name = "設定日Tb"
        Me.設定日Tb.Size = New System.Drawing.Size(70, 19)
        Me.設定日Tb.TabIndex = 3
        Me.設定日Tb.Text = "2026/0215"
        '
        'ランクDTb
        '
        Me.ランクDTb.Location = New System.Drawing.Point(500, 40)
        Me.ランクDTb.Name = "ランクDTb"
        Me.ランクDTb.Size = New System.Drawing.Size(32, 19)
        Me.ランクDTb.TabIndex = 3
        Me.ランクDTb.Text = "5"
        Me.ランクDTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ランクCTb
        '
        Me.ランクCTb.Location = New System.Drawing.Point(460, 40)
        Me.ランクCTb.Name = "ランクCTb"
        Me.ランクCTb.Size = New System.Drawing.Size(32, 19)
        Me.ランクCTb.TabIndex = 3
        Me.ランクCTb.Text = "10"
        Me.ランクCTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ランクBTb
        '
        Me.ランクBTb.Location = New System.Drawing.Point(425, 40)
        Me.ランクBTb.Name = "ランクBTb"
        Me.ランクBTb.Size = New System.Drawing.Size(32, 19)
        Me.ランクBTb.TabIndex = 3
        Me.ランクBTb.Text = "15"
        Me.ランクBTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '設定者Tb
        '
        Me.設定者Tb.Location = New System.Drawing.Point(93, 39)
        Me.設定者Tb.Name = "設定者Tb"
        Me.設定者Tb.Size = New System.Drawing.Size(53, 19)
        Me.設定者Tb.TabIndex = 3
        Me.設定者Tb.Text = "Tera設定"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.バラ出荷Rb)
        Me.GroupBox2.Controls.Add(Me.ケース出荷Rb)
        Me.GroupBox2.Controls.Add(Me.全データRb)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(584, 36)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "グループ分けキー"
        '
        '全データRb
        '
        Me.全データRb.AutoSize = True
        Me.全データRb.Checked = True
        Me.全データRb.Location = New System.Drawing.Point(20, 14)
        Me.全データRb.Name = "全データRb"
        Me.全データRb.Size = New System.Drawing.Size(239, 16)
        Me.全データRb.TabIndex = 0
        Me.全データRb.TabStop = True
        Me.全データRb.Text = "全データ ＝ ケース出荷＋バラ出荷 (Kye=PL)"
        Me.全データRb.UseVisualStyleBackColor = True
        '
        'ケース出荷Rb
        '
        Me.ケース出荷Rb.AutoSize = True
        Me.ケース出荷Rb.Location = New System.Drawing.Point(273, 14)
        Me.ケース出荷Rb.Name = "ケース出荷Rb"
        Me.ケース出荷Rb.Size = New System.Drawing.Size(136, 16)
        Me.ケース出荷Rb.TabIndex = 1
        Me.ケース出荷Rb.TabStop = True
        Me.ケース出荷Rb.Text = "ケース出荷(Kye=ケース)"
        Me.ケース出荷Rb.UseVisualStyleBackColor = True
        '
        'バラ出荷Rb
        '
        Me.バラ出荷Rb.AutoSize = True
        Me.バラ出荷Rb.Location = New System.Drawing.Point(430, 14)
        Me.バラ出荷Rb.Name = "バラ出荷Rb"
        Me.バラ出荷Rb.Size = New System.Drawing.Size(122, 16)
        Me.バラ出荷Rb.TabIndex = 1
        Me.バラ出荷Rb.TabStop = True
        Me.バラ出荷Rb.Text = "バラ出荷(Kye=行数)"
        Me.バラ出荷Rb.UseVisualStyleBackColor = True
        '
        'E1A_データ前処理F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 563)
        Me.Controls.Add(Me.画面Ct)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.E1_閉じるBt)
        Me.Name = "E1A_データ前処理F"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EIQ_AIモデル前処理"
        Me.画面Ct.ResumeLayout(False)
        Me.作成開始Tp.ResumeLayout(False)
        Me.作成開始Tp.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.計算ルール設定Tp.ResumeLayout(False)
        Me.計算ルール設定Tp.PerformLayout()
        CType(Me.MyData_Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.計算ルールGb.ResumeLayout(False)
        Me.計算ルールGb.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents E1_閉じるBt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents 画面Ct As TabControl
    Friend WithEvents 作成開始Tp As TabPage
    Friend WithEvents Label9 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents S連番Tb As TextBox
    Friend WithEvents ユーザー設定Cb As RadioButton
    Friend WithEvents Tera設定Rb As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents SランクA2Tb As TextBox
    Friend WithEvents Sバラ出荷Tb As TextBox
    Friend WithEvents Sケース出荷Tb As TextBox
    Friend WithEvents SランクA1Tb As TextBox
    Friend WithEvents S設定日Tb As TextBox
    Friend WithEvents SランクDTb As TextBox
    Friend WithEvents SランクCTb As TextBox
    Friend WithEvents SランクBTb As TextBox
    Friend WithEvents S設定者Tb As TextBox
    Friend WithEvents メモ6Tb As TextBox
    Friend WithEvents 出荷データから作成開始Bt As Button
    Friend WithEvents メモ1Tb As TextBox
    Friend WithEvents メモ2Tb As TextBox
    Friend WithEvents メモ5Tb As TextBox
    Friend WithEvents メモ3Tb As TextBox
    Friend WithEvents メモ4Tb As TextBox
    Friend WithEvents 計算ルール設定Tp As TabPage
    Friend WithEvents Label2 As Label
    Friend WithEvents MyData_Dgv As DataGridView
    Friend WithEvents 計算ルールGb As GroupBox
    Friend WithEvents 計算の設定値にするBt As Button
    Friend WithEvents レコード空白Bt As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents 変更追加Bt As Button
    Friend WithEvents バラ出荷Cb As ComboBox
    Friend WithEvents ランクA2Tb As TextBox
    Friend WithEvents 連番Cb As ComboBox
    Friend WithEvents ランクA1Tb As TextBox
    Friend WithEvents ケース出荷Cb As ComboBox
    Friend WithEvents 設定日Tb As TextBox
    Friend WithEvents ランクDTb As TextBox
    Friend WithEvents ランクCTb As TextBox
    Friend WithEvents ランクBTb As TextBox
    Friend WithEvents 設定者Tb As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents 処理進度5完了Tb As TextBox
    Friend WithEvents 処理進度4Tb As TextBox
    Friend WithEvents 処理進度2Tb As TextBox
    Friend WithEvents 処理進度3Tb As TextBox
    Friend WithEvents 処理進度1Tb As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents 全データRb As RadioButton
    Friend WithEvents バラ出荷Rb As RadioButton
    Friend WithEvents ケース出荷Rb As RadioButton
End Class
