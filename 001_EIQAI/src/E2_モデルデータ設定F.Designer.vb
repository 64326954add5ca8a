<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class E2_モデルデータ設定F
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.components = New System.ComponentModel.Container()
        Me.モデル作成Tc = New System.Windows.Forms.TabControl()
        Me.規模計算用モデル作成Tp = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.計算条件2再計算Bt = New System.Windows.Forms.Button()
        Me.計算条件1再計算Bt = New System.Windows.Forms.Button()
        Me.Iレコードピッチ1Tb = New System.Windows.Forms.TextBox()
        Me.Iレコードピッチ2Tb = New System.Windows.Forms.TextBox()
        Me.Eレコードピッチ1Tb = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.全計算回数1Tb = New System.Windows.Forms.TextBox()
        Me.Eレコードピッチ2Tb = New System.Windows.Forms.TextBox()
        Me.I計算回数1Tb = New System.Windows.Forms.TextBox()
        Me.計算条件2Rb = New System.Windows.Forms.RadioButton()
        Me.E計算回数1Tb = New System.Windows.Forms.TextBox()
        Me.全計算回数2Tb = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.I計算回数2Tb = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.E計算回数2Tb = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.計算条件1Rb = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.計算条件3Rb = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.バラ単位出荷Rb = New System.Windows.Forms.RadioButton()
        Me.全出荷Rb = New System.Windows.Forms.RadioButton()
        Me.ケース単位出荷Rb = New System.Windows.Forms.RadioButton()
        Me.EIQgb = New System.Windows.Forms.GroupBox()
        Me.キーLabel = New System.Windows.Forms.Label()
        Me.ベースE数Tb = New System.Windows.Forms.TextBox()
        Me.ベースキー数Tb = New System.Windows.Forms.TextBox()
        Me.出荷先数Label = New System.Windows.Forms.Label()
        Me.アイテム数Label = New System.Windows.Forms.Label()
        Me.ベースI数Tb = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Min出荷先数Tb = New System.Windows.Forms.TextBox()
        Me.IMin比率Tb = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.EMin比率Tb = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Minアイテム数Tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.モデルデータ初期化Bt = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Max出荷先数Tb = New System.Windows.Forms.TextBox()
        Me.IMax比率Tb = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.EMax比率Tb = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Maxアイテム数Tb = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.進行状況2Tb = New System.Windows.Forms.TextBox()
        Me.進行状況1Tb = New System.Windows.Forms.TextBox()
        Me.T250_進行Dgv = New System.Windows.Forms.DataGridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.E2_閉じるBt = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.著作L = New System.Windows.Forms.Label()
        Me.モデル作成Tc.SuspendLayout()
        Me.規模計算用モデル作成Tp.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.EIQgb.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.T250_進行Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'モデル作成Tc
        '
        Me.モデル作成Tc.Controls.Add(Me.規模計算用モデル作成Tp)
        Me.モデル作成Tc.Controls.Add(Me.TabPage1)
        Me.モデル作成Tc.Location = New System.Drawing.Point(7, 9)
        Me.モデル作成Tc.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.モデル作成Tc.Name = "モデル作成Tc"
        Me.モデル作成Tc.SelectedIndex = 0
        Me.モデル作成Tc.Size = New System.Drawing.Size(1292, 788)
        Me.モデル作成Tc.TabIndex = 1
        '
        '規模計算用モデル作成Tp
        '
        Me.規模計算用モデル作成Tp.Controls.Add(Me.GroupBox4)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.Label1)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.GroupBox3)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.EIQgb)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.GroupBox1)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.モデルデータ初期化Bt)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.GroupBox2)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.Label22)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.進行状況2Tb)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.進行状況1Tb)
        Me.規模計算用モデル作成Tp.Controls.Add(Me.T250_進行Dgv)
        Me.規模計算用モデル作成Tp.Location = New System.Drawing.Point(4, 28)
        Me.規模計算用モデル作成Tp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.規模計算用モデル作成Tp.Name = "規模計算用モデル作成Tp"
        Me.規模計算用モデル作成Tp.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.規模計算用モデル作成Tp.Size = New System.Drawing.Size(1284, 756)
        Me.規模計算用モデル作成Tp.TabIndex = 1
        Me.規模計算用モデル作成Tp.Text = "物流機器規模計算用EIQマトリクス表モデル作成"
        Me.規模計算用モデル作成Tp.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.計算条件2再計算Bt)
        Me.GroupBox4.Controls.Add(Me.計算条件1再計算Bt)
        Me.GroupBox4.Controls.Add(Me.Iレコードピッチ1Tb)
        Me.GroupBox4.Controls.Add(Me.Iレコードピッチ2Tb)
        Me.GroupBox4.Controls.Add(Me.Eレコードピッチ1Tb)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.全計算回数1Tb)
        Me.GroupBox4.Controls.Add(Me.Eレコードピッチ2Tb)
        Me.GroupBox4.Controls.Add(Me.I計算回数1Tb)
        Me.GroupBox4.Controls.Add(Me.計算条件2Rb)
        Me.GroupBox4.Controls.Add(Me.E計算回数1Tb)
        Me.GroupBox4.Controls.Add(Me.全計算回数2Tb)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.I計算回数2Tb)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.E計算回数2Tb)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.計算条件1Rb)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.計算条件3Rb)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Location = New System.Drawing.Point(40, 217)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(1201, 193)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(84, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(519, 18)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "注：この計算は時間がかかります。  全計算回数が300以内に庁瀬下さい"
        '
        '計算条件2再計算Bt
        '
        Me.計算条件2再計算Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.計算条件2再計算Bt.Location = New System.Drawing.Point(748, 124)
        Me.計算条件2再計算Bt.Name = "計算条件2再計算Bt"
        Me.計算条件2再計算Bt.Size = New System.Drawing.Size(75, 36)
        Me.計算条件2再計算Bt.TabIndex = 20
        Me.計算条件2再計算Bt.Text = "再計算"
        Me.計算条件2再計算Bt.UseVisualStyleBackColor = False
        '
        '計算条件1再計算Bt
        '
        Me.計算条件1再計算Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.計算条件1再計算Bt.Location = New System.Drawing.Point(288, 120)
        Me.計算条件1再計算Bt.Name = "計算条件1再計算Bt"
        Me.計算条件1再計算Bt.Size = New System.Drawing.Size(75, 36)
        Me.計算条件1再計算Bt.TabIndex = 20
        Me.計算条件1再計算Bt.Text = "再計算"
        Me.計算条件1再計算Bt.UseVisualStyleBackColor = False
        '
        'Iレコードピッチ1Tb
        '
        Me.Iレコードピッチ1Tb.BackColor = System.Drawing.SystemColors.Control
        Me.Iレコードピッチ1Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Iレコードピッチ1Tb.Location = New System.Drawing.Point(405, 93)
        Me.Iレコードピッチ1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Iレコードピッチ1Tb.Name = "Iレコードピッチ1Tb"
        Me.Iレコードピッチ1Tb.ReadOnly = True
        Me.Iレコードピッチ1Tb.Size = New System.Drawing.Size(47, 25)
        Me.Iレコードピッチ1Tb.TabIndex = 10
        Me.Iレコードピッチ1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Iレコードピッチ2Tb
        '
        Me.Iレコードピッチ2Tb.BackColor = System.Drawing.SystemColors.Control
        Me.Iレコードピッチ2Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Iレコードピッチ2Tb.Location = New System.Drawing.Point(854, 93)
        Me.Iレコードピッチ2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Iレコードピッチ2Tb.Name = "Iレコードピッチ2Tb"
        Me.Iレコードピッチ2Tb.ReadOnly = True
        Me.Iレコードピッチ2Tb.Size = New System.Drawing.Size(47, 25)
        Me.Iレコードピッチ2Tb.TabIndex = 10
        Me.Iレコードピッチ2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Eレコードピッチ1Tb
        '
        Me.Eレコードピッチ1Tb.BackColor = System.Drawing.SystemColors.Control
        Me.Eレコードピッチ1Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Eレコードピッチ1Tb.Location = New System.Drawing.Point(405, 59)
        Me.Eレコードピッチ1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Eレコードピッチ1Tb.Name = "Eレコードピッチ1Tb"
        Me.Eレコードピッチ1Tb.ReadOnly = True
        Me.Eレコードピッチ1Tb.Size = New System.Drawing.Size(47, 25)
        Me.Eレコードピッチ1Tb.TabIndex = 10
        Me.Eレコードピッチ1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(1032, 89)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(17, 18)
        Me.Label30.TabIndex = 19
        Me.Label30.Text = "+"
        '
        '全計算回数1Tb
        '
        Me.全計算回数1Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.全計算回数1Tb.Location = New System.Drawing.Point(160, 124)
        Me.全計算回数1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.全計算回数1Tb.Name = "全計算回数1Tb"
        Me.全計算回数1Tb.ReadOnly = True
        Me.全計算回数1Tb.Size = New System.Drawing.Size(90, 27)
        Me.全計算回数1Tb.TabIndex = 16
        Me.全計算回数1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Eレコードピッチ2Tb
        '
        Me.Eレコードピッチ2Tb.BackColor = System.Drawing.SystemColors.Control
        Me.Eレコードピッチ2Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Eレコードピッチ2Tb.Location = New System.Drawing.Point(854, 59)
        Me.Eレコードピッチ2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Eレコードピッチ2Tb.Name = "Eレコードピッチ2Tb"
        Me.Eレコードピッチ2Tb.ReadOnly = True
        Me.Eレコードピッチ2Tb.Size = New System.Drawing.Size(47, 25)
        Me.Eレコードピッチ2Tb.TabIndex = 10
        Me.Eレコードピッチ2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'I計算回数1Tb
        '
        Me.I計算回数1Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.I計算回数1Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.I計算回数1Tb.Location = New System.Drawing.Point(161, 89)
        Me.I計算回数1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.I計算回数1Tb.Name = "I計算回数1Tb"
        Me.I計算回数1Tb.Size = New System.Drawing.Size(90, 27)
        Me.I計算回数1Tb.TabIndex = 16
        Me.I計算回数1Tb.Text = "3"
        Me.I計算回数1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '計算条件2Rb
        '
        Me.計算条件2Rb.AutoSize = True
        Me.計算条件2Rb.Location = New System.Drawing.Point(483, 20)
        Me.計算条件2Rb.Name = "計算条件2Rb"
        Me.計算条件2Rb.Size = New System.Drawing.Size(242, 22)
        Me.計算条件2Rb.TabIndex = 17
        Me.計算条件2Rb.TabStop = True
        Me.計算条件2Rb.Text = "計算条件 2 (変則比例計算)"
        Me.計算条件2Rb.UseVisualStyleBackColor = True
        '
        'E計算回数1Tb
        '
        Me.E計算回数1Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E計算回数1Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E計算回数1Tb.Location = New System.Drawing.Point(161, 55)
        Me.E計算回数1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E計算回数1Tb.Name = "E計算回数1Tb"
        Me.E計算回数1Tb.Size = New System.Drawing.Size(90, 27)
        Me.E計算回数1Tb.TabIndex = 16
        Me.E計算回数1Tb.Tag = ""
        Me.E計算回数1Tb.Text = "3"
        Me.E計算回数1Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '全計算回数2Tb
        '
        Me.全計算回数2Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.全計算回数2Tb.Location = New System.Drawing.Point(609, 124)
        Me.全計算回数2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.全計算回数2Tb.Name = "全計算回数2Tb"
        Me.全計算回数2Tb.ReadOnly = True
        Me.全計算回数2Tb.Size = New System.Drawing.Size(90, 27)
        Me.全計算回数2Tb.TabIndex = 16
        Me.全計算回数2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(45, 129)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(98, 18)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "全計算回数"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(999, 123)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(94, 18)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "計算条件 2"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(54, 93)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(89, 18)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "I 計算回数"
        '
        'I計算回数2Tb
        '
        Me.I計算回数2Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.I計算回数2Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.I計算回数2Tb.Location = New System.Drawing.Point(610, 89)
        Me.I計算回数2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.I計算回数2Tb.Name = "I計算回数2Tb"
        Me.I計算回数2Tb.Size = New System.Drawing.Size(90, 27)
        Me.I計算回数2Tb.TabIndex = 16
        Me.I計算回数2Tb.Text = "5"
        Me.I計算回数2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(267, 98)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(118, 18)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = " I  レコードピッチ"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(999, 58)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(94, 18)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "計算条件 1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(48, 59)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(0, 18)
        Me.Label20.TabIndex = 15
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(271, 64)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(114, 18)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "E レコードピッチ"
        '
        'E計算回数2Tb
        '
        Me.E計算回数2Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E計算回数2Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E計算回数2Tb.Location = New System.Drawing.Point(610, 55)
        Me.E計算回数2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E計算回数2Tb.Name = "E計算回数2Tb"
        Me.E計算回数2Tb.Size = New System.Drawing.Size(90, 27)
        Me.E計算回数2Tb.TabIndex = 16
        Me.E計算回数2Tb.Tag = ""
        Me.E計算回数2Tb.Text = "3"
        Me.E計算回数2Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(494, 129)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(98, 18)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "全計算回数"
        '
        '計算条件1Rb
        '
        Me.計算条件1Rb.AutoSize = True
        Me.計算条件1Rb.Checked = True
        Me.計算条件1Rb.Location = New System.Drawing.Point(28, 19)
        Me.計算条件1Rb.Name = "計算条件1Rb"
        Me.計算条件1Rb.Size = New System.Drawing.Size(206, 22)
        Me.計算条件1Rb.TabIndex = 17
        Me.計算条件1Rb.TabStop = True
        Me.計算条件1Rb.Text = "計算条件 1 (比例計算)"
        Me.計算条件1Rb.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(503, 93)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 18)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "I 計算回数"
        '
        '計算条件3Rb
        '
        Me.計算条件3Rb.AutoSize = True
        Me.計算条件3Rb.Location = New System.Drawing.Point(960, 19)
        Me.計算条件3Rb.Name = "計算条件3Rb"
        Me.計算条件3Rb.Size = New System.Drawing.Size(119, 22)
        Me.計算条件3Rb.TabIndex = 17
        Me.計算条件3Rb.Text = "計算条件 3"
        Me.計算条件3Rb.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(716, 98)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(118, 18)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = " I  レコードピッチ"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(497, 59)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(95, 18)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "E 計算回数"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(720, 64)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(114, 18)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "E レコードピッチ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(785, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(235, 18)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "** 現バージョンは全出荷に固定"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.バラ単位出荷Rb)
        Me.GroupBox3.Controls.Add(Me.全出荷Rb)
        Me.GroupBox3.Controls.Add(Me.ケース単位出荷Rb)
        Me.GroupBox3.Location = New System.Drawing.Point(39, 14)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(737, 38)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(19, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 18)
        Me.Label32.TabIndex = 25
        Me.Label32.Text = "計算範囲"
        '
        'バラ単位出荷Rb
        '
        Me.バラ単位出荷Rb.AutoSize = True
        Me.バラ単位出荷Rb.Location = New System.Drawing.Point(289, 9)
        Me.バラ単位出荷Rb.Name = "バラ単位出荷Rb"
        Me.バラ単位出荷Rb.Size = New System.Drawing.Size(132, 22)
        Me.バラ単位出荷Rb.TabIndex = 24
        Me.バラ単位出荷Rb.Text = "バラ単位出荷"
        Me.バラ単位出荷Rb.UseVisualStyleBackColor = True
        '
        '全出荷Rb
        '
        Me.全出荷Rb.AutoSize = True
        Me.全出荷Rb.Checked = True
        Me.全出荷Rb.Location = New System.Drawing.Point(449, 8)
        Me.全出荷Rb.Name = "全出荷Rb"
        Me.全出荷Rb.Size = New System.Drawing.Size(265, 22)
        Me.全出荷Rb.TabIndex = 24
        Me.全出荷Rb.TabStop = True
        Me.全出荷Rb.Text = "全出荷（バラ＋ケース単位出荷）"
        Me.全出荷Rb.UseVisualStyleBackColor = True
        '
        'ケース単位出荷Rb
        '
        Me.ケース単位出荷Rb.AutoSize = True
        Me.ケース単位出荷Rb.Location = New System.Drawing.Point(120, 8)
        Me.ケース単位出荷Rb.Name = "ケース単位出荷Rb"
        Me.ケース単位出荷Rb.Size = New System.Drawing.Size(148, 22)
        Me.ケース単位出荷Rb.TabIndex = 24
        Me.ケース単位出荷Rb.Text = "ケース単位出荷"
        Me.ケース単位出荷Rb.UseVisualStyleBackColor = True
        '
        'EIQgb
        '
        Me.EIQgb.Controls.Add(Me.キーLabel)
        Me.EIQgb.Controls.Add(Me.ベースE数Tb)
        Me.EIQgb.Controls.Add(Me.ベースキー数Tb)
        Me.EIQgb.Controls.Add(Me.出荷先数Label)
        Me.EIQgb.Controls.Add(Me.アイテム数Label)
        Me.EIQgb.Controls.Add(Me.ベースI数Tb)
        Me.EIQgb.Location = New System.Drawing.Point(39, 69)
        Me.EIQgb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.EIQgb.Name = "EIQgb"
        Me.EIQgb.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.EIQgb.Size = New System.Drawing.Size(295, 136)
        Me.EIQgb.TabIndex = 8
        Me.EIQgb.TabStop = False
        Me.EIQgb.Text = "ベース版出荷データ_EIQ"
        Me.ToolTip1.SetToolTip(Me.EIQgb, "「ベース版出荷データ」とは、計算の元となっている「出荷データ」")
        '
        'キーLabel
        '
        Me.キーLabel.AutoSize = True
        Me.キーLabel.Location = New System.Drawing.Point(79, 107)
        Me.キーLabel.Name = "キーLabel"
        Me.キーLabel.Size = New System.Drawing.Size(58, 18)
        Me.キーLabel.TabIndex = 3
        Me.キーLabel.Text = "Label1"
        '
        'ベースE数Tb
        '
        Me.ベースE数Tb.BackColor = System.Drawing.Color.LightGreen
        Me.ベースE数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ベースE数Tb.Location = New System.Drawing.Point(178, 27)
        Me.ベースE数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.ベースE数Tb.Name = "ベースE数Tb"
        Me.ベースE数Tb.ReadOnly = True
        Me.ベースE数Tb.Size = New System.Drawing.Size(92, 25)
        Me.ベースE数Tb.TabIndex = 1
        Me.ベースE数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ベースキー数Tb
        '
        Me.ベースキー数Tb.BackColor = System.Drawing.Color.Thistle
        Me.ベースキー数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ベースキー数Tb.Location = New System.Drawing.Point(177, 100)
        Me.ベースキー数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.ベースキー数Tb.Name = "ベースキー数Tb"
        Me.ベースキー数Tb.ReadOnly = True
        Me.ベースキー数Tb.Size = New System.Drawing.Size(94, 25)
        Me.ベースキー数Tb.TabIndex = 1
        Me.ベースキー数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '出荷先数Label
        '
        Me.出荷先数Label.AutoSize = True
        Me.出荷先数Label.Location = New System.Drawing.Point(53, 30)
        Me.出荷先数Label.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.出荷先数Label.Name = "出荷先数Label"
        Me.出荷先数Label.Size = New System.Drawing.Size(100, 18)
        Me.出荷先数Label.TabIndex = 0
        Me.出荷先数Label.Text = "出荷先数(E)"
        '
        'アイテム数Label
        '
        Me.アイテム数Label.AutoSize = True
        Me.アイテム数Label.Location = New System.Drawing.Point(55, 66)
        Me.アイテム数Label.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.アイテム数Label.Name = "アイテム数Label"
        Me.アイテム数Label.Size = New System.Drawing.Size(96, 18)
        Me.アイテム数Label.TabIndex = 0
        Me.アイテム数Label.Text = "アイテム数(I)"
        '
        'ベースI数Tb
        '
        Me.ベースI数Tb.BackColor = System.Drawing.Color.LightPink
        Me.ベースI数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ベースI数Tb.Location = New System.Drawing.Point(177, 63)
        Me.ベースI数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.ベースI数Tb.Name = "ベースI数Tb"
        Me.ベースI数Tb.ReadOnly = True
        Me.ベースI数Tb.Size = New System.Drawing.Size(94, 25)
        Me.ベースI数Tb.TabIndex = 1
        Me.ベースI数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Min出荷先数Tb)
        Me.GroupBox1.Controls.Add(Me.IMin比率Tb)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.EMin比率Tb)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Minアイテム数Tb)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(344, 69)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(442, 136)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "乱数を使用したモデルデータMin"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "モデル作成に使用するE・IのMin値")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(178, 75)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 18)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(178, 42)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 18)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "%"
        '
        'Min出荷先数Tb
        '
        Me.Min出荷先数Tb.BackColor = System.Drawing.Color.LightGreen
        Me.Min出荷先数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Min出荷先数Tb.Location = New System.Drawing.Point(335, 38)
        Me.Min出荷先数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Min出荷先数Tb.Name = "Min出荷先数Tb"
        Me.Min出荷先数Tb.ReadOnly = True
        Me.Min出荷先数Tb.Size = New System.Drawing.Size(92, 25)
        Me.Min出荷先数Tb.TabIndex = 1
        Me.Min出荷先数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IMin比率Tb
        '
        Me.IMin比率Tb.BackColor = System.Drawing.SystemColors.Control
        Me.IMin比率Tb.Location = New System.Drawing.Point(135, 69)
        Me.IMin比率Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.IMin比率Tb.Name = "IMin比率Tb"
        Me.IMin比率Tb.ReadOnly = True
        Me.IMin比率Tb.Size = New System.Drawing.Size(36, 25)
        Me.IMin比率Tb.TabIndex = 1
        Me.IMin比率Tb.Text = "50"
        Me.IMin比率Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(207, 40)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 18)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "出荷先数(E)"
        '
        'EMin比率Tb
        '
        Me.EMin比率Tb.BackColor = System.Drawing.SystemColors.Control
        Me.EMin比率Tb.Location = New System.Drawing.Point(135, 36)
        Me.EMin比率Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.EMin比率Tb.Name = "EMin比率Tb"
        Me.EMin比率Tb.ReadOnly = True
        Me.EMin比率Tb.Size = New System.Drawing.Size(36, 25)
        Me.EMin比率Tb.TabIndex = 1
        Me.EMin比率Tb.Text = "50"
        Me.EMin比率Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(212, 76)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 18)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "アイテム数(I)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 38)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "出荷先数(E)"
        '
        'Minアイテム数Tb
        '
        Me.Minアイテム数Tb.BackColor = System.Drawing.Color.LightPink
        Me.Minアイテム数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Minアイテム数Tb.Location = New System.Drawing.Point(333, 74)
        Me.Minアイテム数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Minアイテム数Tb.Name = "Minアイテム数Tb"
        Me.Minアイテム数Tb.ReadOnly = True
        Me.Minアイテム数Tb.Size = New System.Drawing.Size(94, 25)
        Me.Minアイテム数Tb.TabIndex = 1
        Me.Minアイテム数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 74)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "アイテム数(I)"
        '
        'モデルデータ初期化Bt
        '
        Me.モデルデータ初期化Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.モデルデータ初期化Bt.Location = New System.Drawing.Point(85, 417)
        Me.モデルデータ初期化Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.モデルデータ初期化Bt.Name = "モデルデータ初期化Bt"
        Me.モデルデータ初期化Bt.Size = New System.Drawing.Size(487, 34)
        Me.モデルデータ初期化Bt.TabIndex = 23
        Me.モデルデータ初期化Bt.Text = "1.モデルデータ初期化"
        Me.モデルデータ初期化Bt.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Max出荷先数Tb)
        Me.GroupBox2.Controls.Add(Me.IMax比率Tb)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.EMax比率Tb)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Maxアイテム数Tb)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Location = New System.Drawing.Point(799, 69)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(442, 136)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "乱数を使用したモデルデータMax"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "モデル作成に使用するE・IのMax値")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(178, 75)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "%"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(178, 42)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 18)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "%"
        '
        'Max出荷先数Tb
        '
        Me.Max出荷先数Tb.BackColor = System.Drawing.Color.LightGreen
        Me.Max出荷先数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Max出荷先数Tb.Location = New System.Drawing.Point(335, 38)
        Me.Max出荷先数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Max出荷先数Tb.Name = "Max出荷先数Tb"
        Me.Max出荷先数Tb.ReadOnly = True
        Me.Max出荷先数Tb.Size = New System.Drawing.Size(92, 25)
        Me.Max出荷先数Tb.TabIndex = 1
        Me.Max出荷先数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IMax比率Tb
        '
        Me.IMax比率Tb.BackColor = System.Drawing.SystemColors.Control
        Me.IMax比率Tb.Location = New System.Drawing.Point(135, 69)
        Me.IMax比率Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.IMax比率Tb.Name = "IMax比率Tb"
        Me.IMax比率Tb.ReadOnly = True
        Me.IMax比率Tb.Size = New System.Drawing.Size(36, 25)
        Me.IMax比率Tb.TabIndex = 1
        Me.IMax比率Tb.Text = "150"
        Me.IMax比率Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(207, 51)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 18)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "出荷先数(E)"
        '
        'EMax比率Tb
        '
        Me.EMax比率Tb.BackColor = System.Drawing.SystemColors.Control
        Me.EMax比率Tb.Location = New System.Drawing.Point(135, 36)
        Me.EMax比率Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.EMax比率Tb.Name = "EMax比率Tb"
        Me.EMax比率Tb.ReadOnly = True
        Me.EMax比率Tb.Size = New System.Drawing.Size(36, 25)
        Me.EMax比率Tb.TabIndex = 1
        Me.EMax比率Tb.Text = "150"
        Me.EMax比率Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(212, 76)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 18)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "アイテム数(I)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 38)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "出荷先数(E)"
        '
        'Maxアイテム数Tb
        '
        Me.Maxアイテム数Tb.BackColor = System.Drawing.Color.LightPink
        Me.Maxアイテム数Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Maxアイテム数Tb.Location = New System.Drawing.Point(333, 74)
        Me.Maxアイテム数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Maxアイテム数Tb.Name = "Maxアイテム数Tb"
        Me.Maxアイテム数Tb.ReadOnly = True
        Me.Maxアイテム数Tb.Size = New System.Drawing.Size(94, 25)
        Me.Maxアイテム数Tb.TabIndex = 1
        Me.Maxアイテム数Tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(17, 74)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 18)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "アイテム数(I)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(96, 713)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 18)
        Me.Label22.TabIndex = 21
        Me.Label22.Text = "進行状況"
        '
        '進行状況2Tb
        '
        Me.進行状況2Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.進行状況2Tb.Location = New System.Drawing.Point(559, 703)
        Me.進行状況2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.進行状況2Tb.Name = "進行状況2Tb"
        Me.進行状況2Tb.ReadOnly = True
        Me.進行状況2Tb.Size = New System.Drawing.Size(341, 25)
        Me.進行状況2Tb.TabIndex = 17
        '
        '進行状況1Tb
        '
        Me.進行状況1Tb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.進行状況1Tb.Location = New System.Drawing.Point(192, 705)
        Me.進行状況1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.進行状況1Tb.Name = "進行状況1Tb"
        Me.進行状況1Tb.ReadOnly = True
        Me.進行状況1Tb.Size = New System.Drawing.Size(341, 25)
        Me.進行状況1Tb.TabIndex = 17
        '
        'T250_進行Dgv
        '
        Me.T250_進行Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.T250_進行Dgv.Location = New System.Drawing.Point(85, 459)
        Me.T250_進行Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.T250_進行Dgv.Name = "T250_進行Dgv"
        Me.T250_進行Dgv.RowHeadersWidth = 62
        Me.T250_進行Dgv.RowTemplate.Height = 21
        Me.T250_進行Dgv.Size = New System.Drawing.Size(1067, 236)
        Me.T250_進行Dgv.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1284, 756)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'E2_閉じるBt
        '
        Me.E2_閉じるBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E2_閉じるBt.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E2_閉じるBt.Location = New System.Drawing.Point(105, 800)
        Me.E2_閉じるBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E2_閉じるBt.Name = "E2_閉じるBt"
        Me.E2_閉じるBt.Size = New System.Drawing.Size(325, 34)
        Me.E2_閉じるBt.TabIndex = 2
        Me.E2_閉じるBt.Text = "閉じる"
        Me.E2_閉じるBt.UseVisualStyleBackColor = False
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(700, 808)
        Me.著作L.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(44, 18)
        Me.著作L.TabIndex = 27
        Me.著作L.Text = "著作"
        '
        'E2_モデルデータ設定F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1307, 842)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.E2_閉じるBt)
        Me.Controls.Add(Me.モデル作成Tc)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "E2_モデルデータ設定F"
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "モデルデータ設定"
        Me.モデル作成Tc.ResumeLayout(False)
        Me.規模計算用モデル作成Tp.ResumeLayout(False)
        Me.規模計算用モデル作成Tp.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.EIQgb.ResumeLayout(False)
        Me.EIQgb.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.T250_進行Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents モデル作成Tc As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents 規模計算用モデル作成Tp As TabPage
    Friend WithEvents T250_進行Dgv As DataGridView
    Friend WithEvents EIQgb As GroupBox
    Friend WithEvents ベースE数Tb As TextBox
    Friend WithEvents ベースキー数Tb As TextBox
    Friend WithEvents 出荷先数Label As Label
    Friend WithEvents アイテム数Label As Label
    Friend WithEvents ベースI数Tb As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Min出荷先数Tb As TextBox
    Friend WithEvents IMin比率Tb As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents EMin比率Tb As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Minアイテム数Tb As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Max出荷先数Tb As TextBox
    Friend WithEvents IMax比率Tb As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents EMax比率Tb As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Maxアイテム数Tb As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Eレコードピッチ1Tb As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents E2_閉じるBt As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents E計算回数1Tb As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents 進行状況1Tb As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents モデルデータ初期化Bt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents Iレコードピッチ1Tb As TextBox
    Friend WithEvents I計算回数1Tb As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents 全計算回数1Tb As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents 計算条件2Rb As RadioButton
    Friend WithEvents 計算条件1Rb As RadioButton
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents 計算条件3Rb As RadioButton
    Friend WithEvents Label31 As Label
    Friend WithEvents 進行状況2Tb As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label32 As Label
    Friend WithEvents バラ単位出荷Rb As RadioButton
    Friend WithEvents 全出荷Rb As RadioButton
    Friend WithEvents ケース単位出荷Rb As RadioButton
    Friend WithEvents キーLabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Iレコードピッチ2Tb As TextBox
    Friend WithEvents Eレコードピッチ2Tb As TextBox
    Friend WithEvents 全計算回数2Tb As TextBox
    Friend WithEvents I計算回数2Tb As TextBox
    Friend WithEvents E計算回数2Tb As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents 計算条件2再計算Bt As Button
    Friend WithEvents 計算条件1再計算Bt As Button
    Friend WithEvents Label7 As Label
End Class
