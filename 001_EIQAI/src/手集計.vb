' Samples and ranks shipping data held in an Access database, then condenses it into one
' T500_データモデル row. T300_E乱数 and T300_I乱数 copy a destination table and an item table twice, the
' second time with an 'A' prefix and 乱数+1. T350_計算対象1 with T350_計算対象2, or T350_計算対象作成 with 'Yes'
' flags instead, join the kept rows to T200 into T350_計算対象. T360_全出荷E集計 and T360_全出荷I集計 rank
' destinations and items A1 to D by cumulative PL share and stamp the ranks on T350_計算対象,
' T400_クロス集計 totals it per rank pair, and T500_データモデル更新改 writes those totals as a 5×5 grid. The
' steps pass data only through tables, the view Q350_計算対象1, the shared MySQL string and globals
' such as MyDB, so they must run in that order.
Imports System.Data.OleDb
Imports System.Text


Module 手集計

    ''' <summary>
    ''' Rebuilds T300_E乱数 in two passes, so each source row appears twice: once as is, with an empty
    ''' 判定 and NULL ランク, and once as a copy with 出荷先1 prefixed by 'A', 乱数 raised by 1 and ランク '未定'.
    ''' Every row also records the source table name in ETable.
    ''' </summary>
    Sub T300_E乱数(ETable As String)

        ' SELECT INTO cannot create a table that already exists, so the old T300_E tables are
        ' cleared first.
        AccessDbManager.DEL_table("T300_E*")
        ' ETable is spliced into the SQL as a table name, so it must name a table in the database.
        ' Here 出荷先1 starts equal to 出荷先, and the copy rows below differ from these only in 出荷先1,
        ' 乱数 and ランク.
        MySQL =
            "SELECT
                    " & ETable & ".順位,
                    " & ETable & ".出荷先,
                    " & ETable & ".出荷先 AS 出荷先1,
                    " & ETable & ".乱数,
                    '' AS 判定,
                    NULL AS ランク,
                    '" & ETable & "' AS ETable
                INTO
                    T300_E乱数
                FROM
                    " & ETable & ";"
        Call AccessDbManager.SQL実行(MySQL)

        ' INSERT INTO … SELECT matches columns by position, so the alias 乱数1 still lands in 乱数.
        ' Example: 出荷先 X01 with 乱数 0.4 gives a copy with 出荷先1 'AX01' and 乱数 1.4, and the copy
        ' keeps 出荷先 X01, so later joins on 出荷先 find both rows.
        MySQL =
            "INSERT INTO T300_E乱数 ( 順位, 出荷先, 出荷先1, 乱数, 判定, ランク, ETable ) 
                    SELECT " & ETable & ".順位, " & ETable & ".出荷先, 'A' & [出荷先] AS 出荷先1, [乱数]+1 AS 乱数1, 
                        '' AS 判定, '未定' AS ランク, '" & ETable & "' AS ETable
                    FROM " & ETable & ";"
        Call AccessDbManager.SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Mirror of T300_E乱数 for items. T300_I乱数 gets each ITable row as is and again with アイテム1
    ''' prefixed by 'A' and 乱数 raised by 1. The flag column is named I判定 here.
    ''' </summary>
    Sub T300_I乱数(ITable As String)

        AccessDbManager.DEL_table("T300_I*")
        MySQL =
            "SELECT " & ITable & ".順位, 
                        " & ITable & ".[アイテム], 
                        " & ITable & ".[アイテム] AS アイテム1, 
                        " & ITable & ".乱数, 
                    '' AS I判定, NULL AS ランク, '" & ITable & "' AS ITable
                    INTO T300_I乱数
                    FROM " & ITable & ";"
        Call AccessDbManager.SQL実行(MySQL)

        ' The copies keep the original アイテム, so joins on アイテム match both rows of a pair, while
        ' アイテム1 carries the 'A' prefix into T350_計算対象.
        MySQL =
            "INSERT INTO T300_I乱数 ( 順位, アイテム, アイテム1, 乱数, I判定, ランク, ITable ) 
                    SELECT " & ITable & ".順位, " & ITable & ".[アイテム], 'A' & [アイテム] AS アイテム1, [乱数]+1 AS 乱数1, 
                        '' AS I判定, '未定' AS ランク, '" & ITable & "' AS ITable 
                    FROM " & ITable & ";"
        Call AccessDbManager.SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Recreates the saved query Q350_計算対象1, which T350_計算対象2 reads. Copies carry 乱数+1, so a copy
    ''' passes only when its original value plus 1 is within the threshold. Example: with E採用判定値
    ''' 1.2, a row with 乱数 0.4 is kept but its copy (1.4) is not, while 乱数 0.1 keeps both the row
    ''' and its copy (1.1).
    ''' </summary>
    Sub T350_計算対象1(E採用判定値 As Double)
        Dim connectionString As String =
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        ' The threshold is concatenated into the WHERE clause as text. The LEFT JOIN keeps
        ' destinations that have no T200 rows, with NULL in every T200 column.
        Dim sqlView As String =
            "SELECT
            T300_E乱数.ETable,
            T300_E乱数.乱数,
            T200.行連番,
            T200.[アイテム],
            T300_E乱数.出荷先,
            T300_E乱数.出荷先1,
            T200.G行,
            T200.Gバ,
            T200.Gケ,
            T200.GPL,
            T200.G容,
            T200.G重
        FROM
            T300_E乱数
            LEFT JOIN T200 ON T300_E乱数.出荷先 = T200.出荷先
        WHERE
            (((T300_E乱数.乱数) <= " & E採用判定値 & "));"

        Dim createView As String =
            "CREATE VIEW Q350_計算対象1 AS " & sqlView

        Dim dropView As String =
            "DROP VIEW Q350_計算対象1;"

        Using connection As New OleDbConnection(connectionString)
            Try
                connection.Open()

                ' 既存のビューを削除
                Try
                    ' Only OleDbException is swallowed here; any other exception type goes to the
                    ' outer handler, which rethrows it.
                    Using dropCmd As New OleDbCommand(dropView, connection)
                        dropCmd.ExecuteNonQuery()
                    End Using
                Catch ex As OleDbException
                    ' ビューが存在しない場合は無視（初回実行時など）
                End Try

                ' ビューを作成
                Using createCmd As New OleDbCommand(createView, connection)
                    createCmd.ExecuteNonQuery()
                End Using

                Console.WriteLine("クエリ「Q350_計算対象1」が正常に作成されました。")
            Catch ex As Exception
                ' Failures are written to the console and rethrown, so the caller stops instead of
                ' reading a missing view or one that holds the previous threshold.
                Console.WriteLine("エラーが発生しました: " & ex.Message)
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Builds T350_計算対象 from T300_I乱数 and the view Q350_計算対象1, so T350_計算対象1 must run first. Both
    ''' random tables hold an original and an 'A' copy, so one T200 row can appear up to four times,
    ''' once for each pair of 出荷先1 and アイテム1 that both pass. The G columns are renamed to 出庫回数, バラ,
    ''' ケース, PL, 容積 and 重量, the names that the T360 and T400 steps read.
    ''' </summary>
    Sub T350_計算対象2(I採用判定値 As Double)

        AccessDbManager.DEL_table("T350*")
        ' The IS NOT NULL test drops items that have no matching view row, so the LEFT JOIN keeps
        ' only matched items. Item copies pass only when 乱数+1 is within I採用判定値, just as
        ' destination copies do.
        MySQL =
            "SELECT
                        Q350_計算対象1.行連番,
                        Q350_計算対象1.ETable,
                        T300_I乱数.ITable,
                        Q350_計算対象1.出荷先1 AS 出荷先,
                        T300_I乱数.[アイテム1] AS アイテム,
                        Q350_計算対象1.G行 AS 出庫回数,
                        Q350_計算対象1.Gバ AS バラ,
                        Q350_計算対象1.Gケ AS ケース,
                        Q350_計算対象1.GPL AS PL,
                        Q350_計算対象1.G容 AS 容積,
                        Q350_計算対象1.G重 AS 重量
                    INTO
                        T350_計算対象
                    FROM
                        T300_I乱数
                        LEFT JOIN Q350_計算対象1 ON T300_I乱数.[アイテム] = Q350_計算対象1.[アイテム]
                    WHERE
                        (
                            ((Q350_計算対象1.出荷先) IS NOT NULL)
                            AND ((T300_I乱数.乱数) <= " & I採用判定値 & ")
                        );"
        Call AccessDbManager.SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Another way to fill T350_計算対象: rows are chosen by 判定 and I判定 equal to 'Yes' instead of by
    ''' the random-number thresholds. The adopted destinations, with their T200 rows, are kept in
    ''' T780_採用出荷先, and the T800 tables are cleared as well.
    ''' </summary>
    Sub T350_計算対象作成()

        AccessDbManager.DEL_table("T780*")
        AccessDbManager.DEL_table("T800*")
        AccessDbManager.DEL_table("T350*")
        ' INNER JOIN drops adopted destinations that have no T200 rows. 出荷先1 carries the 'A'
        ' prefix on copy rows.
        MySQL =
            "SELECT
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
        Call AccessDbManager.SQL実行(MySQL)

        ' Item rows are matched by the original アイテム. Because of the LEFT JOIN, an item with I判定
        ' 'Yes' but no adopted destination still yields one row, with NULL destination and
        ' quantity columns. The quantity columns keep their G names here.
        MySQL =
            "SELECT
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
                        T350_計算対象
                    FROM
                        T300_I乱数
                        LEFT JOIN T780_採用出荷先 ON T300_I乱数.[アイテム] = T780_採用出荷先.[アイテム]
                    WHERE
                        (((T300_I乱数.I判定) = 'Yes'));"
        Call AccessDbManager.SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Sums PL per 出荷先 into T360_全出荷E集計, sorts the totals largest first and gives each row a rank
    ''' from the running percentage, counting its own PL. The ranks are then copied onto T350_計算対象
    ''' as PLEランク. A read error or a zero total ends the method after a message, before PLEランク is
    ''' added to T350_計算対象.
    ''' </summary>
    Sub T360_全出荷E集計()
        AccessDbManager.DEL_table("T360_全出荷E*")
        '出荷先ごとのPL数を合計して集計
        MySQL = "SELECT 出荷先, Sum(PL) AS PL合計 INTO [T360_全出荷E集計] FROM T350_計算対象 GROUP BY 出荷先"
        ' Sum ignores NULL PL values; a 出荷先 whose PL values are all NULL gets a NULL PL合計, which
        ' the ranking loop treats as 0.
        Call AccessDbManager.SQL実行(MySQL)

        'ランク列を追加
        Try
            Using connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                connection.Open()
                ' SELECT INTO cannot declare the rank column, so it is added here as TEXT(10),
                ' long enough for labels such as PLE_A1.
                Using cmdAddCol As New OleDbCommand("ALTER TABLE [T360_全出荷E集計] ADD COLUMN [PLEランク] TEXT(10)", connection)
                    cmdAddCol.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' 既存の場合は無視
        End Try

        'ランク更新のロジック
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        'A1, A1+A2, A1+A2+B, A1+A2+B+Cで累積構成比の基準とした。
        '全体PL合計を取得
        Dim totalPL As Double = 0
        Try
            Using connection As New OleDbConnection(connectionString)
                connection.Open()
                ' This sum is the denominator of every percentage below. On an empty table it is
                ' NULL, so totalPL stays 0 and the next check stops the method.
                Using cmdSum As New OleDbCommand("SELECT Sum(PL合計) FROM [T360_全出荷E集計]", connection)
                    Dim result = cmdSum.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        totalPL = Convert.ToDouble(result)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷E集計: PL合計取得エラー: " & ex.Message)
            Return
        End Try

        ' Every percentage below divides by totalPL, so the method stops here instead.
        If totalPL = 0 Then
            MsgBox("T360_全出荷E集計: T360_全出荷E集計 の PL合計が 0 です。処理を中止します。")
            Return
        End If

        '構成比の閾値（累積パーセント）: EIQ_A1ランク, A1+A2, A1+A2+B, A1+A2+B+C
        Dim threshold1 As Double = EIQ_A1ランク
        ' The limits are cumulative percentages. Example: with EIQ_A1ランク 10, EIQ_A2ランク 10,
        ' EIQ_Bランク 20 and EIQ_Cランク 30, the limits are 10, 20, 40 and 70.
        Dim threshold2 As Double = EIQ_A1ランク + EIQ_A2ランク
        Dim threshold3 As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク
        Dim threshold4 As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク + EIQ_Cランク

        'ランク更新
        Try
            Using connection As New OleDbConnection(connectionString)
                connection.Open()

                '全出荷E集計を降順で読み込み、順次累積比率を計算し、該当する閾値でランクを更新するコマンドを準備
                Dim cumulative As Double = 0
                ' Descending order lets the largest destinations accumulate first, so they take
                ' the top ranks. Rows with equal PL合計 come in no fixed order, which can decide
                ' which side of a limit each one lands on.
                Using cmdSel As New OleDbCommand("SELECT 出荷先, PL合計 FROM [T360_全出荷E集計] ORDER BY PL合計 DESC", connection)
                    Using sel As OleDbDataReader = cmdSel.ExecuteReader()
                        ' 更新用コマンドを作成
                        Dim cmdUpdate As New OleDbCommand("UPDATE [T360_全出荷E集計] SET [PLEランク] = ? WHERE [出荷先] = ?", connection)
                        ' OLE DB binds ? placeholders by position, so the rank parameter must be
                        ' added before the key parameter.
                        cmdUpdate.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 10))
                        cmdUpdate.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 20))

                        While sel.Read()
                            Dim site As String = sel("出荷先").ToString()
                            Dim pl As Double = If(IsDBNull(sel("PL合計")), 0, Convert.ToDouble(sel("PL合計")))
                            cumulative += pl
                            ' Example with limits 10, 20, 40, 70 and a totalPL of 200: a first row
                            ' of 30 gives 15% and becomes PLE_A2, not A1, because its own PL is
                            ' counted before the comparison. A second row of 50 brings the running
                            ' total to 80, which is 40%, so it gets PLE_B.
                            Dim percent As Double = (cumulative / totalPL) * 100

                            Dim rank As String
                            ' Each test uses <=, so a value exactly on a limit takes that limit's
                            ' rank (40% is PLE_B). Anything past the fourth limit becomes PLE_D.
                            If percent <= threshold1 Then
                                rank = "PLE_A1"
                            ElseIf percent <= threshold2 Then
                                rank = "PLE_A2"
                            ElseIf percent <= threshold3 Then
                                rank = "PLE_B"
                            ElseIf percent <= threshold4 Then
                                rank = "PLE_C"
                            Else
                                rank = "PLE_D"
                            End If

                            '更新実行
                            cmdUpdate.Parameters(0).Value = rank
                            cmdUpdate.Parameters(1).Value = site
                            ' GROUP BY made 出荷先 unique in this table, so each UPDATE touches a
                            ' single row.
                            cmdUpdate.ExecuteNonQuery()
                        End While
                        cmdUpdate.Dispose()
                    End Using
                End Using

                connection.Close()
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷E集計: ランク更新エラー: " & ex.Message)
            Return
        End Try

        'T350_計算対象へ ランク付与
        Try
            ' The empty outer Catch swallows a failed connection as well as an existing column.
            Using connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                connection.Open()
                Try
                    Using cmdAddCol As New OleDbCommand("ALTER TABLE [T350_計算対象] ADD COLUMN [PLEランク] TEXT(10)", connection)
                        cmdAddCol.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既存の場合は無視
                End Try
            End Using
        Catch
        End Try
        ' Each 出荷先's rank is copied onto all of its T350_計算対象 rows. After T350_計算対象2, 出荷先 holds
        ' 出荷先1, so an original destination and its 'A' copy are ranked as separate entries. Rows
        ' with a NULL 出荷先 find no match and keep a NULL rank.
        MySQL = "UPDATE [T350_計算対象] INNER JOIN [T360_全出荷E集計] ON [T350_計算対象].出荷先 = [T360_全出荷E集計].出荷先 SET [T350_計算対象].[PLEランク] = [T360_全出荷E集計].[PLEランク];"
        Call AccessDbManager.SQL実行(MySQL)
    End Sub

    ''' <summary>
    ''' Same ranking as T360_全出荷E集計, applied per アイテム with the same EIQ_ percentages. It fills
    ''' PLIランク with PLI_A1 to PLI_D in T360_全出荷I集計 and then on T350_計算対象.
    ''' </summary>
    Sub T360_全出荷I集計()
        AccessDbManager.DEL_table("T360_全出荷I*")
        'アイテムごとのPL数を合計して集計
        MySQL = "SELECT アイテム, Sum(PL) AS PL合計 INTO [T360_全出荷I集計] FROM T350_計算対象 GROUP BY アイテム"
        Call AccessDbManager.SQL実行(MySQL)

        'ランク列を追加
        Try
            Using connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                connection.Open()
                Using cmdAddCol As New OleDbCommand("ALTER TABLE [T360_全出荷I集計] ADD COLUMN [PLIランク] TEXT(10)", connection)
                    cmdAddCol.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' 既存の場合は無視
        End Try

        'ランク更新のロジック
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        'A1, A1+A2, A1+A2+B, A1+A2+B+Cで累積構成比の基準とした。
        '全体PL合計を取得
        Dim totalPL As Double = 0
        Try
            Using connection As New OleDbConnection(connectionString)
                connection.Open()
                Using cmdSum As New OleDbCommand("SELECT Sum(PL合計) FROM [T360_全出荷I集計]", connection)
                    Dim result = cmdSum.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        totalPL = Convert.ToDouble(result)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷I集計: PL合計取得エラー: " & ex.Message)
            Return
        End Try

        If totalPL = 0 Then
            MsgBox("T360_全出荷I集計: T360_全出荷I集計 の PL合計が 0 です。処理を中止します。")
            Return
        End If

        '構成比の閾値（累積パーセント）: EIQ_A1ランク, A1+A2, A1+A2+B, A1+A2+B+C
        Dim threshold1 As Double = EIQ_A1ランク
        Dim threshold2 As Double = EIQ_A1ランク + EIQ_A2ランク
        Dim threshold3 As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク
        Dim threshold4 As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク + EIQ_Cランク

        'ランク更新
        Try
            Using connection As New OleDbConnection(connectionString)
                connection.Open()

                '全出荷I集計を降順で読み込み、順次累積比率を計算し、該当する閾値でランクを更新するコマンドを準備
                Dim cumulative As Double = 0
                Using cmdSel As New OleDbCommand("SELECT アイテム, PL合計 FROM [T360_全出荷I集計] ORDER BY PL合計 DESC", connection)
                    Using sel As OleDbDataReader = cmdSel.ExecuteReader()
                        ' 更新用コマンドを作成
                        Dim cmdUpdate As New OleDbCommand("UPDATE [T360_全出荷I集計] SET [PLIランク] = ? WHERE [アイテム] = ?", connection)
                        cmdUpdate.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 10))
                        cmdUpdate.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 20))

                        While sel.Read()
                            ' In this copy of the loop, site holds the item name.
                            Dim site As String = sel("アイテム").ToString()
                            Dim pl As Double = If(IsDBNull(sel("PL合計")), 0, Convert.ToDouble(sel("PL合計")))
                            cumulative += pl
                            Dim percent As Double = (cumulative / totalPL) * 100

                            Dim rank As String
                            If percent <= threshold1 Then
                                rank = "PLI_A1"
                            ElseIf percent <= threshold2 Then
                                rank = "PLI_A2"
                            ElseIf percent <= threshold3 Then
                                rank = "PLI_B"
                            ElseIf percent <= threshold4 Then
                                rank = "PLI_C"
                            Else
                                rank = "PLI_D"
                            End If

                            '更新実行
                            cmdUpdate.Parameters(0).Value = rank
                            cmdUpdate.Parameters(1).Value = site
                            cmdUpdate.ExecuteNonQuery()
                        End While
                        cmdUpdate.Dispose()
                    End Using
                End Using

                connection.Close()
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷I集計: ランク更新エラー: " & ex.Message)
            Return
        End Try

        'T350_計算対象へ ランク付与
        Try
            Using connection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                connection.Open()
                Try
                    Using cmdAddCol As New OleDbCommand("ALTER TABLE [T350_計算対象] ADD COLUMN [PLIランク] TEXT(10)", connection)
                        cmdAddCol.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既存の場合は無視
                End Try
            End Using
        Catch
        End Try
        ' After T350_計算対象2, アイテム holds アイテム1, so an item and its 'A' copy are ranked separately
        ' here.
        MySQL = "UPDATE [T350_計算対象] INNER JOIN [T360_全出荷I集計] ON [T350_計算対象].アイテム = [T360_全出荷I集計].アイテム SET [T350_計算対象].[PLIランク] = [T360_全出荷I集計].[PLIランク];"
        Call AccessDbManager.SQL実行(MySQL)
    End Sub

    ''' <summary>
    ''' Both T360 methods must run first, since the grouping uses the PLEランク and PLIランク columns they
    ''' add to T350_計算対象.
    ''' </summary>
    Sub T400_クロス集計()

        AccessDbManager.DEL_table("T400*")

        ' Gives one row per rank pair: at most 25 pairs of ranked values, plus groups where either
        ' rank is NULL. Count(行連番) counts only rows with a non-null 行連番. The sums use the column
        ' names that T350_計算対象2 assigns.
        MySQL =
            "SELECT
                        T350_計算対象.PLEランク,
                        T350_計算対象.PLIランク,
                        Count(T350_計算対象.行連番) AS 行数,
                        Sum(T350_計算対象.出庫回数) AS 出庫回数,
                        Sum(T350_計算対象.[バラ]) AS バラ,
                        Sum(T350_計算対象.[ケース]) AS ケース,
                        Sum(T350_計算対象.PL) AS PL,
                        Sum(T350_計算対象.容積) AS 容積,
                        Sum(T350_計算対象.重量) AS 重量
                    INTO
                        T400_クロス集計
                    FROM
                        T350_計算対象
                    GROUP BY
                        T350_計算対象.PLEランク,
                        T350_計算対象.PLIランク;"

        ' MySQL実行
        Call AccessDbManager.SQL実行(MySQL)

    End Sub

    ''' <summary>
    ''' Reads rank counts, totals and the cross table on one connection, then writes them into the
    ''' T500_データモデル row whose モデル連番 equals 進行連番. A read error ends the method before any write. If
    ''' no row has that モデル連番, the UPDATEs change nothing.
    ''' </summary>
    Sub T500_データモデル更新改(進行連番 As Integer)
        ' アクセスDBのパス
        Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        ' 対象モデル連番の初期化
        Dim targetModelID As Integer = 進行連番
        ' 0 is treated as not set.
        If targetModelID = 0 Then
            MsgBox("進行連番が設定されていません。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        '[T360_全出荷E集計]テーブルのランク属性名をT500のE列インデックスへ変換する対応表
        Dim eRankToIndex As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer) From {
            {"PLE_A1", 1}, {"PLE_A2", 2}, {"PLE_B", 3}, {"PLE_C", 4}, {"PLE_D", 5}}

        '[T360_全出荷I集計]テーブルのランク属性名をT500のI列インデックスへ変換する対応表
        Dim iRankToIndex As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer) From {
            {"PLI_A1", 1}, {"PLI_A2", 2}, {"PLI_B", 3}, {"PLI_C", 4}, {"PLI_D", 5}}

        'E1～E5, I1～I5の、出荷先数、アイテム数
        Dim eCounts(5) As Double
        ' An upper bound of 5 gives indices 0 to 5. Index 0 stays unused, and 1 to 5 follow the
        ' rank maps above. A rank absent from the data leaves its slot at 0.
        Dim iCounts(5) As Double

        'クロス集計テーブルからの取得データを格納する配列   
        Dim clsRange(25) As Double
        ' An upper bound of 25 gives slots 1 to 25 for the 5×5 grid; index 0 is unused, and cells
        ' with no group stay 0.
        Dim clsBara(25) As Double
        Dim clsKesu(25) As Double
        Dim clsPL(25) As Double
        Dim clsCap(25) As Double
        Dim clsW(25) As Double

        ' 集計値変数の宣言
        Dim totalECount As Double = 0
        Dim totalICount As Double = 0
        ' totalTrons is written to 行数 and totalBara to バラ数量.
        Dim totalTrons As Double = 0
        Dim totalBara As Double = 0

        Try
            Using dbCon As New OleDbConnection(connectionString)
                dbCon.Open()

                ' 全出荷E集計の件数を取得
                Using cmdECount As New OleDbCommand("SELECT Count(*) FROM [T360_全出荷E集計]", dbCon)
                    Dim resE = cmdECount.ExecuteScalar()
                    If resE IsNot Nothing AndAlso Not IsDBNull(resE) Then totalECount = Convert.ToDouble(resE)
                End Using

                ' 全出荷I集計の件数を取得
                Using cmdICount As New OleDbCommand("SELECT Count(*) FROM [T360_全出荷I集計]", dbCon)
                    Dim resI = cmdICount.ExecuteScalar()
                    If resI IsNot Nothing AndAlso Not IsDBNull(resI) Then totalICount = Convert.ToDouble(resI)
                End Using

                ' 総行数とバラ数量を一度に取得
                Using cmdStat As New OleDbCommand("SELECT Count(行連番), Sum(バラ) FROM [T350_計算対象]", dbCon)
                    Using rdrStat As OleDbDataReader = cmdStat.ExecuteReader()
                        If rdrStat.Read() Then
                            ' Count skips NULL 行連番. Sum returns NULL on an empty table, in which
                            ' case totalBara stays 0.
                            If Not IsDBNull(rdrStat(0)) Then totalTrons = Convert.ToDouble(rdrStat(0))
                            If Not IsDBNull(rdrStat(1)) Then totalBara = Convert.ToDouble(rdrStat(1))
                        End If
                    End Using
                End Using

                ' E列の集計
                Using cmdE As New OleDbCommand("SELECT PLEランク, Count(出荷先) FROM [T360_全出荷E集計] GROUP BY PLEランク", dbCon)
                    Using rdrE As OleDbDataReader = cmdE.ExecuteReader()
                        While rdrE.Read()
                            Dim eName As String = If(IsDBNull(rdrE(0)), "", rdrE(0).ToString())
                            Dim eCnt As Double = If(IsDBNull(rdrE(1)), 0, Convert.ToDouble(rdrE(1)))
                            ' NULL ranks and any name not in the map are skipped.
                            If eRankToIndex.ContainsKey(eName) Then eCounts(eRankToIndex(eName)) = eCnt
                        End While
                    End Using
                End Using

                ' I列の集計
                Using cmdI As New OleDbCommand("SELECT PLIランク, Count(アイテム) FROM [T360_全出荷I集計] GROUP BY PLIランク", dbCon)
                    Using rdrI As OleDbDataReader = cmdI.ExecuteReader()
                        While rdrI.Read()
                            Dim iName As String = If(IsDBNull(rdrI(0)), "", rdrI(0).ToString())
                            Dim iCnt As Double = If(IsDBNull(rdrI(1)), 0, Convert.ToDouble(rdrI(1)))
                            If iRankToIndex.ContainsKey(iName) Then iCounts(iRankToIndex(iName)) = iCnt
                        End While
                    End Using
                End Using

                ' クロス集計データの取得
                Using cmd As New OleDbCommand("SELECT PLEランク, PLIランク, 行数, 出庫回数, バラ, ケース, PL, 容積, 重量 FROM [T400_クロス集計]", dbCon)
                    Using rdr As OleDbDataReader = cmd.ExecuteReader()
                        While rdr.Read()
                            Dim Pele As String = If(IsDBNull(rdr("PLEランク")), "", rdr("PLEランク").ToString())
                            Dim Pi As String = If(IsDBNull(rdr("PLIランク")), "", rdr("PLIランク").ToString())
                            ' Groups with a NULL or unknown rank on either side are left out of
                            ' the grid.
                            If Not eRankToIndex.ContainsKey(Pele) OrElse Not iRankToIndex.ContainsKey(Pi) Then Continue While

                            Dim rowIndex As Integer = (eRankToIndex(Pele) - 1) * 5 + iRankToIndex(Pi)
                            clsRange(rowIndex) = If(IsDBNull(rdr("行数")), 0, Convert.ToDouble(rdr("行数")))
                            clsBara(rowIndex) = If(IsDBNull(rdr("バラ")), 0, Convert.ToDouble(rdr("バラ")))
                            clsKesu(rowIndex) = If(IsDBNull(rdr("ケース")), 0, Convert.ToDouble(rdr("ケース")))
                            clsPL(rowIndex) = If(IsDBNull(rdr("PL")), 0, Convert.ToDouble(rdr("PL")))
                            clsCap(rowIndex) = If(IsDBNull(rdr("容積")), 0, Convert.ToDouble(rdr("容積")))
                            clsW(rowIndex) = If(IsDBNull(rdr("重量")), 0, Convert.ToDouble(rdr("重量")))
                        End While
                    End Using
                End Using
                dbCon.Close()

            End Using
        Catch ex As Exception
            MsgBox("T500_データモデル更新改: データ取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' --- SQL UPDATE 処理 ---

        Dim whereClause As String = " WHERE [モデル連番]=" & targetModelID

        ' Every value is concatenated into the statement as text. 出荷先数 and アイテム数 take the globals
        ' 計算E数 and 計算I数.
        Try
            ' --- 基本集計項目の更新 ---
            MySQL = "UPDATE [T500_データモデル] SET " &
                    "出荷先数=" & 計算E数 & ", " &
                    "アイテム数=" & 計算I数 & ", " &
                    "バラ数量=" & totalBara & ", " &
                    "行数=" & totalTrons & ", " &
                    "E1=" & eCounts(1) & ", E2=" & eCounts(2) & ", E3=" & eCounts(3) & ", E4=" & eCounts(4) & ", E5=" & eCounts(5) & ", " &
                    "I1=" & iCounts(1) & ", I2=" & iCounts(2) & ", I3=" & iCounts(3) & ", I4=" & iCounts(4) & ", I5=" & iCounts(5) &
                    whereClause
            Call AccessDbManager.SQL実行(MySQL)

            ' --- 詳細統計データの更新 ---
            Dim sqlBuilder As New StringBuilder

            ' 行数
            sqlBuilder.Append("UPDATE [T500_データモデル] SET ")
            ' Each statement sets 25 columns named by the prefix plus a two-digit index; for
            ' example i = 7 gives 行数07.
            For i As Integer = 1 To 25 ' 全セット更新
                If i > 1 Then sqlBuilder.Append(", ")
                sqlBuilder.Append("行数" & i.ToString("00") & "=" & clsRange(i))
            Next
            sqlBuilder.Append(whereClause)
            Call AccessDbManager.SQL実行(sqlBuilder.ToString())

            ' バラ数
            sqlBuilder.Clear()
            ' The builder is cleared and reused. ケース, PL, 容積 and 重量 follow the same pattern, so
            ' each prefix must match the T500_データモデル field names exactly.
            sqlBuilder.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sqlBuilder.Append(", ")
                sqlBuilder.Append("バラ数" & i.ToString("00") & "=" & clsBara(i))
            Next
            sqlBuilder.Append(whereClause)
            Call AccessDbManager.SQL実行(sqlBuilder.ToString())

            ' ケース
            sqlBuilder.Clear()
            sqlBuilder.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sqlBuilder.Append(", ")
                sqlBuilder.Append("ケース" & i.ToString("00") & "=" & clsKesu(i))
            Next
            sqlBuilder.Append(whereClause)
            Call AccessDbManager.SQL実行(sqlBuilder.ToString())

            ' PL
            sqlBuilder.Clear()
            sqlBuilder.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sqlBuilder.Append(", ")
                sqlBuilder.Append("PL" & i.ToString("00") & "=" & clsPL(i))
            Next
            sqlBuilder.Append(whereClause)
            Call AccessDbManager.SQL実行(sqlBuilder.ToString())

            ' 容積
            sqlBuilder.Clear()
            sqlBuilder.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sqlBuilder.Append(", ")
                sqlBuilder.Append("容積" & i.ToString("00") & "=" & clsCap(i))
            Next
            sqlBuilder.Append(whereClause)
            Call AccessDbManager.SQL実行(sqlBuilder.ToString())

            ' 重量
            sqlBuilder.Clear()
            sqlBuilder.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sqlBuilder.Append(", ")
                sqlBuilder.Append("重量" & i.ToString("00") & "=" & clsW(i))
            Next
            sqlBuilder.Append(whereClause)
            Call AccessDbManager.SQL実行(sqlBuilder.ToString())

        Catch ex As Exception
            ' A failing statement skips the ones after it. The error is shown rather than
            ' rethrown, so the caller carries on.
            MsgBox("T500_データモデル更新改: UPDATE エラー: " & ex.Message)
        End Try

    End Sub

End Module
