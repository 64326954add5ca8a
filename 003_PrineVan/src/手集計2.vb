''' <summary>
''' Builds a sampled calculation set from shipping data in Access tables. T300_E乱数 and T300_I乱数 mark
''' each destination and item from the T160 totals as adopted when its 乱数 is within a threshold, and
''' add an 'A'-prefixed copy of each row with 乱数 raised by one. T800_計算対象作成 needs both results,
''' joining them to T200 lines.
''' </summary>
Module 手集計2

    Public Sub T300_E乱数(E採用判定値 As Double)

        ' Clears tables matching T300_E* so the SELECT INTO below can recreate T300_E乱数.
        AccessDbManager.DEL_table("T300_E*")
        'T160_全出荷E集計から乱数と判定

        EiqAnalysisState.MySQL = "SELECT
                    T160_全出荷E集計.順位,
                    T160_全出荷E集計.出荷先,
                    T160_全出荷E集計.出荷先 AS 出荷先1,
                    T160_全出荷E集計.乱数,
                    IIf([T160_全出荷E集計]![乱数]<=" & E採用判定値 & ",'Yes','No') AS 判定,
                    NULL AS ランク
                INTO
                    T300_E乱数
                FROM
                    T160_全出荷E集計;"
        AccessDbManager.SQL実行(EiqAnalysisState.MySQL)

        'E採用判定
        EiqAnalysisState.MySQL = "INSERT INTO T300_E乱数 ( 順位, 出荷先, 出荷先1, 乱数, 判定, ランク ) 
                    SELECT T160_全出荷E集計.順位, T160_全出荷E集計.出荷先, 'A' & [出荷先] AS 出荷先1, [乱数]+1 AS 乱数1, 
                        IIf([T160_全出荷E集計]![乱数]+1<=" & E採用判定値 & ",'Yes','No') AS 判定, '未定' AS ランク
                    FROM T160_全出荷E集計;"

        ' With a threshold of 0.5, a row with 乱数 0.3 is Yes while its copy, at 1.3, is No; copies
        ' are adopted only when the threshold exceeds their raised 乱数.
        AccessDbManager.SQL実行(EiqAnalysisState.MySQL)

    End Sub

    Public Sub T300_I乱数(I採用判定値 As Double)

        AccessDbManager.DEL_table("T300_I*")

        EiqAnalysisState.MySQL = "SELECT T160_全出荷I集計.順位, T160_全出荷I集計.[アイテム], T160_全出荷I集計.[アイテム] AS アイテム1, 
                        T160_全出荷I集計.乱数, " & I採用判定値 & " AS I採用判定値, IIf([T160_全出荷I集計]![乱数]<=" & I採用判定値 & ",'Yes','No') AS I判定, '未定' AS ランク 
                    INTO T300_I乱数
                    FROM T160_全出荷I集計;"
        AccessDbManager.SQL実行(EiqAnalysisState.MySQL)

        'I採用判定
        EiqAnalysisState.MySQL = "INSERT INTO T300_I乱数 ( 順位, アイテム, アイテム1, 乱数, I判定, ランク ) 
                    SELECT T160_全出荷I集計.順位, T160_全出荷I集計.[アイテム], 'A' & [アイテム] AS アイテム1, [乱数]+1 AS 乱数1, 
                        IIf([T160_全出荷I集計]![乱数]+1<=" & I採用判定値 & ",'Yes','No') AS I判定, '未定' AS ランク
                    FROM T160_全出荷I集計;"
        ' The insert gives no value for I採用判定値, so copied rows do not carry the threshold.
        AccessDbManager.SQL実行(EiqAnalysisState.MySQL)

    End Sub

    Public Sub T800_計算対象作成()
        AccessDbManager.DEL_table("T780*")
        AccessDbManager.DEL_table("T800*")

        ' Adopted copies keep the original 出荷先, so one T200 line can appear twice, once under each
        ' adopted 出荷先1.
        EiqAnalysisState.MySQL = "SELECT
                        T200.行連番,
                        T300_E乱数.出荷先1,
                        T200.アイテム,
                        T200.G行,
                        T200.Gバ,
                        T200.Gケ,
                        T200.GPL,
                        T200.G容,
                        T200.G重
                    INTO
                        T780_採用出荷先
                    FROM
                        T300_E乱数
                        INNER JOIN T200 ON T300_E乱数.出荷先 = T200.出荷先
                    WHERE
                        (((T300_E乱数.判定) = 'Yes'));"
        AccessDbManager.SQL実行(EiqAnalysisState.MySQL)

        ' The LEFT JOIN keeps each adopted item even with no adopted destination line, leaving its
        ' 行連番 and G columns empty; output uses アイテム1, so copies appear under their 'A' name.
        EiqAnalysisState.MySQL = "SELECT
                        T780_採用出荷先.行連番,
                        T780_採用出荷先.出荷先1 as 出荷先,
                        T300_I乱数.[アイテム1] as アイテム,
                        T780_採用出荷先.G行,
                        T780_採用出荷先.Gバ,
                        T780_採用出荷先.Gケ,
                        T780_採用出荷先.GPL,
                        T780_採用出荷先.G容,
                        T780_採用出荷先.G重
                    INTO
                        T800_計算対象
                    FROM
                        T300_I乱数
                        LEFT JOIN T780_採用出荷先 ON T300_I乱数.[アイテム] = T780_採用出荷先.[アイテム]
                    WHERE
                        (((T300_I乱数.I判定) = 'Yes'));"
        AccessDbManager.SQL実行(EiqAnalysisState.MySQL)

    End Sub


End Module
