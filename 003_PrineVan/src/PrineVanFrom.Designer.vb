Partial Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------
    '  Windows フォーム デザイナーで必要です。
    '-----------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.学習済モデル読込Bt = New System.Windows.Forms.Button()
        Me.予測実行Bt = New System.Windows.Forms.Button()
        Me.結果エクスポートBt = New System.Windows.Forms.Button()
        Me.出荷先数Tb = New System.Windows.Forms.TextBox()
        Me.アイテム数Tb = New System.Windows.Forms.TextBox()
        Me.モデル状態Lb = New System.Windows.Forms.Label()
        Me.予測状態Lb = New System.Windows.Forms.Label()
        Me.AI予測データDgv = New System.Windows.Forms.DataGridView()
        Me.出荷先数Lb = New System.Windows.Forms.Label()
        Me.アイテム数Lb = New System.Windows.Forms.Label()
        Me.AI予測Tc = New System.Windows.Forms.TabControl()
        Me.AI予測EIQマトリクス表Tp = New System.Windows.Forms.TabPage()
        Me.AI予測と実計算比較移動Bt = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.予測計算1Gb = New System.Windows.Forms.GroupBox()
        Me.AI予測EIQマトリクス表Dgv = New System.Windows.Forms.DataGridView()
        Me.抽出E_DTb = New System.Windows.Forms.TextBox()
        Me.抽出I_DTb = New System.Windows.Forms.TextBox()
        Me.抽出E_計Tb = New System.Windows.Forms.TextBox()
        Me.抽出E_A1Tb = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.抽出E_CTb = New System.Windows.Forms.TextBox()
        Me.抽出I_計Tb = New System.Windows.Forms.TextBox()
        Me.抽出I_A2Tb = New System.Windows.Forms.TextBox()
        Me.抽出I_CTb = New System.Windows.Forms.TextBox()
        Me.表示チェック1Gb = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.抽出_出庫回数Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_バラRb = New System.Windows.Forms.RadioButton()
        Me.抽出_ケースRb = New System.Windows.Forms.RadioButton()
        Me.抽出_PLRb = New System.Windows.Forms.RadioButton()
        Me.抽出_容積Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_重量Rb = New System.Windows.Forms.RadioButton()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.抽出E_A2Tb = New System.Windows.Forms.TextBox()
        Me.抽出E_BTb = New System.Windows.Forms.TextBox()
        Me.抽出I_BTb = New System.Windows.Forms.TextBox()
        Me.抽出I_A1Tb = New System.Windows.Forms.TextBox()
        Me.EIQマトリクス表実行Bt = New System.Windows.Forms.Button()
        Me.AI予測従来計算Tp = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.従来計算Gb = New System.Windows.Forms.GroupBox()
        Me.AI予測従来計算出荷先Dgv = New System.Windows.Forms.DataGridView()
        Me.抽出_従来計算アイテムTb = New System.Windows.Forms.TextBox()
        Me.分析日L = New System.Windows.Forms.Label()
        Me.AI予測従来計算アイテムDgv = New System.Windows.Forms.DataGridView()
        Me.抽出_従来計算出荷先Tb = New System.Windows.Forms.TextBox()
        Me.閉じるBt = New System.Windows.Forms.Button()
        Me.PrineVan_Tc = New System.Windows.Forms.TabControl()
        Me.AI予測計算Tp = New System.Windows.Forms.TabPage()
        Me.AI予測と実計算比較Tp = New System.Windows.Forms.TabPage()
        Me.EI変更Bt = New System.Windows.Forms.Button()
        Me.比較開始Bt = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.誤差計算Gb = New System.Windows.Forms.GroupBox()
        Me.誤差Dgv = New System.Windows.Forms.DataGridView()
        Me.比_IAI_Tb = New System.Windows.Forms.TextBox()
        Me.比_ED_Tb = New System.Windows.Forms.TextBox()
        Me.比_IB_Tb = New System.Windows.Forms.TextBox()
        Me.比_ID_Tb = New System.Windows.Forms.TextBox()
        Me.比_EB_Tb = New System.Windows.Forms.TextBox()
        Me.比_EKK_Tb = New System.Windows.Forms.TextBox()
        Me.比_EA2_Tb = New System.Windows.Forms.TextBox()
        Me.比_EAI_Tb = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.比_IC_Tb = New System.Windows.Forms.TextBox()
        Me.比_EC_Tb = New System.Windows.Forms.TextBox()
        Me.比_IA2_Tb = New System.Windows.Forms.TextBox()
        Me.比_IKK_Tb = New System.Windows.Forms.TextBox()
        Me.実計算Gb = New System.Windows.Forms.GroupBox()
        Me.実計算Dgv = New System.Windows.Forms.DataGridView()
        Me.実_IAI_Tb = New System.Windows.Forms.TextBox()
        Me.実_ED_Tb = New System.Windows.Forms.TextBox()
        Me.実_IB_Tb = New System.Windows.Forms.TextBox()
        Me.実_ID_Tb = New System.Windows.Forms.TextBox()
        Me.実_EB_Tb = New System.Windows.Forms.TextBox()
        Me.実_EKK_Tb = New System.Windows.Forms.TextBox()
        Me.実_EA2_Tb = New System.Windows.Forms.TextBox()
        Me.実_EAI_Tb = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.実_IC_Tb = New System.Windows.Forms.TextBox()
        Me.実_EC_Tb = New System.Windows.Forms.TextBox()
        Me.実_IA2_Tb = New System.Windows.Forms.TextBox()
        Me.実_IKK_Tb = New System.Windows.Forms.TextBox()
        Me.予測計算2Gb = New System.Windows.Forms.GroupBox()
        Me.AI予測EIQマトリクス表_複写Dgv = New System.Windows.Forms.DataGridView()
        Me.AI_IAI_Tb = New System.Windows.Forms.TextBox()
        Me.AI_ED_Tb = New System.Windows.Forms.TextBox()
        Me.AI_IB_Tb = New System.Windows.Forms.TextBox()
        Me.AI_ID_Tb = New System.Windows.Forms.TextBox()
        Me.AI_EB_Tb = New System.Windows.Forms.TextBox()
        Me.AI_EKK_Tb = New System.Windows.Forms.TextBox()
        Me.AI_EA2_Tb = New System.Windows.Forms.TextBox()
        Me.AI_EAI_Tb = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.AI_IC_Tb = New System.Windows.Forms.TextBox()
        Me.AI_EC_Tb = New System.Windows.Forms.TextBox()
        Me.AI_IA2_Tb = New System.Windows.Forms.TextBox()
        Me.AI_IKK_Tb = New System.Windows.Forms.TextBox()
        Me.表示チェック2Gb = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.抽出_出庫回数2Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_バラ2Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_ケース2Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_PL2Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_容積2Rb = New System.Windows.Forms.RadioButton()
        Me.抽出_重量2Rb = New System.Windows.Forms.RadioButton()
        Me.出荷先数2Tb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.アイテム数2Tb = New System.Windows.Forms.TextBox()
        CType(Me.AI予測データDgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AI予測Tc.SuspendLayout()
        Me.AI予測EIQマトリクス表Tp.SuspendLayout()
        Me.予測計算1Gb.SuspendLayout()
        CType(Me.AI予測EIQマトリクス表Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.表示チェック1Gb.SuspendLayout()
        Me.AI予測従来計算Tp.SuspendLayout()
        Me.従来計算Gb.SuspendLayout()
        CType(Me.AI予測従来計算出荷先Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AI予測従来計算アイテムDgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrineVan_Tc.SuspendLayout()
        Me.AI予測計算Tp.SuspendLayout()
        Me.AI予測と実計算比較Tp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.誤差計算Gb.SuspendLayout()
        CType(Me.誤差Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.実計算Gb.SuspendLayout()
        CType(Me.実計算Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.予測計算2Gb.SuspendLayout()
        CType(Me.AI予測EIQマトリクス表_複写Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.表示チェック2Gb.SuspendLayout()
        Me.SuspendLayout()
        '
        '学習済モデル読込Bt
        '
        Me.学習済モデル読込Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.学習済モデル読込Bt.Location = New System.Drawing.Point(408, 42)
        Me.学習済モデル読込Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.学習済モデル読込Bt.Name = "学習済モデル読込Bt"
        Me.学習済モデル読込Bt.Size = New System.Drawing.Size(283, 52)
        Me.学習済モデル読込Bt.TabIndex = 0
        Me.学習済モデル読込Bt.Text = "学習済モデル 再読込"
        Me.学習済モデル読込Bt.UseVisualStyleBackColor = False
        '
        '予測実行Bt
        '
        Me.予測実行Bt.BackColor = System.Drawing.Color.LightGreen
        Me.予測実行Bt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.予測実行Bt.Location = New System.Drawing.Point(32, 201)
        Me.予測実行Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.予測実行Bt.Name = "予測実行Bt"
        Me.予測実行Bt.Size = New System.Drawing.Size(333, 46)
        Me.予測実行Bt.TabIndex = 1
        Me.予測実行Bt.Text = "AI予測 実行"
        Me.予測実行Bt.UseVisualStyleBackColor = False
        '
        '結果エクスポートBt
        '
        Me.結果エクスポートBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.結果エクスポートBt.Location = New System.Drawing.Point(408, 201)
        Me.結果エクスポートBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.結果エクスポートBt.Name = "結果エクスポートBt"
        Me.結果エクスポートBt.Size = New System.Drawing.Size(333, 39)
        Me.結果エクスポートBt.TabIndex = 2
        Me.結果エクスポートBt.Text = "結果をCSVに出力"
        Me.結果エクスポートBt.UseVisualStyleBackColor = False
        '
        '出荷先数Tb
        '
        Me.出荷先数Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.出荷先数Tb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.出荷先数Tb.Location = New System.Drawing.Point(202, 48)
        Me.出荷先数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.出荷先数Tb.Name = "出荷先数Tb"
        Me.出荷先数Tb.Size = New System.Drawing.Size(139, 31)
        Me.出荷先数Tb.TabIndex = 3
        Me.出荷先数Tb.Text = "777"
        Me.出荷先数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'アイテム数Tb
        '
        Me.アイテム数Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.アイテム数Tb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.アイテム数Tb.Location = New System.Drawing.Point(202, 98)
        Me.アイテム数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.アイテム数Tb.Name = "アイテム数Tb"
        Me.アイテム数Tb.Size = New System.Drawing.Size(139, 31)
        Me.アイテム数Tb.TabIndex = 4
        Me.アイテム数Tb.Text = "6891"
        Me.アイテム数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'モデル状態Lb
        '
        Me.モデル状態Lb.AutoSize = True
        Me.モデル状態Lb.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.モデル状態Lb.ForeColor = System.Drawing.Color.Blue
        Me.モデル状態Lb.Location = New System.Drawing.Point(488, 114)
        Me.モデル状態Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.モデル状態Lb.Name = "モデル状態Lb"
        Me.モデル状態Lb.Size = New System.Drawing.Size(126, 20)
        Me.モデル状態Lb.TabIndex = 5
        Me.モデル状態Lb.Text = "モデル: 未読込"
        '
        '予測状態Lb
        '
        Me.予測状態Lb.AutoSize = True
        Me.予測状態Lb.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.予測状態Lb.ForeColor = System.Drawing.Color.Gray
        Me.予測状態Lb.Location = New System.Drawing.Point(488, 152)
        Me.予測状態Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.予測状態Lb.Name = "予測状態Lb"
        Me.予測状態Lb.Size = New System.Drawing.Size(119, 20)
        Me.予測状態Lb.TabIndex = 6
        Me.予測状態Lb.Text = "予測: 未実行"
        '
        'AI予測データDgv
        '
        Me.AI予測データDgv.AllowUserToAddRows = False
        Me.AI予測データDgv.AllowUserToDeleteRows = False
        Me.AI予測データDgv.ColumnHeadersHeight = 34
        Me.AI予測データDgv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.AI予測データDgv.Location = New System.Drawing.Point(832, 42)
        Me.AI予測データDgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測データDgv.Name = "AI予測データDgv"
        Me.AI予測データDgv.ReadOnly = True
        Me.AI予測データDgv.RowHeadersWidth = 62
        Me.AI予測データDgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.AI予測データDgv.Size = New System.Drawing.Size(370, 340)
        Me.AI予測データDgv.TabIndex = 7
        '
        '出荷先数Lb
        '
        Me.出荷先数Lb.AutoSize = True
        Me.出荷先数Lb.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold)
        Me.出荷先数Lb.Location = New System.Drawing.Point(48, 57)
        Me.出荷先数Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.出荷先数Lb.Name = "出荷先数Lb"
        Me.出荷先数Lb.Size = New System.Drawing.Size(124, 20)
        Me.出荷先数Lb.TabIndex = 8
        Me.出荷先数Lb.Text = "出荷先数(E):"
        '
        'アイテム数Lb
        '
        Me.アイテム数Lb.AutoSize = True
        Me.アイテム数Lb.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold)
        Me.アイテム数Lb.Location = New System.Drawing.Point(40, 102)
        Me.アイテム数Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.アイテム数Lb.Name = "アイテム数Lb"
        Me.アイテム数Lb.Size = New System.Drawing.Size(119, 20)
        Me.アイテム数Lb.TabIndex = 9
        Me.アイテム数Lb.Text = "アイテム数:(I)"
        '
        'AI予測Tc
        '
        Me.AI予測Tc.Controls.Add(Me.AI予測EIQマトリクス表Tp)
        Me.AI予測Tc.Controls.Add(Me.AI予測従来計算Tp)
        Me.AI予測Tc.Location = New System.Drawing.Point(12, 6)
        Me.AI予測Tc.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測Tc.Name = "AI予測Tc"
        Me.AI予測Tc.SelectedIndex = 0
        Me.AI予測Tc.Size = New System.Drawing.Size(1300, 802)
        Me.AI予測Tc.TabIndex = 10
        '
        'AI予測EIQマトリクス表Tp
        '
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.AI予測と実計算比較移動Bt)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.Label3)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.Label1)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.予測計算1Gb)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.出荷先数Tb)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.アイテム数Lb)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.学習済モデル読込Bt)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.出荷先数Lb)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.EIQマトリクス表実行Bt)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.予測実行Bt)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.AI予測データDgv)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.結果エクスポートBt)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.予測状態Lb)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.アイテム数Tb)
        Me.AI予測EIQマトリクス表Tp.Controls.Add(Me.モデル状態Lb)
        Me.AI予測EIQマトリクス表Tp.Location = New System.Drawing.Point(4, 28)
        Me.AI予測EIQマトリクス表Tp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測EIQマトリクス表Tp.Name = "AI予測EIQマトリクス表Tp"
        Me.AI予測EIQマトリクス表Tp.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測EIQマトリクス表Tp.Size = New System.Drawing.Size(1292, 770)
        Me.AI予測EIQマトリクス表Tp.TabIndex = 0
        Me.AI予測EIQマトリクス表Tp.Text = "AI予測 EIQマトリクス表"
        Me.AI予測EIQマトリクス表Tp.UseVisualStyleBackColor = True
        '
        'AI予測と実計算比較移動Bt
        '
        Me.AI予測と実計算比較移動Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AI予測と実計算比較移動Bt.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AI予測と実計算比較移動Bt.Location = New System.Drawing.Point(408, 272)
        Me.AI予測と実計算比較移動Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測と実計算比較移動Bt.Name = "AI予測と実計算比較移動Bt"
        Me.AI予測と実計算比較移動Bt.Size = New System.Drawing.Size(333, 46)
        Me.AI予測と実計算比較移動Bt.TabIndex = 44
        Me.AI予測と実計算比較移動Bt.Text = "AI予測と実計算比較"
        Me.AI予測と実計算比較移動Bt.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(92, 147)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(246, 18)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "出荷先数 アイテム数の変更可能"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(838, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 18)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "AI予測データ"
        '
        '予測計算1Gb
        '
        Me.予測計算1Gb.Controls.Add(Me.AI予測EIQマトリクス表Dgv)
        Me.予測計算1Gb.Controls.Add(Me.抽出E_DTb)
        Me.予測計算1Gb.Controls.Add(Me.抽出I_DTb)
        Me.予測計算1Gb.Controls.Add(Me.抽出E_計Tb)
        Me.予測計算1Gb.Controls.Add(Me.抽出E_A1Tb)
        Me.予測計算1Gb.Controls.Add(Me.TextBox28)
        Me.予測計算1Gb.Controls.Add(Me.抽出E_CTb)
        Me.予測計算1Gb.Controls.Add(Me.抽出I_計Tb)
        Me.予測計算1Gb.Controls.Add(Me.抽出I_A2Tb)
        Me.予測計算1Gb.Controls.Add(Me.抽出I_CTb)
        Me.予測計算1Gb.Controls.Add(Me.表示チェック1Gb)
        Me.予測計算1Gb.Controls.Add(Me.TextBox22)
        Me.予測計算1Gb.Controls.Add(Me.抽出E_A2Tb)
        Me.予測計算1Gb.Controls.Add(Me.抽出E_BTb)
        Me.予測計算1Gb.Controls.Add(Me.抽出I_BTb)
        Me.予測計算1Gb.Controls.Add(Me.抽出I_A1Tb)
        Me.予測計算1Gb.Location = New System.Drawing.Point(32, 388)
        Me.予測計算1Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.予測計算1Gb.Name = "予測計算1Gb"
        Me.予測計算1Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.予測計算1Gb.Size = New System.Drawing.Size(1200, 360)
        Me.予測計算1Gb.TabIndex = 41
        Me.予測計算1Gb.TabStop = False
        Me.予測計算1Gb.Text = "AI予測による EIQマトリクス表  出荷データ無しで計算"
        '
        'AI予測EIQマトリクス表Dgv
        '
        Me.AI予測EIQマトリクス表Dgv.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AI予測EIQマトリクス表Dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.AI予測EIQマトリクス表Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AI予測EIQマトリクス表Dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.AI予測EIQマトリクス表Dgv.Location = New System.Drawing.Point(145, 124)
        Me.AI予測EIQマトリクス表Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測EIQマトリクス表Dgv.Name = "AI予測EIQマトリクス表Dgv"
        Me.AI予測EIQマトリクス表Dgv.ReadOnly = True
        Me.AI予測EIQマトリクス表Dgv.RowHeadersWidth = 62
        Me.AI予測EIQマトリクス表Dgv.RowTemplate.Height = 21
        Me.AI予測EIQマトリクス表Dgv.Size = New System.Drawing.Size(977, 224)
        Me.AI予測EIQマトリクス表Dgv.TabIndex = 25
        '
        '抽出E_DTb
        '
        Me.抽出E_DTb.Location = New System.Drawing.Point(27, 279)
        Me.抽出E_DTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出E_DTb.Name = "抽出E_DTb"
        Me.抽出E_DTb.ReadOnly = True
        Me.抽出E_DTb.Size = New System.Drawing.Size(104, 25)
        Me.抽出E_DTb.TabIndex = 38
        Me.抽出E_DTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出I_DTb
        '
        Me.抽出I_DTb.Location = New System.Drawing.Point(847, 90)
        Me.抽出I_DTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出I_DTb.Name = "抽出I_DTb"
        Me.抽出I_DTb.ReadOnly = True
        Me.抽出I_DTb.Size = New System.Drawing.Size(59, 25)
        Me.抽出I_DTb.TabIndex = 33
        Me.抽出I_DTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出E_計Tb
        '
        Me.抽出E_計Tb.Location = New System.Drawing.Point(28, 310)
        Me.抽出E_計Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出E_計Tb.Name = "抽出E_計Tb"
        Me.抽出E_計Tb.ReadOnly = True
        Me.抽出E_計Tb.Size = New System.Drawing.Size(104, 25)
        Me.抽出E_計Tb.TabIndex = 37
        Me.抽出E_計Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出E_A1Tb
        '
        Me.抽出E_A1Tb.Location = New System.Drawing.Point(27, 153)
        Me.抽出E_A1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出E_A1Tb.Name = "抽出E_A1Tb"
        Me.抽出E_A1Tb.ReadOnly = True
        Me.抽出E_A1Tb.Size = New System.Drawing.Size(104, 25)
        Me.抽出E_A1Tb.TabIndex = 39
        Me.抽出E_A1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(27, 122)
        Me.TextBox28.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.ReadOnly = True
        Me.TextBox28.Size = New System.Drawing.Size(106, 25)
        Me.TextBox28.TabIndex = 27
        Me.TextBox28.Text = "出荷先数"
        Me.TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '抽出E_CTb
        '
        Me.抽出E_CTb.Location = New System.Drawing.Point(27, 248)
        Me.抽出E_CTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出E_CTb.Name = "抽出E_CTb"
        Me.抽出E_CTb.ReadOnly = True
        Me.抽出E_CTb.Size = New System.Drawing.Size(104, 25)
        Me.抽出E_CTb.TabIndex = 36
        Me.抽出E_CTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出I_計Tb
        '
        Me.抽出I_計Tb.Location = New System.Drawing.Point(980, 90)
        Me.抽出I_計Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出I_計Tb.Name = "抽出I_計Tb"
        Me.抽出I_計Tb.ReadOnly = True
        Me.抽出I_計Tb.Size = New System.Drawing.Size(59, 25)
        Me.抽出I_計Tb.TabIndex = 28
        Me.抽出I_計Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出I_A2Tb
        '
        Me.抽出I_A2Tb.Location = New System.Drawing.Point(447, 90)
        Me.抽出I_A2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出I_A2Tb.Name = "抽出I_A2Tb"
        Me.抽出I_A2Tb.ReadOnly = True
        Me.抽出I_A2Tb.Size = New System.Drawing.Size(59, 25)
        Me.抽出I_A2Tb.TabIndex = 35
        Me.抽出I_A2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出I_CTb
        '
        Me.抽出I_CTb.Location = New System.Drawing.Point(713, 90)
        Me.抽出I_CTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出I_CTb.Name = "抽出I_CTb"
        Me.抽出I_CTb.ReadOnly = True
        Me.抽出I_CTb.Size = New System.Drawing.Size(59, 25)
        Me.抽出I_CTb.TabIndex = 29
        Me.抽出I_CTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '表示チェック1Gb
        '
        Me.表示チェック1Gb.Controls.Add(Me.Label34)
        Me.表示チェック1Gb.Controls.Add(Me.抽出_出庫回数Rb)
        Me.表示チェック1Gb.Controls.Add(Me.抽出_バラRb)
        Me.表示チェック1Gb.Controls.Add(Me.抽出_ケースRb)
        Me.表示チェック1Gb.Controls.Add(Me.抽出_PLRb)
        Me.表示チェック1Gb.Controls.Add(Me.抽出_容積Rb)
        Me.表示チェック1Gb.Controls.Add(Me.抽出_重量Rb)
        Me.表示チェック1Gb.Location = New System.Drawing.Point(170, 30)
        Me.表示チェック1Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.表示チェック1Gb.Name = "表示チェック1Gb"
        Me.表示チェック1Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.表示チェック1Gb.Size = New System.Drawing.Size(907, 46)
        Me.表示チェック1Gb.TabIndex = 40
        Me.表示チェック1Gb.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(20, 18)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(80, 18)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "表示単位"
        '
        '抽出_出庫回数Rb
        '
        Me.抽出_出庫回数Rb.AutoSize = True
        Me.抽出_出庫回数Rb.Checked = True
        Me.抽出_出庫回数Rb.Location = New System.Drawing.Point(152, 14)
        Me.抽出_出庫回数Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_出庫回数Rb.Name = "抽出_出庫回数Rb"
        Me.抽出_出庫回数Rb.Size = New System.Drawing.Size(105, 22)
        Me.抽出_出庫回数Rb.TabIndex = 11
        Me.抽出_出庫回数Rb.TabStop = True
        Me.抽出_出庫回数Rb.Text = "出庫回数"
        Me.抽出_出庫回数Rb.UseVisualStyleBackColor = True
        '
        '抽出_バラRb
        '
        Me.抽出_バラRb.AutoSize = True
        Me.抽出_バラRb.Location = New System.Drawing.Point(283, 14)
        Me.抽出_バラRb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_バラRb.Name = "抽出_バラRb"
        Me.抽出_バラRb.Size = New System.Drawing.Size(60, 22)
        Me.抽出_バラRb.TabIndex = 11
        Me.抽出_バラRb.Text = "バラ"
        Me.抽出_バラRb.UseVisualStyleBackColor = True
        '
        '抽出_ケースRb
        '
        Me.抽出_ケースRb.AutoSize = True
        Me.抽出_ケースRb.Location = New System.Drawing.Point(405, 14)
        Me.抽出_ケースRb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_ケースRb.Name = "抽出_ケースRb"
        Me.抽出_ケースRb.Size = New System.Drawing.Size(76, 22)
        Me.抽出_ケースRb.TabIndex = 11
        Me.抽出_ケースRb.Text = "ケース"
        Me.抽出_ケースRb.UseVisualStyleBackColor = True
        '
        '抽出_PLRb
        '
        Me.抽出_PLRb.AutoSize = True
        Me.抽出_PLRb.Location = New System.Drawing.Point(545, 14)
        Me.抽出_PLRb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_PLRb.Name = "抽出_PLRb"
        Me.抽出_PLRb.Size = New System.Drawing.Size(54, 22)
        Me.抽出_PLRb.TabIndex = 11
        Me.抽出_PLRb.Text = "PL"
        Me.抽出_PLRb.UseVisualStyleBackColor = True
        '
        '抽出_容積Rb
        '
        Me.抽出_容積Rb.AutoSize = True
        Me.抽出_容積Rb.Location = New System.Drawing.Point(658, 14)
        Me.抽出_容積Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_容積Rb.Name = "抽出_容積Rb"
        Me.抽出_容積Rb.Size = New System.Drawing.Size(69, 22)
        Me.抽出_容積Rb.TabIndex = 11
        Me.抽出_容積Rb.Text = "容積"
        Me.抽出_容積Rb.UseVisualStyleBackColor = True
        '
        '抽出_重量Rb
        '
        Me.抽出_重量Rb.AutoSize = True
        Me.抽出_重量Rb.Location = New System.Drawing.Point(790, 12)
        Me.抽出_重量Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_重量Rb.Name = "抽出_重量Rb"
        Me.抽出_重量Rb.Size = New System.Drawing.Size(69, 22)
        Me.抽出_重量Rb.TabIndex = 11
        Me.抽出_重量Rb.Text = "重量"
        Me.抽出_重量Rb.UseVisualStyleBackColor = True
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(170, 90)
        Me.TextBox22.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.ReadOnly = True
        Me.TextBox22.Size = New System.Drawing.Size(96, 25)
        Me.TextBox22.TabIndex = 30
        Me.TextBox22.Text = "アイテム数"
        '
        '抽出E_A2Tb
        '
        Me.抽出E_A2Tb.Location = New System.Drawing.Point(27, 184)
        Me.抽出E_A2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出E_A2Tb.Name = "抽出E_A2Tb"
        Me.抽出E_A2Tb.ReadOnly = True
        Me.抽出E_A2Tb.Size = New System.Drawing.Size(104, 25)
        Me.抽出E_A2Tb.TabIndex = 34
        Me.抽出E_A2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出E_BTb
        '
        Me.抽出E_BTb.Location = New System.Drawing.Point(27, 216)
        Me.抽出E_BTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出E_BTb.Name = "抽出E_BTb"
        Me.抽出E_BTb.ReadOnly = True
        Me.抽出E_BTb.Size = New System.Drawing.Size(104, 25)
        Me.抽出E_BTb.TabIndex = 31
        Me.抽出E_BTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出I_BTb
        '
        Me.抽出I_BTb.Location = New System.Drawing.Point(580, 90)
        Me.抽出I_BTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出I_BTb.Name = "抽出I_BTb"
        Me.抽出I_BTb.ReadOnly = True
        Me.抽出I_BTb.Size = New System.Drawing.Size(59, 25)
        Me.抽出I_BTb.TabIndex = 26
        Me.抽出I_BTb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '抽出I_A1Tb
        '
        Me.抽出I_A1Tb.Location = New System.Drawing.Point(313, 90)
        Me.抽出I_A1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出I_A1Tb.Name = "抽出I_A1Tb"
        Me.抽出I_A1Tb.ReadOnly = True
        Me.抽出I_A1Tb.Size = New System.Drawing.Size(59, 25)
        Me.抽出I_A1Tb.TabIndex = 32
        Me.抽出I_A1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EIQマトリクス表実行Bt
        '
        Me.EIQマトリクス表実行Bt.BackColor = System.Drawing.Color.LightGreen
        Me.EIQマトリクス表実行Bt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.EIQマトリクス表実行Bt.Location = New System.Drawing.Point(32, 270)
        Me.EIQマトリクス表実行Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.EIQマトリクス表実行Bt.Name = "EIQマトリクス表実行Bt"
        Me.EIQマトリクス表実行Bt.Size = New System.Drawing.Size(333, 46)
        Me.EIQマトリクス表実行Bt.TabIndex = 1
        Me.EIQマトリクス表実行Bt.Text = "EIQマトリクス表 実行"
        Me.EIQマトリクス表実行Bt.UseVisualStyleBackColor = False
        '
        'AI予測従来計算Tp
        '
        Me.AI予測従来計算Tp.Controls.Add(Me.Label2)
        Me.AI予測従来計算Tp.Controls.Add(Me.従来計算Gb)
        Me.AI予測従来計算Tp.Location = New System.Drawing.Point(4, 28)
        Me.AI予測従来計算Tp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測従来計算Tp.Name = "AI予測従来計算Tp"
        Me.AI予測従来計算Tp.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測従来計算Tp.Size = New System.Drawing.Size(1292, 770)
        Me.AI予測従来計算Tp.TabIndex = 1
        Me.AI予測従来計算Tp.Text = "AI予測 従来計算"
        Me.AI予測従来計算Tp.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 18)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "AI予測より得られた"
        '
        '従来計算Gb
        '
        Me.従来計算Gb.BackColor = System.Drawing.Color.SkyBlue
        Me.従来計算Gb.Controls.Add(Me.AI予測従来計算出荷先Dgv)
        Me.従来計算Gb.Controls.Add(Me.抽出_従来計算アイテムTb)
        Me.従来計算Gb.Controls.Add(Me.分析日L)
        Me.従来計算Gb.Controls.Add(Me.AI予測従来計算アイテムDgv)
        Me.従来計算Gb.Controls.Add(Me.抽出_従来計算出荷先Tb)
        Me.従来計算Gb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.従来計算Gb.Location = New System.Drawing.Point(10, 54)
        Me.従来計算Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.従来計算Gb.Name = "従来計算Gb"
        Me.従来計算Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.従来計算Gb.Size = New System.Drawing.Size(1267, 716)
        Me.従来計算Gb.TabIndex = 48
        Me.従来計算Gb.TabStop = False
        Me.従来計算Gb.Text = "従来計算（ABC分析応用）"
        '
        'AI予測従来計算出荷先Dgv
        '
        Me.AI予測従来計算出荷先Dgv.BackgroundColor = System.Drawing.Color.DarkGray
        Me.AI予測従来計算出荷先Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AI予測従来計算出荷先Dgv.Location = New System.Drawing.Point(20, 66)
        Me.AI予測従来計算出荷先Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測従来計算出荷先Dgv.Name = "AI予測従来計算出荷先Dgv"
        Me.AI予測従来計算出荷先Dgv.ReadOnly = True
        Me.AI予測従来計算出荷先Dgv.RowHeadersWidth = 62
        Me.AI予測従来計算出荷先Dgv.RowTemplate.Height = 21
        Me.AI予測従来計算出荷先Dgv.Size = New System.Drawing.Size(1237, 278)
        Me.AI予測従来計算出荷先Dgv.TabIndex = 27
        '
        '抽出_従来計算アイテムTb
        '
        Me.抽出_従来計算アイテムTb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.抽出_従来計算アイテムTb.Location = New System.Drawing.Point(23, 384)
        Me.抽出_従来計算アイテムTb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_従来計算アイテムTb.Name = "抽出_従来計算アイテムTb"
        Me.抽出_従来計算アイテムTb.ReadOnly = True
        Me.抽出_従来計算アイテムTb.Size = New System.Drawing.Size(251, 25)
        Me.抽出_従来計算アイテムTb.TabIndex = 28
        Me.抽出_従来計算アイテムTb.Text = "アイテム集計"
        '
        '分析日L
        '
        Me.分析日L.AutoSize = True
        Me.分析日L.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.分析日L.Location = New System.Drawing.Point(568, 33)
        Me.分析日L.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.分析日L.Name = "分析日L"
        Me.分析日L.Size = New System.Drawing.Size(75, 18)
        Me.分析日L.TabIndex = 5
        Me.分析日L.Text = "分析日："
        '
        'AI予測従来計算アイテムDgv
        '
        Me.AI予測従来計算アイテムDgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AI予測従来計算アイテムDgv.Location = New System.Drawing.Point(20, 414)
        Me.AI予測従来計算アイテムDgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測従来計算アイテムDgv.Name = "AI予測従来計算アイテムDgv"
        Me.AI予測従来計算アイテムDgv.ReadOnly = True
        Me.AI予測従来計算アイテムDgv.RowHeadersWidth = 62
        Me.AI予測従来計算アイテムDgv.RowTemplate.Height = 21
        Me.AI予測従来計算アイテムDgv.Size = New System.Drawing.Size(1237, 278)
        Me.AI予測従来計算アイテムDgv.TabIndex = 26
        '
        '抽出_従来計算出荷先Tb
        '
        Me.抽出_従来計算出荷先Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.抽出_従来計算出荷先Tb.Location = New System.Drawing.Point(20, 28)
        Me.抽出_従来計算出荷先Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_従来計算出荷先Tb.Name = "抽出_従来計算出荷先Tb"
        Me.抽出_従来計算出荷先Tb.ReadOnly = True
        Me.抽出_従来計算出荷先Tb.Size = New System.Drawing.Size(254, 25)
        Me.抽出_従来計算出荷先Tb.TabIndex = 29
        Me.抽出_従来計算出荷先Tb.Text = "出荷先集計"
        '
        '閉じるBt
        '
        Me.閉じるBt.BackColor = System.Drawing.Color.LightGreen
        Me.閉じるBt.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.閉じるBt.Location = New System.Drawing.Point(115, 858)
        Me.閉じるBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.閉じるBt.Name = "閉じるBt"
        Me.閉じるBt.Size = New System.Drawing.Size(333, 39)
        Me.閉じるBt.TabIndex = 1
        Me.閉じるBt.Text = "閉じる"
        Me.閉じるBt.UseVisualStyleBackColor = False
        '
        'PrineVan_Tc
        '
        Me.PrineVan_Tc.Controls.Add(Me.AI予測計算Tp)
        Me.PrineVan_Tc.Controls.Add(Me.AI予測と実計算比較Tp)
        Me.PrineVan_Tc.Location = New System.Drawing.Point(8, 3)
        Me.PrineVan_Tc.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PrineVan_Tc.Name = "PrineVan_Tc"
        Me.PrineVan_Tc.SelectedIndex = 0
        Me.PrineVan_Tc.Size = New System.Drawing.Size(1317, 846)
        Me.PrineVan_Tc.TabIndex = 44
        '
        'AI予測計算Tp
        '
        Me.AI予測計算Tp.Controls.Add(Me.AI予測Tc)
        Me.AI予測計算Tp.Location = New System.Drawing.Point(4, 28)
        Me.AI予測計算Tp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測計算Tp.Name = "AI予測計算Tp"
        Me.AI予測計算Tp.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測計算Tp.Size = New System.Drawing.Size(1309, 814)
        Me.AI予測計算Tp.TabIndex = 0
        Me.AI予測計算Tp.Text = "AI予測計算"
        Me.AI予測計算Tp.UseVisualStyleBackColor = True
        '
        'AI予測と実計算比較Tp
        '
        Me.AI予測と実計算比較Tp.Controls.Add(Me.EI変更Bt)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.比較開始Bt)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.Panel1)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.表示チェック2Gb)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.出荷先数2Tb)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.Label4)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.Label5)
        Me.AI予測と実計算比較Tp.Controls.Add(Me.アイテム数2Tb)
        Me.AI予測と実計算比較Tp.Location = New System.Drawing.Point(4, 28)
        Me.AI予測と実計算比較Tp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測と実計算比較Tp.Name = "AI予測と実計算比較Tp"
        Me.AI予測と実計算比較Tp.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測と実計算比較Tp.Size = New System.Drawing.Size(1309, 814)
        Me.AI予測と実計算比較Tp.TabIndex = 1
        Me.AI予測と実計算比較Tp.Text = "AI予測と実計算比較"
        Me.AI予測と実計算比較Tp.UseVisualStyleBackColor = True
        '
        'EI変更Bt
        '
        Me.EI変更Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EI変更Bt.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EI変更Bt.Location = New System.Drawing.Point(1007, 58)
        Me.EI変更Bt.Name = "EI変更Bt"
        Me.EI変更Bt.Size = New System.Drawing.Size(253, 38)
        Me.EI変更Bt.TabIndex = 61
        Me.EI変更Bt.Text = "E・I 変更"
        Me.EI変更Bt.UseVisualStyleBackColor = False
        '
        '比較開始Bt
        '
        Me.比較開始Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.比較開始Bt.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.比較開始Bt.Location = New System.Drawing.Point(1007, 8)
        Me.比較開始Bt.Name = "比較開始Bt"
        Me.比較開始Bt.Size = New System.Drawing.Size(253, 38)
        Me.比較開始Bt.TabIndex = 60
        Me.比較開始Bt.Text = "比較開始"
        Me.比較開始Bt.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.誤差計算Gb)
        Me.Panel1.Controls.Add(Me.実計算Gb)
        Me.Panel1.Controls.Add(Me.予測計算2Gb)
        Me.Panel1.Location = New System.Drawing.Point(12, 108)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1282, 690)
        Me.Panel1.TabIndex = 59
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1002, 326)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(155, 18)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "実計算値が正です。"
        '
        '誤差計算Gb
        '
        Me.誤差計算Gb.Controls.Add(Me.誤差Dgv)
        Me.誤差計算Gb.Controls.Add(Me.比_IAI_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_ED_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_IB_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_ID_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_EB_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_EKK_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_EA2_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_EAI_Tb)
        Me.誤差計算Gb.Controls.Add(Me.TextBox41)
        Me.誤差計算Gb.Controls.Add(Me.TextBox42)
        Me.誤差計算Gb.Controls.Add(Me.比_IC_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_EC_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_IA2_Tb)
        Me.誤差計算Gb.Controls.Add(Me.比_IKK_Tb)
        Me.誤差計算Gb.Location = New System.Drawing.Point(28, 660)
        Me.誤差計算Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.誤差計算Gb.Name = "誤差計算Gb"
        Me.誤差計算Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.誤差計算Gb.Size = New System.Drawing.Size(1192, 306)
        Me.誤差計算Gb.TabIndex = 59
        Me.誤差計算Gb.TabStop = False
        Me.誤差計算Gb.Text = "誤差％（予測値/実計算値）"
        '
        '誤差Dgv
        '
        Me.誤差Dgv.AllowUserToAddRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.誤差Dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.誤差Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.誤差Dgv.DefaultCellStyle = DataGridViewCellStyle4
        Me.誤差Dgv.Location = New System.Drawing.Point(152, 58)
        Me.誤差Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.誤差Dgv.Name = "誤差Dgv"
        Me.誤差Dgv.ReadOnly = True
        Me.誤差Dgv.RowHeadersWidth = 62
        Me.誤差Dgv.RowTemplate.Height = 21
        Me.誤差Dgv.Size = New System.Drawing.Size(1030, 224)
        Me.誤差Dgv.TabIndex = 42
        '
        '比_IAI_Tb
        '
        Me.比_IAI_Tb.Location = New System.Drawing.Point(320, 24)
        Me.比_IAI_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_IAI_Tb.Name = "比_IAI_Tb"
        Me.比_IAI_Tb.ReadOnly = True
        Me.比_IAI_Tb.Size = New System.Drawing.Size(59, 25)
        Me.比_IAI_Tb.TabIndex = 49
        Me.比_IAI_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_ED_Tb
        '
        Me.比_ED_Tb.Location = New System.Drawing.Point(33, 213)
        Me.比_ED_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_ED_Tb.Name = "比_ED_Tb"
        Me.比_ED_Tb.ReadOnly = True
        Me.比_ED_Tb.Size = New System.Drawing.Size(104, 25)
        Me.比_ED_Tb.TabIndex = 55
        Me.比_ED_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_IB_Tb
        '
        Me.比_IB_Tb.Location = New System.Drawing.Point(587, 24)
        Me.比_IB_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_IB_Tb.Name = "比_IB_Tb"
        Me.比_IB_Tb.ReadOnly = True
        Me.比_IB_Tb.Size = New System.Drawing.Size(59, 25)
        Me.比_IB_Tb.TabIndex = 43
        Me.比_IB_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_ID_Tb
        '
        Me.比_ID_Tb.Location = New System.Drawing.Point(853, 24)
        Me.比_ID_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_ID_Tb.Name = "比_ID_Tb"
        Me.比_ID_Tb.ReadOnly = True
        Me.比_ID_Tb.Size = New System.Drawing.Size(59, 25)
        Me.比_ID_Tb.TabIndex = 50
        Me.比_ID_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_EB_Tb
        '
        Me.比_EB_Tb.Location = New System.Drawing.Point(33, 150)
        Me.比_EB_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_EB_Tb.Name = "比_EB_Tb"
        Me.比_EB_Tb.ReadOnly = True
        Me.比_EB_Tb.Size = New System.Drawing.Size(104, 25)
        Me.比_EB_Tb.TabIndex = 48
        Me.比_EB_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_EKK_Tb
        '
        Me.比_EKK_Tb.Location = New System.Drawing.Point(35, 244)
        Me.比_EKK_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_EKK_Tb.Name = "比_EKK_Tb"
        Me.比_EKK_Tb.ReadOnly = True
        Me.比_EKK_Tb.Size = New System.Drawing.Size(104, 25)
        Me.比_EKK_Tb.TabIndex = 54
        Me.比_EKK_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_EA2_Tb
        '
        Me.比_EA2_Tb.Location = New System.Drawing.Point(33, 118)
        Me.比_EA2_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_EA2_Tb.Name = "比_EA2_Tb"
        Me.比_EA2_Tb.ReadOnly = True
        Me.比_EA2_Tb.Size = New System.Drawing.Size(104, 25)
        Me.比_EA2_Tb.TabIndex = 51
        Me.比_EA2_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_EAI_Tb
        '
        Me.比_EAI_Tb.Location = New System.Drawing.Point(33, 87)
        Me.比_EAI_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_EAI_Tb.Name = "比_EAI_Tb"
        Me.比_EAI_Tb.ReadOnly = True
        Me.比_EAI_Tb.Size = New System.Drawing.Size(104, 25)
        Me.比_EAI_Tb.TabIndex = 56
        Me.比_EAI_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(177, 24)
        Me.TextBox41.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.ReadOnly = True
        Me.TextBox41.Size = New System.Drawing.Size(96, 25)
        Me.TextBox41.TabIndex = 47
        Me.TextBox41.Text = "アイテム数"
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(33, 56)
        Me.TextBox42.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.ReadOnly = True
        Me.TextBox42.Size = New System.Drawing.Size(106, 25)
        Me.TextBox42.TabIndex = 44
        Me.TextBox42.Text = "出荷先数"
        Me.TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '比_IC_Tb
        '
        Me.比_IC_Tb.Location = New System.Drawing.Point(720, 24)
        Me.比_IC_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_IC_Tb.Name = "比_IC_Tb"
        Me.比_IC_Tb.ReadOnly = True
        Me.比_IC_Tb.Size = New System.Drawing.Size(59, 25)
        Me.比_IC_Tb.TabIndex = 46
        Me.比_IC_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_EC_Tb
        '
        Me.比_EC_Tb.Location = New System.Drawing.Point(33, 182)
        Me.比_EC_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_EC_Tb.Name = "比_EC_Tb"
        Me.比_EC_Tb.ReadOnly = True
        Me.比_EC_Tb.Size = New System.Drawing.Size(104, 25)
        Me.比_EC_Tb.TabIndex = 53
        Me.比_EC_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_IA2_Tb
        '
        Me.比_IA2_Tb.Location = New System.Drawing.Point(453, 24)
        Me.比_IA2_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_IA2_Tb.Name = "比_IA2_Tb"
        Me.比_IA2_Tb.ReadOnly = True
        Me.比_IA2_Tb.Size = New System.Drawing.Size(59, 25)
        Me.比_IA2_Tb.TabIndex = 52
        Me.比_IA2_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '比_IKK_Tb
        '
        Me.比_IKK_Tb.Location = New System.Drawing.Point(987, 24)
        Me.比_IKK_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.比_IKK_Tb.Name = "比_IKK_Tb"
        Me.比_IKK_Tb.ReadOnly = True
        Me.比_IKK_Tb.Size = New System.Drawing.Size(59, 25)
        Me.比_IKK_Tb.TabIndex = 45
        Me.比_IKK_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実計算Gb
        '
        Me.実計算Gb.Controls.Add(Me.実計算Dgv)
        Me.実計算Gb.Controls.Add(Me.実_IAI_Tb)
        Me.実計算Gb.Controls.Add(Me.実_ED_Tb)
        Me.実計算Gb.Controls.Add(Me.実_IB_Tb)
        Me.実計算Gb.Controls.Add(Me.実_ID_Tb)
        Me.実計算Gb.Controls.Add(Me.実_EB_Tb)
        Me.実計算Gb.Controls.Add(Me.実_EKK_Tb)
        Me.実計算Gb.Controls.Add(Me.実_EA2_Tb)
        Me.実計算Gb.Controls.Add(Me.実_EAI_Tb)
        Me.実計算Gb.Controls.Add(Me.TextBox26)
        Me.実計算Gb.Controls.Add(Me.TextBox27)
        Me.実計算Gb.Controls.Add(Me.実_IC_Tb)
        Me.実計算Gb.Controls.Add(Me.実_EC_Tb)
        Me.実計算Gb.Controls.Add(Me.実_IA2_Tb)
        Me.実計算Gb.Controls.Add(Me.実_IKK_Tb)
        Me.実計算Gb.Location = New System.Drawing.Point(28, 345)
        Me.実計算Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実計算Gb.Name = "実計算Gb"
        Me.実計算Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実計算Gb.Size = New System.Drawing.Size(1192, 306)
        Me.実計算Gb.TabIndex = 58
        Me.実計算Gb.TabStop = False
        Me.実計算Gb.Text = "実計算値"
        '
        '実計算Dgv
        '
        Me.実計算Dgv.AllowUserToAddRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.実計算Dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.実計算Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.実計算Dgv.DefaultCellStyle = DataGridViewCellStyle6
        Me.実計算Dgv.Location = New System.Drawing.Point(152, 58)
        Me.実計算Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実計算Dgv.Name = "実計算Dgv"
        Me.実計算Dgv.ReadOnly = True
        Me.実計算Dgv.RowHeadersWidth = 62
        Me.実計算Dgv.RowTemplate.Height = 21
        Me.実計算Dgv.Size = New System.Drawing.Size(988, 224)
        Me.実計算Dgv.TabIndex = 42
        '
        '実_IAI_Tb
        '
        Me.実_IAI_Tb.Location = New System.Drawing.Point(330, 24)
        Me.実_IAI_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_IAI_Tb.Name = "実_IAI_Tb"
        Me.実_IAI_Tb.ReadOnly = True
        Me.実_IAI_Tb.Size = New System.Drawing.Size(59, 25)
        Me.実_IAI_Tb.TabIndex = 49
        Me.実_IAI_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_ED_Tb
        '
        Me.実_ED_Tb.Location = New System.Drawing.Point(33, 219)
        Me.実_ED_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_ED_Tb.Name = "実_ED_Tb"
        Me.実_ED_Tb.ReadOnly = True
        Me.実_ED_Tb.Size = New System.Drawing.Size(104, 25)
        Me.実_ED_Tb.TabIndex = 55
        Me.実_ED_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_IB_Tb
        '
        Me.実_IB_Tb.Location = New System.Drawing.Point(613, 24)
        Me.実_IB_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_IB_Tb.Name = "実_IB_Tb"
        Me.実_IB_Tb.ReadOnly = True
        Me.実_IB_Tb.Size = New System.Drawing.Size(59, 25)
        Me.実_IB_Tb.TabIndex = 43
        Me.実_IB_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_ID_Tb
        '
        Me.実_ID_Tb.Location = New System.Drawing.Point(897, 24)
        Me.実_ID_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_ID_Tb.Name = "実_ID_Tb"
        Me.実_ID_Tb.ReadOnly = True
        Me.実_ID_Tb.Size = New System.Drawing.Size(59, 25)
        Me.実_ID_Tb.TabIndex = 50
        Me.実_ID_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_EB_Tb
        '
        Me.実_EB_Tb.Location = New System.Drawing.Point(33, 156)
        Me.実_EB_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_EB_Tb.Name = "実_EB_Tb"
        Me.実_EB_Tb.ReadOnly = True
        Me.実_EB_Tb.Size = New System.Drawing.Size(104, 25)
        Me.実_EB_Tb.TabIndex = 48
        Me.実_EB_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_EKK_Tb
        '
        Me.実_EKK_Tb.Location = New System.Drawing.Point(35, 250)
        Me.実_EKK_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_EKK_Tb.Name = "実_EKK_Tb"
        Me.実_EKK_Tb.ReadOnly = True
        Me.実_EKK_Tb.Size = New System.Drawing.Size(104, 25)
        Me.実_EKK_Tb.TabIndex = 54
        Me.実_EKK_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_EA2_Tb
        '
        Me.実_EA2_Tb.Location = New System.Drawing.Point(33, 124)
        Me.実_EA2_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_EA2_Tb.Name = "実_EA2_Tb"
        Me.実_EA2_Tb.ReadOnly = True
        Me.実_EA2_Tb.Size = New System.Drawing.Size(104, 25)
        Me.実_EA2_Tb.TabIndex = 51
        Me.実_EA2_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_EAI_Tb
        '
        Me.実_EAI_Tb.Location = New System.Drawing.Point(33, 93)
        Me.実_EAI_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_EAI_Tb.Name = "実_EAI_Tb"
        Me.実_EAI_Tb.ReadOnly = True
        Me.実_EAI_Tb.Size = New System.Drawing.Size(104, 25)
        Me.実_EAI_Tb.TabIndex = 56
        Me.実_EAI_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(177, 24)
        Me.TextBox26.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.ReadOnly = True
        Me.TextBox26.Size = New System.Drawing.Size(96, 25)
        Me.TextBox26.TabIndex = 47
        Me.TextBox26.Text = "アイテム数"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(33, 56)
        Me.TextBox27.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.ReadOnly = True
        Me.TextBox27.Size = New System.Drawing.Size(106, 25)
        Me.TextBox27.TabIndex = 44
        Me.TextBox27.Text = "出荷先数"
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '実_IC_Tb
        '
        Me.実_IC_Tb.Location = New System.Drawing.Point(755, 24)
        Me.実_IC_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_IC_Tb.Name = "実_IC_Tb"
        Me.実_IC_Tb.ReadOnly = True
        Me.実_IC_Tb.Size = New System.Drawing.Size(59, 25)
        Me.実_IC_Tb.TabIndex = 46
        Me.実_IC_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_EC_Tb
        '
        Me.実_EC_Tb.Location = New System.Drawing.Point(33, 188)
        Me.実_EC_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_EC_Tb.Name = "実_EC_Tb"
        Me.実_EC_Tb.ReadOnly = True
        Me.実_EC_Tb.Size = New System.Drawing.Size(104, 25)
        Me.実_EC_Tb.TabIndex = 53
        Me.実_EC_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_IA2_Tb
        '
        Me.実_IA2_Tb.Location = New System.Drawing.Point(472, 24)
        Me.実_IA2_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_IA2_Tb.Name = "実_IA2_Tb"
        Me.実_IA2_Tb.ReadOnly = True
        Me.実_IA2_Tb.Size = New System.Drawing.Size(59, 25)
        Me.実_IA2_Tb.TabIndex = 52
        Me.実_IA2_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '実_IKK_Tb
        '
        Me.実_IKK_Tb.Location = New System.Drawing.Point(1038, 24)
        Me.実_IKK_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.実_IKK_Tb.Name = "実_IKK_Tb"
        Me.実_IKK_Tb.ReadOnly = True
        Me.実_IKK_Tb.Size = New System.Drawing.Size(59, 25)
        Me.実_IKK_Tb.TabIndex = 45
        Me.実_IKK_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '予測計算2Gb
        '
        Me.予測計算2Gb.Controls.Add(Me.AI予測EIQマトリクス表_複写Dgv)
        Me.予測計算2Gb.Controls.Add(Me.AI_IAI_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_ED_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_IB_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_ID_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_EB_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_EKK_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_EA2_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_EAI_Tb)
        Me.予測計算2Gb.Controls.Add(Me.TextBox12)
        Me.予測計算2Gb.Controls.Add(Me.TextBox7)
        Me.予測計算2Gb.Controls.Add(Me.AI_IC_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_EC_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_IA2_Tb)
        Me.予測計算2Gb.Controls.Add(Me.AI_IKK_Tb)
        Me.予測計算2Gb.Location = New System.Drawing.Point(28, 16)
        Me.予測計算2Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.予測計算2Gb.Name = "予測計算2Gb"
        Me.予測計算2Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.予測計算2Gb.Size = New System.Drawing.Size(1192, 306)
        Me.予測計算2Gb.TabIndex = 57
        Me.予測計算2Gb.TabStop = False
        Me.予測計算2Gb.Text = "AI予測値"
        '
        'AI予測EIQマトリクス表_複写Dgv
        '
        Me.AI予測EIQマトリクス表_複写Dgv.AllowUserToAddRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AI予測EIQマトリクス表_複写Dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.AI予測EIQマトリクス表_複写Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AI予測EIQマトリクス表_複写Dgv.DefaultCellStyle = DataGridViewCellStyle8
        Me.AI予測EIQマトリクス表_複写Dgv.Location = New System.Drawing.Point(152, 58)
        Me.AI予測EIQマトリクス表_複写Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI予測EIQマトリクス表_複写Dgv.Name = "AI予測EIQマトリクス表_複写Dgv"
        Me.AI予測EIQマトリクス表_複写Dgv.ReadOnly = True
        Me.AI予測EIQマトリクス表_複写Dgv.RowHeadersWidth = 62
        Me.AI予測EIQマトリクス表_複写Dgv.RowTemplate.Height = 21
        Me.AI予測EIQマトリクス表_複写Dgv.Size = New System.Drawing.Size(988, 224)
        Me.AI予測EIQマトリクス表_複写Dgv.TabIndex = 42
        '
        'AI_IAI_Tb
        '
        Me.AI_IAI_Tb.Location = New System.Drawing.Point(330, 24)
        Me.AI_IAI_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_IAI_Tb.Name = "AI_IAI_Tb"
        Me.AI_IAI_Tb.ReadOnly = True
        Me.AI_IAI_Tb.Size = New System.Drawing.Size(59, 25)
        Me.AI_IAI_Tb.TabIndex = 49
        Me.AI_IAI_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_ED_Tb
        '
        Me.AI_ED_Tb.Location = New System.Drawing.Point(33, 220)
        Me.AI_ED_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_ED_Tb.Name = "AI_ED_Tb"
        Me.AI_ED_Tb.ReadOnly = True
        Me.AI_ED_Tb.Size = New System.Drawing.Size(104, 25)
        Me.AI_ED_Tb.TabIndex = 55
        Me.AI_ED_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_IB_Tb
        '
        Me.AI_IB_Tb.Location = New System.Drawing.Point(613, 26)
        Me.AI_IB_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_IB_Tb.Name = "AI_IB_Tb"
        Me.AI_IB_Tb.ReadOnly = True
        Me.AI_IB_Tb.Size = New System.Drawing.Size(59, 25)
        Me.AI_IB_Tb.TabIndex = 43
        Me.AI_IB_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_ID_Tb
        '
        Me.AI_ID_Tb.Location = New System.Drawing.Point(897, 24)
        Me.AI_ID_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_ID_Tb.Name = "AI_ID_Tb"
        Me.AI_ID_Tb.ReadOnly = True
        Me.AI_ID_Tb.Size = New System.Drawing.Size(59, 25)
        Me.AI_ID_Tb.TabIndex = 50
        Me.AI_ID_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_EB_Tb
        '
        Me.AI_EB_Tb.Location = New System.Drawing.Point(33, 158)
        Me.AI_EB_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_EB_Tb.Name = "AI_EB_Tb"
        Me.AI_EB_Tb.ReadOnly = True
        Me.AI_EB_Tb.Size = New System.Drawing.Size(104, 25)
        Me.AI_EB_Tb.TabIndex = 48
        Me.AI_EB_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_EKK_Tb
        '
        Me.AI_EKK_Tb.Location = New System.Drawing.Point(35, 252)
        Me.AI_EKK_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_EKK_Tb.Name = "AI_EKK_Tb"
        Me.AI_EKK_Tb.ReadOnly = True
        Me.AI_EKK_Tb.Size = New System.Drawing.Size(104, 25)
        Me.AI_EKK_Tb.TabIndex = 54
        Me.AI_EKK_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_EA2_Tb
        '
        Me.AI_EA2_Tb.Location = New System.Drawing.Point(33, 126)
        Me.AI_EA2_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_EA2_Tb.Name = "AI_EA2_Tb"
        Me.AI_EA2_Tb.ReadOnly = True
        Me.AI_EA2_Tb.Size = New System.Drawing.Size(104, 25)
        Me.AI_EA2_Tb.TabIndex = 51
        Me.AI_EA2_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_EAI_Tb
        '
        Me.AI_EAI_Tb.Location = New System.Drawing.Point(33, 94)
        Me.AI_EAI_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_EAI_Tb.Name = "AI_EAI_Tb"
        Me.AI_EAI_Tb.ReadOnly = True
        Me.AI_EAI_Tb.Size = New System.Drawing.Size(104, 25)
        Me.AI_EAI_Tb.TabIndex = 56
        Me.AI_EAI_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(177, 24)
        Me.TextBox12.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(96, 25)
        Me.TextBox12.TabIndex = 47
        Me.TextBox12.Text = "アイテム数"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(33, 56)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(106, 25)
        Me.TextBox7.TabIndex = 44
        Me.TextBox7.Text = "出荷先数"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AI_IC_Tb
        '
        Me.AI_IC_Tb.Location = New System.Drawing.Point(755, 24)
        Me.AI_IC_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_IC_Tb.Name = "AI_IC_Tb"
        Me.AI_IC_Tb.ReadOnly = True
        Me.AI_IC_Tb.Size = New System.Drawing.Size(59, 25)
        Me.AI_IC_Tb.TabIndex = 46
        Me.AI_IC_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_EC_Tb
        '
        Me.AI_EC_Tb.Location = New System.Drawing.Point(33, 189)
        Me.AI_EC_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_EC_Tb.Name = "AI_EC_Tb"
        Me.AI_EC_Tb.ReadOnly = True
        Me.AI_EC_Tb.Size = New System.Drawing.Size(104, 25)
        Me.AI_EC_Tb.TabIndex = 53
        Me.AI_EC_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_IA2_Tb
        '
        Me.AI_IA2_Tb.Location = New System.Drawing.Point(472, 24)
        Me.AI_IA2_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_IA2_Tb.Name = "AI_IA2_Tb"
        Me.AI_IA2_Tb.ReadOnly = True
        Me.AI_IA2_Tb.Size = New System.Drawing.Size(59, 25)
        Me.AI_IA2_Tb.TabIndex = 52
        Me.AI_IA2_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AI_IKK_Tb
        '
        Me.AI_IKK_Tb.Location = New System.Drawing.Point(1038, 24)
        Me.AI_IKK_Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.AI_IKK_Tb.Name = "AI_IKK_Tb"
        Me.AI_IKK_Tb.ReadOnly = True
        Me.AI_IKK_Tb.Size = New System.Drawing.Size(59, 25)
        Me.AI_IKK_Tb.TabIndex = 45
        Me.AI_IKK_Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '表示チェック2Gb
        '
        Me.表示チェック2Gb.Controls.Add(Me.Label6)
        Me.表示チェック2Gb.Controls.Add(Me.抽出_出庫回数2Rb)
        Me.表示チェック2Gb.Controls.Add(Me.抽出_バラ2Rb)
        Me.表示チェック2Gb.Controls.Add(Me.抽出_ケース2Rb)
        Me.表示チェック2Gb.Controls.Add(Me.抽出_PL2Rb)
        Me.表示チェック2Gb.Controls.Add(Me.抽出_容積2Rb)
        Me.表示チェック2Gb.Controls.Add(Me.抽出_重量2Rb)
        Me.表示チェック2Gb.Location = New System.Drawing.Point(40, 50)
        Me.表示チェック2Gb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.表示チェック2Gb.Name = "表示チェック2Gb"
        Me.表示チェック2Gb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.表示チェック2Gb.Size = New System.Drawing.Size(907, 46)
        Me.表示チェック2Gb.TabIndex = 41
        Me.表示チェック2Gb.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 18)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 18)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "表示単位"
        '
        '抽出_出庫回数2Rb
        '
        Me.抽出_出庫回数2Rb.AutoSize = True
        Me.抽出_出庫回数2Rb.Checked = True
        Me.抽出_出庫回数2Rb.Location = New System.Drawing.Point(152, 14)
        Me.抽出_出庫回数2Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_出庫回数2Rb.Name = "抽出_出庫回数2Rb"
        Me.抽出_出庫回数2Rb.Size = New System.Drawing.Size(105, 22)
        Me.抽出_出庫回数2Rb.TabIndex = 11
        Me.抽出_出庫回数2Rb.TabStop = True
        Me.抽出_出庫回数2Rb.Text = "出庫回数"
        Me.抽出_出庫回数2Rb.UseVisualStyleBackColor = True
        '
        '抽出_バラ2Rb
        '
        Me.抽出_バラ2Rb.AutoSize = True
        Me.抽出_バラ2Rb.Location = New System.Drawing.Point(283, 14)
        Me.抽出_バラ2Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_バラ2Rb.Name = "抽出_バラ2Rb"
        Me.抽出_バラ2Rb.Size = New System.Drawing.Size(60, 22)
        Me.抽出_バラ2Rb.TabIndex = 11
        Me.抽出_バラ2Rb.Text = "バラ"
        Me.抽出_バラ2Rb.UseVisualStyleBackColor = True
        '
        '抽出_ケース2Rb
        '
        Me.抽出_ケース2Rb.AutoSize = True
        Me.抽出_ケース2Rb.Location = New System.Drawing.Point(405, 14)
        Me.抽出_ケース2Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_ケース2Rb.Name = "抽出_ケース2Rb"
        Me.抽出_ケース2Rb.Size = New System.Drawing.Size(76, 22)
        Me.抽出_ケース2Rb.TabIndex = 11
        Me.抽出_ケース2Rb.Text = "ケース"
        Me.抽出_ケース2Rb.UseVisualStyleBackColor = True
        '
        '抽出_PL2Rb
        '
        Me.抽出_PL2Rb.AutoSize = True
        Me.抽出_PL2Rb.Location = New System.Drawing.Point(545, 14)
        Me.抽出_PL2Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_PL2Rb.Name = "抽出_PL2Rb"
        Me.抽出_PL2Rb.Size = New System.Drawing.Size(54, 22)
        Me.抽出_PL2Rb.TabIndex = 11
        Me.抽出_PL2Rb.Text = "PL"
        Me.抽出_PL2Rb.UseVisualStyleBackColor = True
        '
        '抽出_容積2Rb
        '
        Me.抽出_容積2Rb.AutoSize = True
        Me.抽出_容積2Rb.Location = New System.Drawing.Point(658, 14)
        Me.抽出_容積2Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_容積2Rb.Name = "抽出_容積2Rb"
        Me.抽出_容積2Rb.Size = New System.Drawing.Size(69, 22)
        Me.抽出_容積2Rb.TabIndex = 11
        Me.抽出_容積2Rb.Text = "容積"
        Me.抽出_容積2Rb.UseVisualStyleBackColor = True
        '
        '抽出_重量2Rb
        '
        Me.抽出_重量2Rb.AutoSize = True
        Me.抽出_重量2Rb.Location = New System.Drawing.Point(790, 12)
        Me.抽出_重量2Rb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.抽出_重量2Rb.Name = "抽出_重量2Rb"
        Me.抽出_重量2Rb.Size = New System.Drawing.Size(69, 22)
        Me.抽出_重量2Rb.TabIndex = 11
        Me.抽出_重量2Rb.Text = "重量"
        Me.抽出_重量2Rb.UseVisualStyleBackColor = True
        '
        '出荷先数2Tb
        '
        Me.出荷先数2Tb.BackColor = System.Drawing.SystemColors.Control
        Me.出荷先数2Tb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.出荷先数2Tb.Location = New System.Drawing.Point(177, 9)
        Me.出荷先数2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.出荷先数2Tb.Name = "出荷先数2Tb"
        Me.出荷先数2Tb.ReadOnly = True
        Me.出荷先数2Tb.Size = New System.Drawing.Size(106, 31)
        Me.出荷先数2Tb.TabIndex = 10
        Me.出荷先数2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(358, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 20)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "アイテム数(I):"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(35, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 20)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "出荷先数(E):"
        '
        'アイテム数2Tb
        '
        Me.アイテム数2Tb.BackColor = System.Drawing.SystemColors.Control
        Me.アイテム数2Tb.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.アイテム数2Tb.Location = New System.Drawing.Point(498, 9)
        Me.アイテム数2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.アイテム数2Tb.Name = "アイテム数2Tb"
        Me.アイテム数2Tb.ReadOnly = True
        Me.アイテム数2Tb.Size = New System.Drawing.Size(106, 31)
        Me.アイテム数2Tb.TabIndex = 11
        Me.アイテム数2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrineVanFrom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1333, 900)
        Me.Controls.Add(Me.PrineVan_Tc)
        Me.Controls.Add(Me.閉じるBt)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "PrineVanFrom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrineVan - 出荷予測システム"
        CType(Me.AI予測データDgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AI予測Tc.ResumeLayout(False)
        Me.AI予測EIQマトリクス表Tp.ResumeLayout(False)
        Me.AI予測EIQマトリクス表Tp.PerformLayout()
        Me.予測計算1Gb.ResumeLayout(False)
        Me.予測計算1Gb.PerformLayout()
        CType(Me.AI予測EIQマトリクス表Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.表示チェック1Gb.ResumeLayout(False)
        Me.表示チェック1Gb.PerformLayout()
        Me.AI予測従来計算Tp.ResumeLayout(False)
        Me.AI予測従来計算Tp.PerformLayout()
        Me.従来計算Gb.ResumeLayout(False)
        Me.従来計算Gb.PerformLayout()
        CType(Me.AI予測従来計算出荷先Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AI予測従来計算アイテムDgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrineVan_Tc.ResumeLayout(False)
        Me.AI予測計算Tp.ResumeLayout(False)
        Me.AI予測と実計算比較Tp.ResumeLayout(False)
        Me.AI予測と実計算比較Tp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.誤差計算Gb.ResumeLayout(False)
        Me.誤差計算Gb.PerformLayout()
        CType(Me.誤差Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.実計算Gb.ResumeLayout(False)
        Me.実計算Gb.PerformLayout()
        CType(Me.実計算Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.予測計算2Gb.ResumeLayout(False)
        Me.予測計算2Gb.PerformLayout()
        CType(Me.AI予測EIQマトリクス表_複写Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.表示チェック2Gb.ResumeLayout(False)
        Me.表示チェック2Gb.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
