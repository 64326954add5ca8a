' Builds the table named by MyTable from a random sample of destinations and items. Each row of
' T160_全出荷E集計 and T160_全出荷I集計 is marked Yes when its 乱数 is at or below the given threshold, and a
' copy with 'A' before the name and 乱数 plus 1 is appended and marked the same way. T200 rows of
' Yes destinations go to T320_計算対象ダミー, and those rows with a Yes item go to MyTable.
Imports Microsoft.ML
Imports Microsoft.ML.Data
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb

Module 出荷データ集計
    Public Sub 計算対象作成(MyTable As String, E採用判定値 As Double, I採用判定値 As Double)

        ' Tables matching T30*, T32*, T35* and T40* go to DEL_table first; the SELECT ... INTO
        ' steps below then create T300_E乱数, T300_I乱数 and T320_計算対象ダミー.
        AccessDbManager.DEL_table("T30*")
        AccessDbManager.DEL_table("T32*")
        AccessDbManager.DEL_table("T35*")
        AccessDbManager.DEL_table("T40*")

        MySQL = "SELECT T160_全出荷E集計.順位, T160_全出荷E集計.出荷先, T160_全出荷E集計.出荷先 AS 出荷先1, T160_全出荷E集計.乱数, " &
           E採用判定値 & " AS E採用判定値, " &
           "IIf([T160_全出荷E集計]![乱数]<=" & E採用判定値 & ",'Yes','No') AS E判定 " &
           "INTO T300_E乱数 FROM T160_全出荷E集計;"
        AccessDbManager.SQL実行(MySQL)

        ' The copy keeps the original 出荷先 and is judged on 乱数 + 1. Example: 乱数 0.3 with threshold
        ' 0.5 gives Yes for the original and No for the copy, at 1.3.
        MySQL = "INSERT INTO T300_E乱数 (" &
        " 順位, 出荷先, 出荷先1, 乱数, E採用判定値, E判定 )" &
        " SELECT T160_全出荷E集計.順位, T160_全出荷E集計.出荷先, 'A' & [出荷先] AS 出荷先1," &
        " [T160_全出荷E集計]![乱数]+1 AS 乱数, " & E採用判定値 & " AS E採用判定値, " &
        "IIf(([T160_全出荷E集計]![乱数]+1)<=" & E採用判定値 & ",'Yes','No') AS E判定 " &
        "FROM T160_全出荷E集計;"
        AccessDbManager.SQL実行(MySQL)

        MySQL = "SELECT T160_全出荷I集計.順位, T160_全出荷I集計.[アイテム], T160_全出荷I集計.[アイテム] AS アイテム1, T160_全出荷I集計.乱数, " &
           I採用判定値 & " AS I採用判定値, " &
          "IIf([T160_全出荷I集計]![乱数]<=" & I採用判定値 & ",'Yes','No') AS I判定 " &
          "INTO T300_I乱数 FROM T160_全出荷I集計;"
        AccessDbManager.SQL実行(MySQL)

        MySQL = "INSERT INTO T300_I乱数 (" &
            " 順位, アイテム, アイテム1, 乱数, I採用判定値, I判定 )" &
            " SELECT T160_全出荷I集計.順位, T160_全出荷I集計.[アイテム], 'A' & [アイテム] AS アイテム1," &
            " [T160_全出荷I集計]![乱数]+1 AS 乱数, " & I採用判定値 & " AS I採用判定値, " &
            "IIf(([T160_全出荷I集計]![乱数]+1)<=" & I採用判定値 & ",'Yes','No') AS I判定 " &
            "FROM T160_全出荷I集計;"
        AccessDbManager.SQL実行(MySQL)

        ' T320 の作成：
        ' T300_E乱数からE判定='Yes'の出荷先を起点として、T200のG*フィールドを取得
        MySQL = "SELECT
                   T300_E乱数.E判定,
                   T200.行連番,
                   T300_E乱数.出荷先,
                   T300_E乱数.出荷先１,
                   T200.[アイテム],
                   T200.G行,
                   T200.Gバ,
                   T200.Gケ,
                   T200.GPL,
                   T200.G容,
                   T200.G重
                INTO
                   T320_計算対象ダミー
                FROM
                    T300_E乱数
                INNER JOIN T200 ON T300_E乱数.出荷先 = T200.出荷先
                WHERE
                    (((T300_E乱数.E判定) = 'Yes'));"
        AccessDbManager.SQL実行(MySQL)

        '-----------------------------------------------------------------------------------------------------
        '　計算対象作成　T32* から　item抽出
        '-----------------------------------------------------------------------------------------------------
        ' T300_I乱数からI判定='Yes'のアイテムを起点として、T320から全フィールドを取得し、
        ' 最終的なMyTableに格納
        MySQL = "SELECT
                    T300_I乱数.I判定,
                    T300_I乱数.[アイテム1],
                    T320_計算対象ダミー.*
                INTO
                    " & MyTable & "
                FROM
                    T300_I乱数
                    INNER JOIN T320_計算対象ダミー ON T300_I乱数.[アイテム] = T320_計算対象ダミー.[アイテム]
                WHERE
                    (((T300_I乱数.I判定) = 'Yes'));"
        ' MyTable is placed into the SQL text as the target table name. Both joins use the
        ' unprefixed name, so a destination or item whose copy is also Yes makes its T200 rows
        ' appear twice in MyTable.
        AccessDbManager.SQL実行(MySQL)

    End Sub

End Module
