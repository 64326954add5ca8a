<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tera計算AIMenuF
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
        Me.EIQ_AIモデル作成Bt = New System.Windows.Forms.Button()
        Me.PrineVanBt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.フォルダ作成Bt = New System.Windows.Forms.Button()
        Me.EIQAI_Menu閉じるBt = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'EIQ_AIモデル作成Bt
        '
        Me.EIQ_AIモデル作成Bt.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EIQ_AIモデル作成Bt.Location = New System.Drawing.Point(261, 338)
        Me.EIQ_AIモデル作成Bt.Name = "EIQ_AIモデル作成Bt"
        Me.EIQ_AIモデル作成Bt.Size = New System.Drawing.Size(507, 89)
        Me.EIQ_AIモデル作成Bt.TabIndex = 0
        Me.EIQ_AIモデル作成Bt.Text = "EIQ_AIモデル作成"
        Me.EIQ_AIモデル作成Bt.UseVisualStyleBackColor = True
        '
        'PrineVanBt
        '
        Me.PrineVanBt.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrineVanBt.Location = New System.Drawing.Point(261, 497)
        Me.PrineVanBt.Name = "PrineVanBt"
        Me.PrineVanBt.Size = New System.Drawing.Size(507, 89)
        Me.PrineVanBt.TabIndex = 0
        Me.PrineVanBt.Text = "PrineVan"
        Me.PrineVanBt.UseVisualStyleBackColor = True
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(723, 787)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(58, 18)
        Me.著作L.TabIndex = 1
        Me.著作L.Text = "Label1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(336, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(326, 33)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tera計算 EIQAI_Menu"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(274, 604)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(280, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "EIQ_AIモデル作成後に起動してください"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(813, 84)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(218, 18)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Tera計算 EIQ_AIの総合説明"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(813, 377)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(171, 18)
        Me.LinkLabel2.TabIndex = 5
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "EIQ_AIモデル作成説明"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(816, 546)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(172, 18)
        Me.LinkLabel3.TabIndex = 6
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "PrineVanの説明"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(831, 604)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(254, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "インターネットに接続状態で閲覧可"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(274, 445)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(498, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "前回データ有効。出荷データ変更や設定変更 時は起動してください。"
        '
        'フォルダ作成Bt
        '
        Me.フォルダ作成Bt.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.フォルダ作成Bt.Location = New System.Drawing.Point(261, 182)
        Me.フォルダ作成Bt.Name = "フォルダ作成Bt"
        Me.フォルダ作成Bt.Size = New System.Drawing.Size(507, 89)
        Me.フォルダ作成Bt.TabIndex = 0
        Me.フォルダ作成Bt.Text = "EIQ分析AI化フォルダ作成"
        Me.フォルダ作成Bt.UseVisualStyleBackColor = True
        '
        'EIQAI_Menu閉じるBt
        '
        Me.EIQAI_Menu閉じるBt.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EIQAI_Menu閉じるBt.Location = New System.Drawing.Point(108, 773)
        Me.EIQAI_Menu閉じるBt.Name = "EIQAI_Menu閉じるBt"
        Me.EIQAI_Menu閉じるBt.Size = New System.Drawing.Size(308, 46)
        Me.EIQAI_Menu閉じるBt.TabIndex = 7
        Me.EIQAI_Menu閉じるBt.Text = "EIQAI_Menu閉じる"
        Me.EIQAI_Menu閉じるBt.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(274, 284)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(362, 18)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "ソフト導入時やデータを白紙に戻したい時に使用。"
        '
        'Tera計算AIMenuF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1307, 842)
        Me.Controls.Add(Me.EIQAI_Menu閉じるBt)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.PrineVanBt)
        Me.Controls.Add(Me.フォルダ作成Bt)
        Me.Controls.Add(Me.EIQ_AIモデル作成Bt)
        Me.Name = "Tera計算AIMenuF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tera計算AIMenu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EIQ_AIモデル作成Bt As Button
    Friend WithEvents PrineVanBt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents フォルダ作成Bt As Button
    Friend WithEvents EIQAI_Menu閉じるBt As Button
    Friend WithEvents Label5 As Label
End Class
