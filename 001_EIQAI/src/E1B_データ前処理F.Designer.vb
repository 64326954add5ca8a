<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class E1B_データ前処理F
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
        Me.メモ4Tb = New System.Windows.Forms.TextBox()
        Me.メモ2Tb = New System.Windows.Forms.TextBox()
        Me.メモ3Tb = New System.Windows.Forms.TextBox()
        Me.メモ1Tb = New System.Windows.Forms.TextBox()
        Me.テーブルアタッチBt = New System.Windows.Forms.Button()
        Me.著作L = New System.Windows.Forms.Label()
        Me.E1B_閉じるBt = New System.Windows.Forms.Button()
        Me.メモ5Tb = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'メモ4Tb
        '
        Me.メモ4Tb.Location = New System.Drawing.Point(297, 408)
        Me.メモ4Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メモ4Tb.Name = "メモ4Tb"
        Me.メモ4Tb.Size = New System.Drawing.Size(542, 25)
        Me.メモ4Tb.TabIndex = 3
        '
        'メモ2Tb
        '
        Me.メモ2Tb.Location = New System.Drawing.Point(297, 300)
        Me.メモ2Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メモ2Tb.Name = "メモ2Tb"
        Me.メモ2Tb.Size = New System.Drawing.Size(542, 25)
        Me.メモ2Tb.TabIndex = 4
        '
        'メモ3Tb
        '
        Me.メモ3Tb.Location = New System.Drawing.Point(297, 352)
        Me.メモ3Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メモ3Tb.Name = "メモ3Tb"
        Me.メモ3Tb.Size = New System.Drawing.Size(542, 25)
        Me.メモ3Tb.TabIndex = 5
        '
        'メモ1Tb
        '
        Me.メモ1Tb.Location = New System.Drawing.Point(297, 242)
        Me.メモ1Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メモ1Tb.Name = "メモ1Tb"
        Me.メモ1Tb.Size = New System.Drawing.Size(542, 25)
        Me.メモ1Tb.TabIndex = 6
        '
        'テーブルアタッチBt
        '
        Me.テーブルアタッチBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.テーブルアタッチBt.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.テーブルアタッチBt.Location = New System.Drawing.Point(107, 146)
        Me.テーブルアタッチBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.テーブルアタッチBt.Name = "テーブルアタッチBt"
        Me.テーブルアタッチBt.Size = New System.Drawing.Size(343, 42)
        Me.テーブルアタッチBt.TabIndex = 2
        Me.テーブルアタッチBt.Text = "Tera計算.accdbアタッチ"
        Me.テーブルアタッチBt.UseVisualStyleBackColor = False
        '
        '著作L
        '
        Me.著作L.AutoSize = True
        Me.著作L.Location = New System.Drawing.Point(777, 805)
        Me.著作L.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.著作L.Name = "著作L"
        Me.著作L.Size = New System.Drawing.Size(44, 18)
        Me.著作L.TabIndex = 29
        Me.著作L.Text = "著作"
        '
        'E1B_閉じるBt
        '
        Me.E1B_閉じるBt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.E1B_閉じるBt.Location = New System.Drawing.Point(91, 797)
        Me.E1B_閉じるBt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.E1B_閉じるBt.Name = "E1B_閉じるBt"
        Me.E1B_閉じるBt.Size = New System.Drawing.Size(252, 34)
        Me.E1B_閉じるBt.TabIndex = 28
        Me.E1B_閉じるBt.Text = "閉じる"
        Me.E1B_閉じるBt.UseVisualStyleBackColor = False
        '
        'メモ5Tb
        '
        Me.メモ5Tb.Location = New System.Drawing.Point(297, 468)
        Me.メモ5Tb.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.メモ5Tb.Name = "メモ5Tb"
        Me.メモ5Tb.Size = New System.Drawing.Size(542, 25)
        Me.メモ5Tb.TabIndex = 3
        '
        'E1B_データ前処理F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1278, 844)
        Me.Controls.Add(Me.著作L)
        Me.Controls.Add(Me.E1B_閉じるBt)
        Me.Controls.Add(Me.メモ5Tb)
        Me.Controls.Add(Me.メモ4Tb)
        Me.Controls.Add(Me.メモ2Tb)
        Me.Controls.Add(Me.メモ3Tb)
        Me.Controls.Add(Me.メモ1Tb)
        Me.Controls.Add(Me.テーブルアタッチBt)
        Me.Name = "E1B_データ前処理F"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "E1B_データ前処理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents メモ4Tb As TextBox
    Friend WithEvents メモ2Tb As TextBox
    Friend WithEvents メモ3Tb As TextBox
    Friend WithEvents メモ1Tb As TextBox
    Friend WithEvents テーブルアタッチBt As Button
    Friend WithEvents 著作L As Label
    Friend WithEvents E1B_閉じるBt As Button
    Friend WithEvents メモ5Tb As TextBox
End Class
