''' <summary>
''' Builds the shipping-analysis tables in an Access database from a shipping Excel sheet by running
''' SQL batches through AccessDbManager. The start button creates a new database and imports the
''' sheet into T100_Data. It then splits each line's quantity into case and loose-piece parts
''' (T110_区分換算) and builds per-customer and per-item ABC rank tables (T150 by shipping unit, T160
''' over all shipments). The per-row ranks are merged into T180, and the final table T200 is
''' assembled, with the T160 ranks joined in at the end. Each step reads tables built by the one
''' before, so the call order inside the button handler must stay as it is.
''' </summary>
Public Class E1A_データ前処理F
    Private Sub EIQ_AIモデル前処理F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        著作L.Text = K1.著作
        K1.フォルダー確認()
    End Sub

    Private Sub 出荷データから作成開始Bt_Click(sender As Object, e As EventArgs) Handles 出荷データから作成開始Bt.Click

        ' Each run starts from a freshly created database, which the CREATE TABLE statements below
        ' rely on, since none of them check whether the table already exists.
        AccessDbManager.Db新規作成(K1.MyDB)
        ' Every step below reads T100_Data, so a failed import ends the run here.
        If Not AccessDbManager.ImportExcelToAccess(K1.MyDB, "T100_Data", K1.ShippingExcel, K1.ShippingSheet) Then Return
        メモ1Tb.Text = "Db新規作成 出荷データインポート 完了"
        メモ1Tb.BackColor = Color.LightYellow
        Me.Refresh()

        ''********************************************************************
        ''T110_区分換算
        ''********************************************************************
        メモ2Tb.Text = "T110_区分換算 開始"
        処理進度1Tb.BackColor = Color.PaleTurquoise
        Me.Refresh()
        ' T110 must be filled before T200作成, because every rank table sums a T110 column joined to
        ' T100_Data on 行連番.
        Call T110_区分換算()
        メモ2Tb.Text = "T110_区分換算 完了"
        メモ2Tb.BackColor = Color.LightYellow
        Me.Refresh()

        ''********************************************************************
        '' T200作成 ﾃﾞｰﾀ加工
        ''********************************************************************
        Call T200作成_EIQデータ加工()

        処理進度2Tb.BackColor = Color.PaleTurquoise
        Me.Refresh()

        ''********************************************************************
        ''全出荷GPLランク
        ''********************************************************************
        メモ3Tb.Text = "全出荷GPLランク 開始"
        ' This must run after T200作成_EIQデータ加工. That method deletes T160* and creates T200, and
        ' this step rebuilds T160 and then rewrites T200 with its ranks.
        Call 全出荷GPLランク()
        メモ3Tb.Text = "全出荷GPLランク 終了"
        メモ3Tb.BackColor = Color.LightYellow
        Me.Refresh()
        処理進度3Tb.BackColor = Color.PaleTurquoise
        Me.Refresh()

        メモ4Tb.Text = "乱数 追加開始"
        処理進度4Tb.BackColor = Color.PaleTurquoise
        Me.Refresh()
        ' Random values and judgements are added only once T200 and the T150/T160 tables are
        ' complete.
        AccessDbManager.乱数追加()
        メモ4Tb.Text = "乱数 追加終了"
        メモ4Tb.BackColor = Color.LightYellow
        Me.Refresh()

        ''********************************************************************
        AccessDbManager.T150_T160に判定を追加()
        メモ5Tb.Text = "T150_T160に判定を追加 完了"
        メモ5Tb.BackColor = Color.LightYellow
        Me.Refresh()
        メモ6Tb.Text = "E1A_データ前処理 完了。  閉じて,メニューに戻る"
        処理進度5完了Tb.BackColor = Color.PaleTurquoise
        Me.Refresh()

    End Sub

    Private Sub E1_閉じるBt_Click(sender As Object, e As EventArgs) Handles E1_閉じるBt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The three steps must run in this order: create the table, insert the quantity breakdown,
    ''' then classify each row from the inserted Cケ and Bバ values.
    ''' </summary>
    Private Sub T110_区分換算()
        ''テーブル作成
        T110_区分換算テーブル作成()
        ''計算
        各換算計算()
        ''出荷単位区分
        出荷単位区分()
    End Sub

    Private Sub T110_区分換算テーブル作成()
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("CREATE TABLE T110_区分換算 (")
        sql.AppendLine("  行連番 INT PRIMARY KEY,")
        sql.AppendLine("  ダミー TEXT(1),")
        sql.AppendLine("  出荷単位 TEXT(14),")
        sql.AppendLine("  C行 FLOAT, Cバ FLOAT, Cケ FLOAT, CPL FLOAT, C容 FLOAT, C重 FLOAT,")
        sql.AppendLine("  B行 FLOAT, Bバ FLOAT, Bケ FLOAT, BPL FLOAT, B容 FLOAT, B重 FLOAT,")
        sql.AppendLine("  G行 FLOAT, Gバ FLOAT, Gケ FLOAT, GPL FLOAT, G容 FLOAT, G重 FLOAT,")
        sql.AppendLine("  保管設備 FLOAT,")
        sql.AppendLine("  出荷設備 FLOAT")
        sql.AppendLine(");")

        AccessDbManager.SQL実行(sql.ToString)

        ' These indexes back the joins on 行連番 and the filters on 出荷単位 that later steps run.
        Dim sql3 As New List(Of String) From {
            "CREATE INDEX idx_行連番 ON T110_区分換算(行連番);",
            "CREATE INDEX idx_出荷単位 ON T110_区分換算(出荷単位);"
        }
        AccessDbManager.Sqlcommands_Add(sql3)

    End Sub

    ''' <summary>
    ''' Splits each T100_Data line into a whole-case part (C), a loose-piece remainder (B) and the
    ''' total (G), each counted in pieces, cases, pallets, volume and weight. For example, with
    ''' バラ数=25, ケース入数=12 and PLケース積付数=4: Gバ=25, Gケ≈2.083 and GPL≈0.521; Cケ=Int(2.083)=2, Cバ=24 and
    ''' CPL=0.5; Bバ=25−24=1 and Bケ=1/12≈0.083.
    ''' </summary>
    Private Sub 各換算計算()
        Dim sqlcommands As New List(Of String)
        ' The DELETE makes the INSERT repeatable without primary-key clashes on 行連番.
        sqlcommands.Add("DELETE FROM T110_区分換算;")
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("INSERT INTO T110_区分換算 ( 行連番, Gバ, Gケ, GPL, G容, G重, Cバ, Cケ, CPL, C容, C重, Bバ, Bケ, BPL, B容, B重 )")
        sql.AppendLine("SELECT ")
        sql.AppendLine("  D.行連番,")
        sql.AppendLine("  D.バラ数, D.バラ数/D.ケース入数, (D.バラ数/D.ケース入数)/D.PLケース積付数, (D.バラ数/D.ケース入数)*D.ケース容積, (D.バラ数/D.ケース入数)*D.ケース重量,")
        'C
        sql.AppendLine("  Int(D.バラ数/D.ケース入数)*D.ケース入数, Int(D.バラ数/D.ケース入数), (Int(D.バラ数/D.ケース入数))/D.PLケース積付数, Int(D.バラ数/D.ケース入数)*D.ケース容積, Int(D.バラ数/D.ケース入数)*D.ケース重量,")
        'B
        sql.AppendLine("  D.バラ数-(Int(D.バラ数/D.ケース入数)*D.ケース入数),")
        sql.AppendLine("  (D.バラ数-(Int(D.バラ数/D.ケース入数)*D.ケース入数))/D.ケース入数,")
        sql.AppendLine("  ((D.バラ数-(Int(D.バラ数/D.ケース入数)*D.ケース入数))/D.ケース入数)/D.PLケース積付数,")
        sql.AppendLine("  ((D.バラ数-(Int(D.バラ数/D.ケース入数)*D.ケース入数))/D.ケース入数)*D.ケース容積,")
        sql.AppendLine("  ((D.バラ数-(Int(D.バラ数/D.ケース入数)*D.ケース入数))/D.ケース入数)*D.ケース重量")
        sql.AppendLine("FROM T100_Data AS D;")
        sqlcommands.Add(sql.ToString)
        AccessDbManager.Sqlcommands_Add(sqlcommands)
    End Sub

    Private Sub 出荷単位区分()
        Dim sqlcommands As New List(Of String)
        ' Classifies each row from the split above. With Cケ=2 and Bバ=1, the row gets C行=1, B行=1,
        ' G行=2 and 'ケースバラ単位出荷'. With バラ数=10 and ケース入数=12 (Cケ=0, Bバ=10), it gets C行=0, B行=1, G行=1
        ' and 'バラ単位出荷'. Switch takes the first true condition, so a row with neither cases nor
        ' pieces also falls through to 'バラ単位出荷'.
        Dim sqlStatement As String = "UPDATE T110_区分換算 SET C行 = IIf(Cケ>=1, 1, 0), B行 = IIf(Bバ>=1, 1, 0), G行 = IIf(Cケ>=1 AND Bバ>=1, 2, 1), 出荷単位 = Switch(Cケ>=1 AND Bバ>=1, 'ケースバラ単位出荷', Cケ>=1, 'ケース単位出荷', True, 'バラ単位出荷');"
        sqlcommands.Add(sqlStatement)
        AccessDbManager.Sqlcommands_Add(sqlcommands)
    End Sub

    Private Sub 全出荷GPLランク()
        全出荷GPLランク作成()
        T200列追加()
    End Sub

    Private Sub 全出荷GPLランク作成()

        ''********************************************************************
        ''ランク設定はKye方式をとる
        ''********************************************************************
        '' ランク設定
        K1.My_DATA1読込()

        ''********************************************************************
        'T160_全出荷E集計
        'T160_全出荷I集計
        ''********************************************************************
        AccessDbManager.DEL_table("T160*")
        Dim 表 As Object
        Dim 出荷方法 As String = "全出荷"
        ' The rank key is also used as a T110_区分換算 column name inside Sum(), so it must name an
        ' existing T110 column. Here it is the pallet count GPL, taken over all shipments.
        Dim ランクキー As String = "GPL"   'MyData.K(持込).区分換算情報を参考にする.列名
        Dim IE As String
        Dim 記号キー As String = "GPL"

        表 = "T160_全出荷E集計"
        IE = "出荷先"
        K1.ランク記号 = 記号キー + "E"
        ランク作成2(出荷方法, 表, IE, K1.ランク記号, ランクキー)
        表 = "T160_全出荷I集計"
        IE = "アイテム"
        K1.ランク記号 = 記号キー + "I"
        ランク作成2(出荷方法, 表, IE, K1.ランク記号, ランクキー)

    End Sub

    ''' <summary>
    ''' Runs the same SQL sequence as ランク作成 but also adds a 判定 column, and parses the percentages
    ''' with Double.Parse, which throws on empty or non-numeric text.
    ''' </summary>
    Private Sub ランク作成2(出荷方法 As String, Mytable1 As Object, IE As String, ランク記号 As String, ランクキー As String)
        ''Sqlコマンドを作成して、大量発行

        Dim sqlcommands As New List(Of String)

        ''集計
        sqlcommands.Add("SELECT  T100_Data." & IE & ", """ & ランクキー & """ AS ランクキー, Sum([T110_区分換算]![" & ランクキー & "]) AS キー INTO " & Mytable1 & " FROM  T100_Data LEFT JOIN T110_区分換算  ON T100_Data.行連番 = T110_区分換算.行連番 GROUP BY  T100_Data." & IE & ", """ & ランクキー & """ HAVING Sum([T110_区分換算]![" & ランクキー & "])<>0 ORDER BY Sum([T110_区分換算]![" & ランクキー & "]) DESC;")

        ' The COUNTER column numbers the existing rows as they were stored by the ordered SELECT
        ' INTO, so 順位=1 is the largest キー.
        sqlcommands.Add("ALTER TABLE " & Mytable1 & " ADD COLUMN 順位 COUNTER")

        sqlcommands.Add("ALTER Table " & Mytable1 & " Add 累計 FLOAT")
        ' DSum adds up キー over all rows whose rank is at most the current one, which gives a
        ' running total. For example, keys 50, 30 and 20 give 累計 values of 50, 80 and 100.
        sqlcommands.Add("UPDATE " & Mytable1 & " Set " & Mytable1 & ".累計 = DSum(""キー"",""" & Mytable1 & """,""順位<="" & [順位])*1;")

        sqlcommands.Add("ALTER Table " & Mytable1 & " Add 累計比 FLOAT")
        sqlcommands.Add("Select Max(" & Mytable1 & ".累計) As 累計のMax INTO T001 FROM " & Mytable1 & ";")
        ' The largest running total is the grand total, so 累計比 rises to 1.0. In the example above
        ' it is 0.5, 0.8 and 1.0.
        sqlcommands.Add("UPDATE " & Mytable1 & ", T001 Set " & Mytable1 & ".累計比 = [" & Mytable1 & "]![累計]/[T001]![累計のMax];")
        sqlcommands.Add("Drop table T001")


        ' The percentages are stacked into cumulative upper bounds. With A1=10, A2=10, B=30 and
        ' C=30, the bounds are rA1=0.1, rA2=0.2, rB=0.5 and rC=0.8.
        Dim rA1 As Double = Double.Parse(K1.ランクA1) / 100
        Dim rA2 As Double = Double.Parse(K1.ランクA2) / 100 + rA1
        Dim rB As Double = Double.Parse(K1.ランクB) / 100 + rA2
        Dim rC As Double = Double.Parse(K1.ランクC) / 100 + rB
        Dim rD As Double = Double.Parse(K1.ランクD) / 100 + rC

        sqlcommands.Add("ALTER Table " & Mytable1 & " Add 判定 TEXT(10)")

        sqlcommands.Add("ALTER Table " & Mytable1 & " Add ランク TEXT(10)")

        sqlcommands.Add("ALTER TABLE " & Mytable1 & " ADD COLUMN 備考 TEXT(2)")


        ' Nested IIf picks the first bound the ratio does not exceed. With the bounds above, 0.35
        ' gets B and anything above 0.8 gets D. The Doubles are concatenated as text, so they must
        ' format with a dot for Access SQL to parse them.
        sqlcommands.Add("UPDATE " & Mytable1 & " Set " & Mytable1 & ".[ランク] = IIf([" & Mytable1 & "]![累計比]<=" & rA1 & ",""A1"",IIf([" & Mytable1 & "]![累計比]<=" & rA2 & ",""A2"",IIf([" & Mytable1 & "]![累計比]<=" & rB & ",""B"",IIf([" & Mytable1 & "]![累計比]<=" & rC & ",""C"",""D""))));")

        ''ランクの作成（セット2-1)

        AccessDbManager.Sqlcommands_Add(sqlcommands)

    End Sub

    ''' <summary>
    ''' Layout is suspended while the long SQL batches run, and Finally resumes and repaints it even
    ''' if a step throws.
    ''' </summary>
    Private Sub T200作成_EIQデータ加工()
        Me.SuspendLayout()
        Try
            ' The My_DATA1 table is created before EIQ分析用データ作成 starts building the rank tables.
            K1.My_DATA1テーブル作成()
            EIQ分析用データ作成()
        Finally
            Me.ResumeLayout()
            Me.Refresh()
        End Try
    End Sub

    Public Sub T200列追加()
        Dim sqlcommands As New List(Of String)

        ' 順位 is turned from a COUNTER into a plain number before T160 is joined into T200.
        sqlcommands.Add("ALTER TABLE T160_全出荷E集計 ALTER COLUMN 順位 NUMBER")
        sqlcommands.Add("ALTER TABLE T160_全出荷I集計 ALTER COLUMN 順位 NUMBER")
        AccessDbManager.Sqlcommands_Add(sqlcommands)

        Dim sqlcommand2 As New List(Of String)
        Dim my_DATAT As String = "T200"

        ''そのテーブルを消去
        AccessDbManager.DEL_table("T190*")

        ' Access cannot add joined columns to T200 in place, so the join is written into T190,
        ' T200 is dropped and recreated from T190, and T190 is dropped. Customers or items without
        ' a T160 row get Null in the four new columns.
        sqlcommand2.Add("SELECT T200.*, [T160_全出荷E集計]![順位] AS GPL計算E数, [T160_全出荷E集計]![ランク] AS GPLEランク, [T160_全出荷I集計]![順位] AS GPL計算I数, [T160_全出荷I集計]![ランク] AS GPLIランク INTO T190 FROM (T200 LEFT JOIN T160_全出荷E集計 ON T200.出荷先 = T160_全出荷E集計.出荷先) LEFT JOIN T160_全出荷I集計 ON T200.[アイテム] = T160_全出荷I集計.[アイテム]; ")
        sqlcommand2.Add("DROP TABLE T200")

        sqlcommand2.Add("Select * into T200 from T190")
        sqlcommand2.Add("DROP TABLE T190")

        ''AccessDbManagerにsqlcommandの送信

        AccessDbManager.Sqlcommands_Add(sqlcommand2)

    End Sub

    ''********************************************************************
    ''EIQランク表示テーブルを作る
    ''********************************************************************
    Private Sub EIQ分析用データ作成()
        ''そのテーブルを消去

        AccessDbManager.DEL_table("T150*")
        AccessDbManager.DEL_table("T160*")
        AccessDbManager.DEL_table("T180*")
        AccessDbManager.DEL_table("T190*")
        AccessDbManager.DEL_table("T200*")

        Dim 表 As Object
        Dim 出荷方法 As String = "ケース単位出荷"
        ' The case and loose-piece rank keys come from K1 and must name T110_区分換算 columns, as in
        ' ランク作成2.
        Dim ランクキー As String = K1.ケース出荷ランクキー  'MyData.K(持込).区分換算情報を参考にする.列名
        表 = "T150_C単位出荷E集計"
        Dim IE As String = "出荷先"

        K1.ランク記号 = K1.ケース出荷ランクキー & "E"
        ランク作成(出荷方法, 表, IE, K1.ランク記号, ランクキー)
        表 = "T150_C単位出荷I集計"
        IE = "アイテム"
        K1.ランク記号 = K1.ケース出荷ランクキー & "I"
        ランク作成(出荷方法, 表, IE, K1.ランク記号, ランクキー)

        出荷方法 = "バラ単位出荷"
        ランクキー = K1.バラ出荷ランクキー    'MyData.K(持込).区分換算情報を参考にする.列名
        表 = "T150_B単位出荷E集計"
        IE = "出荷先"

        K1.ランク記号 = K1.バラ出荷ランクキー & "E"
        ランク作成(出荷方法, 表, IE, K1.ランク記号, ランクキー)
        表 = "T150_B単位出荷I集計"
        IE = "アイテム"
        K1.ランク記号 = K1.バラ出荷ランクキー & "I"
        ランク作成(出荷方法, 表, IE, K1.ランク記号, ランクキー)
        ''********************************************************************
        ''T180_EIQランク
        ''********************************************************************

        T180_EIQランク_テーブル作成()
        T180_EIQランク組込()
        T200Table作成()
    End Sub

    ''' <summary>
    ''' Produces a ranked summary table from T100_Data and T110 with the same steps as ランク作成2, minus
    ''' the 判定 column, and converts the percentages with CDbl.
    ''' </summary>
    Private Sub ランク作成(出荷方法 As String, Mytable1 As Object, IE As String, ランク記号 As String, ランクキー As String)

        ''Sqlコマンドを作成して、大量発行

        Dim sqlcommands As New List(Of String)
        ''集計

        sqlcommands.Add("SELECT  T100_Data." & IE & ", """ & ランクキー & """ AS ランクキー, Sum([T110_区分換算]![" & ランクキー & "]) AS キー INTO " & Mytable1 & " FROM  T100_Data LEFT JOIN T110_区分換算  ON T100_Data.行連番 = T110_区分換算.行連番 GROUP BY  T100_Data." & IE & ", """ & ランクキー & """ HAVING Sum([T110_区分換算]![" & ランクキー & "])<>0 ORDER BY Sum([T110_区分換算]![" & ランクキー & "]) DESC;")

        sqlcommands.Add("ALTER TABLE " & Mytable1 & " ADD COLUMN 順位 COUNTER")

        sqlcommands.Add("ALTER Table " & Mytable1 & " Add 累計 FLOAT")
        sqlcommands.Add("UPDATE " & Mytable1 & " Set " & Mytable1 & ".累計 = DSum(""キー"",""" & Mytable1 & """,""順位<="" & [順位])*1;")

        sqlcommands.Add("ALTER Table " & Mytable1 & " Add 累計比 FLOAT")
        sqlcommands.Add("Select Max(" & Mytable1 & ".累計) As 累計のMax INTO T001 FROM " & Mytable1 & ";")
        sqlcommands.Add("UPDATE " & Mytable1 & ", T001 Set " & Mytable1 & ".累計比 = [" & Mytable1 & "]![累計]/[T001]![累計のMax];")
        sqlcommands.Add("Drop table T001")


        Dim rA1 As Double = CDbl(K1.ランクA1) / 100
        Dim rA2 As Double = CDbl(K1.ランクA2) / 100 + rA1
        Dim rB As Double = CDbl(K1.ランクB) / 100 + rA2
        Dim rC As Double = CDbl(K1.ランクC) / 100 + rB
        Dim rD As Double = CDbl(K1.ランクD) / 100 + rC


        sqlcommands.Add("ALTER Table " & Mytable1 & " Add ランク TEXT(10)")

        sqlcommands.Add("ALTER TABLE " & Mytable1 & " ADD COLUMN 備考 TEXT(2)")


        sqlcommands.Add("UPDATE " & Mytable1 & " Set " & Mytable1 & ".[ランク] = IIf([" & Mytable1 & "]![累計比]<=" & rA1 & ",""A1"",IIf([" & Mytable1 & "]![累計比]<=" & rA2 & ",""A2"",IIf([" & Mytable1 & "]![累計比]<=" & rB & ",""B"",IIf([" & Mytable1 & "]![累計比]<=" & rC & ",""C"",""D""))));")

        ''ランクの作成（セット2-1)

        AccessDbManager.Sqlcommands_Add(sqlcommands)

    End Sub


    Private Sub T180_EIQランク_テーブル作成()

        Dim sqlcommands As New List(Of String)
        ' One row per shipment line holds the four rank positions and rank labels, which are
        ' filled by T180_EIQランク組込.
        sqlcommands.Add("CREATE TABLE T180_EIQランク(行連番 INT,出荷先 TEXT(20),アイテム TEXT(20),C計算E数 INT,CEランク TEXT(10),C計算I数 INT,CIランク TEXT(10),B計算E数 INT,BEランク TEXT(10),B計算I数 INT,BIランク TEXT(10));")
        AccessDbManager.Sqlcommands_Add(sqlcommands)
    End Sub

    Private Sub T180_EIQランク組込()

        Dim C1 As String = K1.ケース出荷ランクキー & "E_"
        Dim C2 As String = K1.ケース出荷ランクキー & "I_"
        Dim B1 As String = K1.バラ出荷ランクキー & "E_"
        Dim B2 As String = K1.バラ出荷ランクキー & "I_"

        ' Rows are first copied from T100_Data, then each UPDATE fills only the rows whose line
        ' contains that unit: C columns where C行>0 and B columns where B行>0. Rows without that
        ' unit keep Null in those columns.
        Dim sqlcommands As New List(Of String) From {
            "DELETE From T180_EIQランク",
            "INSERT INTO T180_EIQランク ( 行連番, 出荷先, アイテム ) Select T100_Data.行連番, T100_Data.出荷先, T100_Data.[アイテム] FROM T100_Data;",
            String.Format("UPDATE (T180_EIQランク LEFT JOIN T110_区分換算 On T180_EIQランク.行連番 = T110_区分換算.行連番) LEFT JOIN T150_C単位出荷E集計 On T180_EIQランク.出荷先 = T150_C単位出荷E集計.出荷先 Set T180_EIQランク.C計算E数 = [T150_C単位出荷E集計]![順位], T180_EIQランク.CEランク = '{0}' & RTrim([T150_C単位出荷E集計]![ランク]) WHERE (((T110_区分換算.C行)>0));", C1),
            String.Format("UPDATE (T180_EIQランク LEFT JOIN T110_区分換算 On T180_EIQランク.行連番 = T110_区分換算.行連番) LEFT JOIN T150_C単位出荷I集計 On T180_EIQランク.アイテム = T150_C単位出荷I集計.アイテム Set T180_EIQランク.C計算I数 = [T150_C単位出荷I集計]![順位], T180_EIQランク.CIランク = '{0}' & RTrim([T150_C単位出荷I集計]![ランク]) WHERE (((T110_区分換算.C行)>0));", C2),
            String.Format("UPDATE (T180_EIQランク LEFT JOIN T110_区分換算 On T180_EIQランク.行連番 = T110_区分換算.行連番) LEFT JOIN T150_B単位出荷E集計 On T180_EIQランク.出荷先 = T150_B単位出荷E集計.出荷先 Set T180_EIQランク.B計算E数 = [T150_B単位出荷E集計]![順位], T180_EIQランク.BEランク = '{0}' & RTrim([T150_B単位出荷E集計]![ランク]) WHERE (((T110_区分換算.B行)>0));", B1),
            String.Format("UPDATE (T180_EIQランク LEFT JOIN T110_区分換算 On T180_EIQランク.行連番 = T110_区分換算.行連番) LEFT JOIN T150_B単位出荷I集計 On T180_EIQランク.アイテム = T150_B単位出荷I集計.アイテム Set T180_EIQランク.B計算I数 = [T150_B単位出荷I集計]![順位], T180_EIQランク.BIランク = '{0}' & RTrim([T150_B単位出荷I集計]![ランク]) WHERE (((T110_区分換算.B行)>0));", B2)
        }

        AccessDbManager.Sqlcommands_Add(sqlcommands)

    End Sub

    Private Sub T200Table作成()
        ' T200 keeps every T100_Data line through LEFT JOINs on 行連番, and adds the full T110
        ' breakdown and the T180 ranks next to the source columns.
        Dim sqlcommands0 As New List(Of String) From {"Select T100_Data.*, T110_区分換算.[ダミー], T110_区分換算.出荷単位, T110_区分換算.C行, T110_区分換算.Cバ, T110_区分換算.Cケ, T110_区分換算.CPL, T110_区分換算.C容, T110_区分換算.C重, T110_区分換算.B行, T110_区分換算.Bバ, T110_区分換算.Bケ, T110_区分換算.BPL, T110_区分換算.B容, T110_区分換算.B重, T110_区分換算.G行, T110_区分換算.Gバ, T110_区分換算.Gケ, T110_区分換算.GPL, T110_区分換算.G容, T110_区分換算.G重, T180_EIQランク.C計算E数, T180_EIQランク.CEランク, T180_EIQランク.C計算I数, T180_EIQランク.CIランク, T180_EIQランク.B計算E数, T180_EIQランク.BEランク, T180_EIQランク.B計算I数, T180_EIQランク.BIランク INTO T200 FROM (T100_Data LEFT JOIN T110_区分換算 On T100_Data.行連番 = T110_区分換算.行連番) LEFT JOIN T180_EIQランク On T100_Data.行連番 = T180_EIQランク.行連番;"}

        AccessDbManager.Sqlcommands_Add(sqlcommands0)

    End Sub

End Class
