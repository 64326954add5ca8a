<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class E4_機械学習F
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
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.データモデル読込Bt = New System.Windows.Forms.Button()
        Me.データ件数Lb = New System.Windows.Forms.Label()
        Me.機械学習実行Bt = New System.Windows.Forms.Button()
        Me.学習済モデル読込Bt = New System.Windows.Forms.Button()
        Me.学習状態Lb = New System.Windows.Forms.Label()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.アイテム数の入力範囲L = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.出荷先数の入力範囲L = New System.Windows.Forms.Label()
        Me.出荷先数Lb = New System.Windows.Forms.Label()
        Me.出荷先数Tb = New System.Windows.Forms.TextBox()
        Me.アイテム数Lb = New System.Windows.Forms.Label()
        Me.アイテム数Tb = New System.Windows.Forms.TextBox()
        Me.予測実行Bt = New System.Windows.Forms.Button()
        Me.結果エクスポートBt = New System.Windows.Forms.Button()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.E4予測結果Dgv = New System.Windows.Forms.DataGridView()
        Me.閉じるBt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.gb3.SuspendLayout()
        CType(Me.E4予測結果Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.Label1)
        Me.gb1.Controls.Add(Me.データモデル読込Bt)
        Me.gb1.Controls.Add(Me.データ件数Lb)
        Me.gb1.Controls.Add(Me.機械学習実行Bt)
        Me.gb1.Controls.Add(Me.学習済モデル読込Bt)
        Me.gb1.Controls.Add(Me.学習状態Lb)
        Me.gb1.Location = New System.Drawing.Point(17, 15)
        Me.gb1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gb1.Name = "gb1"
        Me.gb1.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gb1.Size = New System.Drawing.Size(633, 270)
        Me.gb1.TabIndex = 0
        Me.gb1.TabStop = False
        Me.gb1.Text = "データ読み込み・機械学習"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(300, 197)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 18)
        Me.Label1.TabIndex = 5
        '
        'データモデル読込Bt
        '
        Me.データモデル読込Bt.Location = New System.Drawing.Point(17, 45)
        Me.データモデル読込Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.データモデル読込Bt.Name = "データモデル読込Bt"
        Me.データモデル読込Bt.Size = New System.Drawing.Size(267, 52)
        Me.データモデル読込Bt.TabIndex = 0
        Me.データモデル読込Bt.Text = "データモデル.csv 読込"
        Me.データモデル読込Bt.UseVisualStyleBackColor = True
        '
        'データ件数Lb
        '
        Me.データ件数Lb.Location = New System.Drawing.Point(300, 60)
        Me.データ件数Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.データ件数Lb.Name = "データ件数Lb"
        Me.データ件数Lb.Size = New System.Drawing.Size(300, 30)
        Me.データ件数Lb.TabIndex = 1
        Me.データ件数Lb.Text = "データ件数: 未読込"
        '
        '機械学習実行Bt
        '
        Me.機械学習実行Bt.Location = New System.Drawing.Point(17, 112)
        Me.機械学習実行Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.機械学習実行Bt.Name = "機械学習実行Bt"
        Me.機械学習実行Bt.Size = New System.Drawing.Size(267, 52)
        Me.機械学習実行Bt.TabIndex = 2
        Me.機械学習実行Bt.Text = "機械学習 実行"
        Me.機械学習実行Bt.UseVisualStyleBackColor = True
        '
        '学習済モデル読込Bt
        '
        Me.学習済モデル読込Bt.Location = New System.Drawing.Point(17, 180)
        Me.学習済モデル読込Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.学習済モデル読込Bt.Name = "学習済モデル読込Bt"
        Me.学習済モデル読込Bt.Size = New System.Drawing.Size(267, 52)
        Me.学習済モデル読込Bt.TabIndex = 3
        Me.学習済モデル読込Bt.Text = "学習済モデル 読込"
        Me.学習済モデル読込Bt.UseVisualStyleBackColor = True
        '
        '学習状態Lb
        '
        Me.学習状態Lb.ForeColor = System.Drawing.Color.Blue
        Me.学習状態Lb.Location = New System.Drawing.Point(300, 129)
        Me.学習状態Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.学習状態Lb.Name = "学習状態Lb"
        Me.学習状態Lb.Size = New System.Drawing.Size(300, 30)
        Me.学習状態Lb.TabIndex = 4
        Me.学習状態Lb.Text = "状態: 未実行"
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.Label3)
        Me.gb2.Controls.Add(Me.アイテム数の入力範囲L)
        Me.gb2.Controls.Add(Me.Label2)
        Me.gb2.Controls.Add(Me.出荷先数の入力範囲L)
        Me.gb2.Controls.Add(Me.出荷先数Lb)
        Me.gb2.Controls.Add(Me.出荷先数Tb)
        Me.gb2.Controls.Add(Me.アイテム数Lb)
        Me.gb2.Controls.Add(Me.アイテム数Tb)
        Me.gb2.Controls.Add(Me.予測実行Bt)
        Me.gb2.Controls.Add(Me.結果エクスポートBt)
        Me.gb2.Location = New System.Drawing.Point(667, 15)
        Me.gb2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gb2.Name = "gb2"
        Me.gb2.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gb2.Size = New System.Drawing.Size(617, 270)
        Me.gb2.TabIndex = 1
        Me.gb2.TabStop = False
        Me.gb2.Text = "予測実行"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(50, 239)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(435, 18)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "「学習済モデル読込」と「予測実行」は機械学習完了の確認"
        '
        'アイテム数の入力範囲L
        '
        Me.アイテム数の入力範囲L.AutoSize = True
        Me.アイテム数の入力範囲L.Location = New System.Drawing.Point(374, 96)
        Me.アイテム数の入力範囲L.Name = "アイテム数の入力範囲L"
        Me.アイテム数の入力範囲L.Size = New System.Drawing.Size(58, 18)
        Me.アイテム数の入力範囲L.TabIndex = 10
        Me.アイテム数の入力範囲L.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(118, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(380, 18)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "「予測実行」クリック前に出荷先数・アイテム数を入力"
        '
        '出荷先数の入力範囲L
        '
        Me.出荷先数の入力範囲L.AutoSize = True
        Me.出荷先数の入力範囲L.Location = New System.Drawing.Point(374, 51)
        Me.出荷先数の入力範囲L.Name = "出荷先数の入力範囲L"
        Me.出荷先数の入力範囲L.Size = New System.Drawing.Size(58, 18)
        Me.出荷先数の入力範囲L.TabIndex = 8
        Me.出荷先数の入力範囲L.Text = "Label3"
        '
        '出荷先数Lb
        '
        Me.出荷先数Lb.Location = New System.Drawing.Point(17, 49)
        Me.出荷先数Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.出荷先数Lb.Name = "出荷先数Lb"
        Me.出荷先数Lb.Size = New System.Drawing.Size(133, 30)
        Me.出荷先数Lb.TabIndex = 0
        Me.出荷先数Lb.Text = "出荷先数:"
        '
        '出荷先数Tb
        '
        Me.出荷先数Tb.Location = New System.Drawing.Point(167, 45)
        Me.出荷先数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.出荷先数Tb.Name = "出荷先数Tb"
        Me.出荷先数Tb.Size = New System.Drawing.Size(164, 25)
        Me.出荷先数Tb.TabIndex = 1
        '
        'アイテム数Lb
        '
        Me.アイテム数Lb.Location = New System.Drawing.Point(17, 93)
        Me.アイテム数Lb.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.アイテム数Lb.Name = "アイテム数Lb"
        Me.アイテム数Lb.Size = New System.Drawing.Size(133, 30)
        Me.アイテム数Lb.TabIndex = 2
        Me.アイテム数Lb.Text = "アイテム数:"
        '
        'アイテム数Tb
        '
        Me.アイテム数Tb.Location = New System.Drawing.Point(167, 89)
        Me.アイテム数Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.アイテム数Tb.Name = "アイテム数Tb"
        Me.アイテム数Tb.Size = New System.Drawing.Size(164, 25)
        Me.アイテム数Tb.TabIndex = 3
        '
        '予測実行Bt
        '
        Me.予測実行Bt.Location = New System.Drawing.Point(17, 169)
        Me.予測実行Bt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.予測実行Bt.Name = "予測実行Bt"
        Me.予測実行Bt.Size = New System.Drawing.Size(267, 52)
        Me.予測実行Bt.TabIndex = 4
        Me.予測実行Bt.Text = "予測 実行"
        Me.予測実行Bt.UseVisualStyleBackColor = True
        '
        '結果エクスポートBt
        '
        Me.結果エクスポートBt.Location = New System.Drawing.Point(300, 169)
        Me.結果エクスポートBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.結果エクスポートBt.Name = "結果エクスポートBt"
        Me.結果エクスポートBt.Size = New System.Drawing.Size(267, 52)
        Me.結果エクスポートBt.TabIndex = 5
        Me.結果エクスポートBt.Text = "結果をCSVに出力"
        Me.結果エクスポートBt.UseVisualStyleBackColor = True
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.E4予測結果Dgv)
        Me.gb3.Location = New System.Drawing.Point(17, 300)
        Me.gb3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gb3.Name = "gb3"
        Me.gb3.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gb3.Size = New System.Drawing.Size(1267, 525)
        Me.gb3.TabIndex = 2
        Me.gb3.TabStop = False
        Me.gb3.Text = "予測結果"
        '
        'E4予測結果Dgv
        '
        Me.E4予測結果Dgv.AllowUserToAddRows = False
        Me.E4予測結果Dgv.AllowUserToDeleteRows = False
        Me.E4予測結果Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.E4予測結果Dgv.Location = New System.Drawing.Point(17, 38)
        Me.E4予測結果Dgv.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E4予測結果Dgv.Name = "E4予測結果Dgv"
        Me.E4予測結果Dgv.ReadOnly = True
        Me.E4予測結果Dgv.RowHeadersWidth = 62
        Me.E4予測結果Dgv.RowTemplate.Height = 21
        Me.E4予測結果Dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.E4予測結果Dgv.Size = New System.Drawing.Size(1233, 472)
        Me.E4予測結果Dgv.TabIndex = 0
        '
        '閉じるBt
        '
        Me.閉じるBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.閉じるBt.Location = New System.Drawing.Point(102, 848)
        Me.閉じるBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.閉じるBt.Name = "閉じるBt"
        Me.閉じるBt.Size = New System.Drawing.Size(243, 34)
        Me.閉じるBt.TabIndex = 3
        Me.閉じるBt.Text = "閉じる"
        Me.閉じるBt.UseVisualStyleBackColor = False
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(753, 864)
        Me.著作L.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(44, 18)
        Me.著作L.TabIndex = 27
        Me.著作L.Text = "著作"
        '
        'E4_機械学習F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1333, 900)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.閉じるBt)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gb2)
        Me.Controls.Add(Me.gb3)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "E4_機械学習F"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "E4 機械学習 予測システム"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb3.ResumeLayout(False)
        CType(Me.E4予測結果Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gb1 As GroupBox
    Friend WithEvents データモデル読込Bt As Button
    Friend WithEvents データ件数Lb As Label
    Friend WithEvents 機械学習実行Bt As Button
    Friend WithEvents 学習済モデル読込Bt As Button
    Friend WithEvents 学習状態Lb As Label
    Friend WithEvents gb2 As GroupBox
    Friend WithEvents 出荷先数Lb As Label
    Friend WithEvents 出荷先数Tb As TextBox
    Friend WithEvents アイテム数Lb As Label
    Friend WithEvents アイテム数Tb As TextBox
    Friend WithEvents 予測実行Bt As Button
    Friend WithEvents 結果エクスポートBt As Button
    Friend WithEvents gb3 As GroupBox
    Friend WithEvents E4予測結果Dgv As DataGridView
    Friend WithEvents 閉じるBt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents アイテム数の入力範囲L As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents 出荷先数の入力範囲L As Label
    Friend WithEvents Label3 As Label
End Class
