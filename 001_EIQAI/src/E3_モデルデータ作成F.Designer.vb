<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class E3_モデルデータ作成F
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
        Me.メモ3Tb = New System.Windows.Forms.TextBox()
        Me.メモ2Tb = New System.Windows.Forms.TextBox()
        Me.継続計算Bt = New System.Windows.Forms.Button()
        Me.データモデル作成Tc = New System.Windows.Forms.TabControl()
        Me.新規作成Tp = New System.Windows.Forms.TabPage()
        Me.E3_モデルデータ作成実行Bt = New System.Windows.Forms.Button()
        Me.データモデルDgv非表示Rb = New System.Windows.Forms.RadioButton()
        Me.データモデルDgv表示Rb = New System.Windows.Forms.RadioButton()
        Me.進行状況L = New System.Windows.Forms.Label()
        Me.データモデルDgv = New System.Windows.Forms.DataGridView()
        Me.継続作成Tp = New System.Windows.Forms.TabPage()
        Me.E3_閉じるBt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.データモデル作成Tc.SuspendLayout()
        Me.新規作成Tp.SuspendLayout()
        CType(Me.データモデルDgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.継続作成Tp.SuspendLayout()
        Me.SuspendLayout()
        '
        'メモ3Tb
        '
        Me.メモ3Tb.Location = New System.Drawing.Point(198, 30)
        Me.メモ3Tb.Name = "メモ3Tb"
        Me.メモ3Tb.Size = New System.Drawing.Size(438, 19)
        Me.メモ3Tb.TabIndex = 23
        '
        'メモ2Tb
        '
        Me.メモ2Tb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.メモ2Tb.Location = New System.Drawing.Point(36, 423)
        Me.メモ2Tb.Name = "メモ2Tb"
        Me.メモ2Tb.Size = New System.Drawing.Size(368, 20)
        Me.メモ2Tb.TabIndex = 22
        Me.メモ2Tb.Text = "Escキーを押すと、終了。 次回起動時継続するする"
        '
        '継続計算Bt
        '
        Me.継続計算Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.継続計算Bt.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.継続計算Bt.Location = New System.Drawing.Point(30, 27)
        Me.継続計算Bt.Name = "継続計算Bt"
        Me.継続計算Bt.Size = New System.Drawing.Size(154, 23)
        Me.継続計算Bt.TabIndex = 21
        Me.継続計算Bt.Text = "継続計算"
        Me.継続計算Bt.UseVisualStyleBackColor = False
        '
        'データモデル作成Tc
        '
        Me.データモデル作成Tc.Controls.Add(Me.新規作成Tp)
        Me.データモデル作成Tc.Controls.Add(Me.継続作成Tp)
        Me.データモデル作成Tc.Location = New System.Drawing.Point(6, 7)
        Me.データモデル作成Tc.Name = "データモデル作成Tc"
        Me.データモデル作成Tc.SelectedIndex = 0
        Me.データモデル作成Tc.Size = New System.Drawing.Size(776, 518)
        Me.データモデル作成Tc.TabIndex = 24
        '
        '新規作成Tp
        '
        Me.新規作成Tp.Controls.Add(Me.E3_モデルデータ作成実行Bt)
        Me.新規作成Tp.Controls.Add(Me.データモデルDgv非表示Rb)
        Me.新規作成Tp.Controls.Add(Me.データモデルDgv表示Rb)
        Me.新規作成Tp.Controls.Add(Me.進行状況L)
        Me.新規作成Tp.Controls.Add(Me.データモデルDgv)
        Me.新規作成Tp.Controls.Add(Me.メモ2Tb)
        Me.新規作成Tp.Location = New System.Drawing.Point(4, 22)
        Me.新規作成Tp.Name = "新規作成Tp"
        Me.新規作成Tp.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.新規作成Tp.Size = New System.Drawing.Size(768, 492)
        Me.新規作成Tp.TabIndex = 0
        Me.新規作成Tp.Text = "新規作成"
        Me.新規作成Tp.UseVisualStyleBackColor = True
        '
        'E3_モデルデータ作成実行Bt
        '
        Me.E3_モデルデータ作成実行Bt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E3_モデルデータ作成実行Bt.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.E3_モデルデータ作成実行Bt.Location = New System.Drawing.Point(37, 367)
        Me.E3_モデルデータ作成実行Bt.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.E3_モデルデータ作成実行Bt.Name = "E3_モデルデータ作成実行Bt"
        Me.E3_モデルデータ作成実行Bt.Size = New System.Drawing.Size(365, 29)
        Me.E3_モデルデータ作成実行Bt.TabIndex = 28
        Me.E3_モデルデータ作成実行Bt.Text = "E3_モデルデータ作成実行"
        Me.E3_モデルデータ作成実行Bt.UseVisualStyleBackColor = False
        '
        'データモデルDgv非表示Rb
        '
        Me.データモデルDgv非表示Rb.AutoSize = True
        Me.データモデルDgv非表示Rb.Checked = True
        Me.データモデルDgv非表示Rb.Location = New System.Drawing.Point(352, 303)
        Me.データモデルDgv非表示Rb.Name = "データモデルDgv非表示Rb"
        Me.データモデルDgv非表示Rb.Size = New System.Drawing.Size(140, 16)
        Me.データモデルDgv非表示Rb.TabIndex = 27
        Me.データモデルDgv非表示Rb.TabStop = True
        Me.データモデルDgv非表示Rb.Text = "データモデルDgv 非表示"
        Me.データモデルDgv非表示Rb.UseVisualStyleBackColor = True
        '
        'データモデルDgv表示Rb
        '
        Me.データモデルDgv表示Rb.AutoSize = True
        Me.データモデルDgv表示Rb.Location = New System.Drawing.Point(510, 303)
        Me.データモデルDgv表示Rb.Name = "データモデルDgv表示Rb"
        Me.データモデルDgv表示Rb.Size = New System.Drawing.Size(173, 16)
        Me.データモデルDgv表示Rb.TabIndex = 26
        Me.データモデルDgv表示Rb.Text = "データモデルDgv表示（遅くなる）"
        Me.データモデルDgv表示Rb.UseVisualStyleBackColor = True
        '
        '進行状況L
        '
        Me.進行状況L.AutoSize = True
        Me.進行状況L.Location = New System.Drawing.Point(74, 31)
        Me.進行状況L.Name = "進行状況L"
        Me.進行状況L.Size = New System.Drawing.Size(53, 12)
        Me.進行状況L.TabIndex = 24
        Me.進行状況L.Text = "進行状況"
        '
        'データモデルDgv
        '
        Me.データモデルDgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.データモデルDgv.Location = New System.Drawing.Point(36, 49)
        Me.データモデルDgv.Name = "データモデルDgv"
        Me.データモデルDgv.RowHeadersWidth = 62
        Me.データモデルDgv.RowTemplate.Height = 21
        Me.データモデルDgv.Size = New System.Drawing.Size(673, 236)
        Me.データモデルDgv.TabIndex = 23
        '
        '継続作成Tp
        '
        Me.継続作成Tp.Controls.Add(Me.継続計算Bt)
        Me.継続作成Tp.Controls.Add(Me.メモ3Tb)
        Me.継続作成Tp.Location = New System.Drawing.Point(4, 22)
        Me.継続作成Tp.Name = "継続作成Tp"
        Me.継続作成Tp.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.継続作成Tp.Size = New System.Drawing.Size(768, 492)
        Me.継続作成Tp.TabIndex = 1
        Me.継続作成Tp.Text = "継続作成"
        Me.継続作成Tp.UseVisualStyleBackColor = True
        '
        'E3_閉じるBt
        '
        Me.E3_閉じるBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E3_閉じるBt.Location = New System.Drawing.Point(47, 529)
        Me.E3_閉じるBt.Name = "E3_閉じるBt"
        Me.E3_閉じるBt.Size = New System.Drawing.Size(141, 23)
        Me.E3_閉じるBt.TabIndex = 25
        Me.E3_閉じるBt.Text = "閉じる"
        Me.E3_閉じるBt.UseVisualStyleBackColor = False
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(313, 539)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(29, 12)
        Me.著作L.TabIndex = 26
        Me.著作L.Text = "著作"
        '
        'E3_モデルデータ作成F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.E3_閉じるBt)
        Me.Controls.Add(Me.データモデル作成Tc)
        Me.Name = "E3_モデルデータ作成F"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AI モデルデータ作成"
        Me.データモデル作成Tc.ResumeLayout(False)
        Me.新規作成Tp.ResumeLayout(False)
        Me.新規作成Tp.PerformLayout()
        CType(Me.データモデルDgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.継続作成Tp.ResumeLayout(False)
        Me.継続作成Tp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents メモ3Tb As TextBox
    Friend WithEvents メモ2Tb As TextBox
    Friend WithEvents 継続計算Bt As Button
    Friend WithEvents データモデル作成Tc As TabControl
    Friend WithEvents 新規作成Tp As TabPage
    Friend WithEvents 継続作成Tp As TabPage
    Friend WithEvents データモデルDgv As DataGridView
    Friend WithEvents 進行状況L As Label
    Friend WithEvents データモデルDgv非表示Rb As RadioButton
    Friend WithEvents データモデルDgv表示Rb As RadioButton
    Friend WithEvents E3_閉じるBt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents E3_モデルデータ作成実行Bt As Button
End Class
