<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EIQ分析AI化フォルダ作成F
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EIQ分析AI化フォルダ作成F))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Etcフォルダー")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("計算結果フォルダー")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("EIQ_AIモデル.accdb")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("出荷データ.xlsx")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("EIQ分析AI化", New System.Windows.Forms.TreeNode() {TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tera計算Data", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode5})
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2ユーザー保有の出荷データ使用Rb = New System.Windows.Forms.RadioButton()
        Me.Tera計算の出荷データ使用Rb = New System.Windows.Forms.RadioButton()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.フォルダ作成Bt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EIQAI_Menu閉じるBt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.注Lb1 = New System.Windows.Forms.Label()
        Me.注Lb2 = New System.Windows.Forms.Label()
        Me.メモ1Tb = New System.Windows.Forms.TextBox()
        Me.メモ2Tb = New System.Windows.Forms.TextBox()
        Me.メモ3Tb = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(89, 54)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(961, 248)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2ユーザー保有の出荷データ使用Rb)
        Me.GroupBox1.Controls.Add(Me.Tera計算の出荷データ使用Rb)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(89, 375)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(991, 64)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出荷データ"
        '
        'RadioButton2ユーザー保有の出荷データ使用Rb
        '
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.AutoSize = True
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.Location = New System.Drawing.Point(439, 25)
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.Name = "RadioButton2ユーザー保有の出荷データ使用Rb"
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.Size = New System.Drawing.Size(272, 22)
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.TabIndex = 1
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.TabStop = True
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.Text = "ユーザー保有の出荷データ使用"
        Me.RadioButton2ユーザー保有の出荷データ使用Rb.UseVisualStyleBackColor = True
        '
        'Tera計算の出荷データ使用Rb
        '
        Me.Tera計算の出荷データ使用Rb.AutoSize = True
        Me.Tera計算の出荷データ使用Rb.Checked = True
        Me.Tera計算の出荷データ使用Rb.Location = New System.Drawing.Point(42, 25)
        Me.Tera計算の出荷データ使用Rb.Name = "Tera計算の出荷データ使用Rb"
        Me.Tera計算の出荷データ使用Rb.Size = New System.Drawing.Size(262, 22)
        Me.Tera計算の出荷データ使用Rb.TabIndex = 0
        Me.Tera計算の出荷データ使用Rb.TabStop = True
        Me.Tera計算の出荷データ使用Rb.Text = "Tera計算の出荷データを使用"
        Me.Tera計算の出荷データ使用Rb.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.Location = New System.Drawing.Point(131, 502)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "ノード5"
        TreeNode1.Text = "Etcフォルダー"
        TreeNode2.Name = "ノード1"
        TreeNode2.Text = "計算結果フォルダー"
        TreeNode3.Name = "ノード3"
        TreeNode3.Text = "EIQ_AIモデル.accdb"
        TreeNode4.Name = "ノード4"
        TreeNode4.Text = "出荷データ.xlsx"
        TreeNode5.Name = "ノード6"
        TreeNode5.Text = "EIQ分析AI化"
        TreeNode6.Name = "ノード0"
        TreeNode6.Text = "Tera計算Data"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6})
        Me.TreeView1.Size = New System.Drawing.Size(323, 164)
        Me.TreeView1.TabIndex = 3
        '
        'フォルダ作成Bt
        '
        Me.フォルダ作成Bt.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.フォルダ作成Bt.Location = New System.Drawing.Point(528, 527)
        Me.フォルダ作成Bt.Name = "フォルダ作成Bt"
        Me.フォルダ作成Bt.Size = New System.Drawing.Size(540, 61)
        Me.フォルダ作成Bt.TabIndex = 4
        Me.フォルダ作成Bt.Text = "EIQ分析AI化フォルダー作成 （再）"
        Me.フォルダ作成Bt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(134, 478)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 18)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "フォルダーの構造"
        '
        'EIQAI_Menu閉じるBt
        '
        Me.EIQAI_Menu閉じるBt.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EIQAI_Menu閉じるBt.Location = New System.Drawing.Point(131, 784)
        Me.EIQAI_Menu閉じるBt.Name = "EIQAI_Menu閉じるBt"
        Me.EIQAI_Menu閉じるBt.Size = New System.Drawing.Size(308, 46)
        Me.EIQAI_Menu閉じるBt.TabIndex = 9
        Me.EIQAI_Menu閉じるBt.Text = "EIQ分析AI化フォルダ作成 閉じる"
        Me.EIQAI_Menu閉じるBt.UseVisualStyleBackColor = True
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(746, 798)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(58, 18)
        Me.著作L.TabIndex = 8
        Me.著作L.Text = "Label1"
        '
        '注Lb1
        '
        Me.注Lb1.AutoSize = True
        Me.注Lb1.ForeColor = System.Drawing.Color.Red
        Me.注Lb1.Location = New System.Drawing.Point(535, 442)
        Me.注Lb1.Name = "注Lb1"
        Me.注Lb1.Size = New System.Drawing.Size(533, 18)
        Me.注Lb1.TabIndex = 10
        Me.注Lb1.Text = "注：ユーザー保有出荷データを使用する場合は、ユーザーがソフト起動前に"
        '
        '注Lb2
        '
        Me.注Lb2.AutoSize = True
        Me.注Lb2.ForeColor = System.Drawing.Color.Red
        Me.注Lb2.Location = New System.Drawing.Point(562, 477)
        Me.注Lb2.Name = "注Lb2"
        Me.注Lb2.Size = New System.Drawing.Size(413, 18)
        Me.注Lb2.TabIndex = 10
        Me.注Lb2.Text = "ユーザーが手動でEIQ分析AI化フォルダにコピーしてください"
        '
        'メモ1Tb
        '
        Me.メモ1Tb.Location = New System.Drawing.Point(528, 614)
        Me.メモ1Tb.Name = "メモ1Tb"
        Me.メモ1Tb.Size = New System.Drawing.Size(540, 25)
        Me.メモ1Tb.TabIndex = 11
        '
        'メモ2Tb
        '
        Me.メモ2Tb.Location = New System.Drawing.Point(528, 667)
        Me.メモ2Tb.Name = "メモ2Tb"
        Me.メモ2Tb.Size = New System.Drawing.Size(540, 25)
        Me.メモ2Tb.TabIndex = 11
        '
        'メモ3Tb
        '
        Me.メモ3Tb.Location = New System.Drawing.Point(528, 714)
        Me.メモ3Tb.Name = "メモ3Tb"
        Me.メモ3Tb.Size = New System.Drawing.Size(540, 25)
        Me.メモ3Tb.TabIndex = 11
        '
        'EIQ分析AI化フォルダ作成F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1307, 842)
        Me.Controls.Add(Me.メモ3Tb)
        Me.Controls.Add(Me.メモ2Tb)
        Me.Controls.Add(Me.メモ1Tb)
        Me.Controls.Add(Me.注Lb2)
        Me.Controls.Add(Me.注Lb1)
        Me.Controls.Add(Me.EIQAI_Menu閉じるBt)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.フォルダ作成Bt)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Name = "EIQ分析AI化フォルダ作成F"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EIQ分析AI化フォルダ作成"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Tera計算の出荷データ使用Rb As RadioButton
    Friend WithEvents RadioButton2ユーザー保有の出荷データ使用Rb As RadioButton
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents フォルダ作成Bt As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents EIQAI_Menu閉じるBt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents 注Lb1 As Label
    Friend WithEvents 注Lb2 As Label
    Friend WithEvents メモ1Tb As TextBox
    Friend WithEvents メモ2Tb As TextBox
    Friend WithEvents メモ3Tb As TextBox
End Class
