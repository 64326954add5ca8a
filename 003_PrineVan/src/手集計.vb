' Runs a fixed chain of Access SQL over OLE DB that turns shipment lines into a two-way rank
' breakdown. T300_E乱数 and T300_I乱数 copy a customer-side and an item-side random table into T300
' tables, adding a prefixed duplicate of every row. T350_計算対象1 and T350_計算対象2, or T350_計算対象作成,
' then pick the lines in T200 that are kept by random threshold or by a 'Yes' flag and write them
' to T350_計算対象. The two T360 methods rank customers and items by cumulative PL share and stamp the
' ranks back onto T350_計算対象, which T400 groups by rank pair. T500 and T600 then flatten the counts
' into one 5×5 row of a model table.
Imports System.Data.OleDb

Module 手集計
    ''' <summary>
    ''' Rebuilds T300_E乱数 from the table named by ETable, which must have 順位, 出荷先 and 乱数 columns.
    ''' The result holds every source row twice: once unchanged and once as a prefixed copy.
    ''' </summary>
    Public Sub T300_E乱数(ByVal ETable As String)
        ' SELECT ... INTO creates its target and fails if the table already exists, so the old
        ' T300_E tables are removed first.
        AccessDbManager.DEL_table("T300_E*")
        ' The first pass copies each row as it is. 判定 starts as an empty string and ランク as NULL,
        ' and ETable records which source table was used. Because ETable is pasted into the SQL
        ' text, it must be a plain table name.
        MySQL = "SELECT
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

        SQL実行(MySQL)

        ' The second pass appends a duplicate of each row with 'A' put in front of 出荷先1 and 1
        ' added to 乱数, with ランク set to '未定'. For example, a source row (出荷先 X, 乱数 0.3) yields (X,
        ' X, 0.3) from the first pass and (X, AX, 1.3) from this one. 出荷先 keeps its original value
        ' in both, so both copies still join to T200 on that column.
        MySQL = "INSERT INTO T300_E乱数 ( 順位, 出荷先, 出荷先1, 乱数, 判定, ランク, ETable ) 
                    SELECT " & ETable & ".順位, " & ETable & ".出荷先, 'A' & [出荷先] AS 出荷先1, [乱数]+1 AS 乱数1, 
                        '' AS 判定, '未定' AS ランク, '" & ETable & "' AS ETable
                    FROM " & ETable & ";"

        SQL実行(MySQL)

    End Sub
    ''' <summary>
    ''' Builds T300_I乱数 the same way from the item table named by ITable. The rows are keyed by
    ''' [アイテム], the flag column is I判定, and the duplicate row has 'A' in front of アイテム1 and 1 added
    ''' to 乱数.
    ''' </summary>
    Public Sub T300_I乱数(ByVal ITable As String)
        AccessDbManager.DEL_table("T300_I*")

        MySQL = "SELECT " & ITable & ".順位, 
                        " & ITable & ".[アイテム], 
                        " & ITable & ".[アイテム] AS アイテム1, 
                        " & ITable & ".乱数, 
                    '' AS I判定, NULL AS ランク, '" & ITable & "' AS ITable
                    INTO T300_I乱数
                    FROM " & ITable & ";"
        SQL実行(MySQL)
        ' The appended copies keep the original アイテム, so in T350_計算対象2 they join to the same lines
        ' as the original row. Only their 乱数 and the prefixed アイテム1 differ.
        MySQL = "INSERT INTO T300_I乱数 ( 順位, アイテム, アイテム1, 乱数, I判定, ランク, ITable ) 
                    SELECT " & ITable & ".順位, " & ITable & ".[アイテム], 'A' & [アイテム] AS アイテム1, [乱数]+1 AS 乱数1, 
                        '' AS I判定, '未定' AS ランク, '" & ITable & "' AS ITable 
                    FROM " & ITable & ";"
        SQL実行(MySQL)
    End Sub

    ''' <summary>
    ''' Stores the customer-side selection as the saved Access query Q350_計算対象1 rather than as a
    ''' table, so T350_計算対象2 reads it live. Any T300_E乱数 row whose 乱数 is at most E採用判定値 is joined to
    ''' all of its T200 lines.
    ''' </summary>
    Public Sub T350_計算対象1(ByVal E採用判定値 As Double)

        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"

        ' This local MySQL hides the shared variable the other methods use, so building the view
        ' text leaves that variable untouched. The threshold is written into the view definition
        ' as a literal, so a later change needs this method to run again.
        Dim MySQL As String = "SELECT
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


        ' LEFT JOIN keeps a chosen customer that has no T200 line as one row with NULL line
        ' fields. Those rows carry no アイテム, so the item join in T350_計算対象2 never matches them.
        Dim sqlCreate As String = "CREATE VIEW Q350_計算対象1 AS " & MySQL
        Dim sqlDrop As String = "DROP VIEW Q350_計算対象1;"

        Using cn As New OleDbConnection(cs)
            ' A failure here is shown in a message box, since the caller reads a view that may be
            ' missing or still hold an earlier definition. It is not rethrown: 比較開始 has no
            ' handler.
            Try
                cn.Open()

                ' 既存のクエリを削除（存在しない場合のエラーは無視）
                Try
                    ' Dropping first allows CREATE VIEW to succeed on a rerun. When the view does
                    ' not exist yet, the drop raises an OleDbException, which is swallowed here.
                    Using cmdDrop As New OleDbCommand(sqlDrop, cn)
                        cmdDrop.ExecuteNonQuery()
                    End Using
                Catch ex As OleDbException
                End Try

                ' CREATE
                Using cmdCreate As New OleDbCommand(sqlCreate, cn)
                    cmdCreate.ExecuteNonQuery()
                End Using

                Console.WriteLine("クエリ「Q350_計算対象1」が正常に作成されました。")
            Catch exAll As Exception
                Console.WriteLine("エラーが発生しました: " & exAll.Message)
                MsgBox("Q350_計算対象1 作成エラー: " & exAll.Message)
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Needs T350_計算対象1 to have run first, because it reads the Q350_計算対象1 view. Each T300_I乱数 row
    ''' whose 乱数 is at most I採用判定値 is paired with every view row that has the same original アイテム.
    ''' The output is written to a fresh T350_計算対象.
    ''' </summary>
    Public Sub T350_計算対象2(ByVal I採用判定値 As Double)
        AccessDbManager.DEL_table("T350*")

        MySQL = "SELECT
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
        SQL実行(MySQL)

    End Sub
    ''' <summary>
    ''' Builds T350_計算対象 from the 'Yes' flags instead of from thresholds. The chosen customers' T200
    ''' lines go first into T780_採用出荷先, which is then joined to the chosen items. The T300 methods
    ''' here write 判定 and I判定 as empty strings, so nothing is chosen until those flags are changed
    ''' to 'Yes'.
    ''' </summary>
    Public Sub T350_計算対象作成()
        ' Both T780_採用出荷先 and T350_計算対象 are created by SELECT ... INTO below, so their old copies
        ' have to go first. T800 tables are cleared here as well.
        AccessDbManager.DEL_table("T780*")
        AccessDbManager.DEL_table("T800*")
        AccessDbManager.DEL_table("T350*")


        ' Both copies of a flagged customer join T200 on the original 出荷先. If the original and its
        ' 'A' copy are both marked 'Yes', each line is taken twice under the two 出荷先1 values.
        MySQL = "SELECT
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
        SQL実行(MySQL)

        ' There is no IS NOT NULL filter here, so a chosen item with no line from a chosen
        ' customer still yields one row with empty 出荷先 and measures. T350_計算対象 is dropped above,
        ' because SELECT ... INTO creates it.
        MySQL = "SELECT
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
        SQL実行(MySQL)


    End Sub

    ''' <summary>
    ''' Sums PL per customer in T350_計算対象 and ranks each customer PLE_A1 to PLE_D by its running
    ''' share of total PL. The customers are taken from largest to smallest. The rank is then copied
    ''' onto every T350_計算対象 line of that customer. This needs a T350_計算対象 that has a PL column, as
    ''' T350_計算対象2 produces.
    ''' </summary>
    Public Sub T360_全出荷E集計()
        AccessDbManager.DEL_table("T360_全出荷E*")
        ' 1) T360_全出荷E集計テーブル作成
        MySQL = "SELECT 出荷先, Sum(PL) AS PL合計 INTO [T360_全出荷E集計] FROM T350_計算対象 GROUP BY 出荷先"
        SQL実行(MySQL)

        ' 2) 追加カラムを作成（既にある場合エラーを回避）
        Try
            ' Adds the text column that holds the rank. Any failure here, including a failed
            ' connection, is ignored. A missing column would then surface as an error in the
            ' update loop below.
            Using conn As New OleDbConnection(
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                conn.Open()
                Using cmdAlter As New OleDbCommand(
                "ALTER TABLE [T360_全出荷E集計] ADD COLUMN [PLEランク] TEXT(10)", conn)
                    cmdAlter.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' カラムが既に存在する場合は無視
        End Try

        ' 3) 設定された割合（%）でランク付けテキストを更新
        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"
        ' The grand total is the denominator of every share below, so it is read in full before
        ' any row is ranked.
        Dim totalPL As Double = 0

        ' PL合計を先に取得
        Try
            Using conn As New OleDbConnection(cs)
                conn.Open()
                Using cmdTotal As New OleDbCommand("SELECT Sum(PL合計) FROM [T360_全出荷E集計]", conn)
                    Dim res = cmdTotal.ExecuteScalar()
                    ' Sum over an empty table returns DBNull, so totalPL stays 0 and the check
                    ' below stops the method.
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                        totalPL = Convert.ToDouble(res)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷E集計: PL合計取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' A zero total would make every ratio a division by zero. Stopping here leaves PLEランク
        ' empty in both tables.
        If totalPL = 0 Then
            MsgBox("T360_全出荷E集計: T360_全出荷E集計 の PL合計が 0 です。処理を中止します。")
            Exit Sub
        End If

        ' The settings are percentages added up into cutoffs. For example, A1=50, A2=20, B=20 and
        ' C=5 give cutoffs of 50, 70, 90 and 95. Any share above the last cutoff falls into D.
        Dim rankA1 As Double = EIQ_A1ランク
        Dim rankA2 As Double = EIQ_A1ランク + EIQ_A2ランク
        Dim rankB As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク
        Dim rankC As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク + EIQ_Cランク

        Try
            Using connUpd As New OleDbConnection(cs)
                connUpd.Open()
                Dim cumulative As Double = 0
                ' Largest-first order makes the running total a Pareto curve. Customers with equal
                ' PL come back in no fixed order, so a tie on a cutoff can rank either one first.
                Using cmdRead As New OleDbCommand("SELECT 出荷先, PL合計 FROM [T360_全出荷E集計] ORDER BY PL合計 DESC", connUpd)
                    Using reader As OleDbDataReader = cmdRead.ExecuteReader()
                        ' The update runs on the same connection while the reader is still open.
                        ' Only one row is changed per customer, through positional ? parameters:
                        ' the rank, then 出荷先.
                        Dim cmdUpd As New OleDbCommand("UPDATE [T360_全出荷E集計] SET [PLEランク] = ? WHERE [出荷先] = ?", connUpd)
                        cmdUpd.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 10))
                        cmdUpd.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 20))

                        Do While reader.Read()
                            Dim prodName As String = reader("出荷先").ToString()
                            ' A NULL sum counts as 0, so that customer adds nothing to the running
                            ' total and takes the rank of the current share.
                            Dim pl As Double = If(IsDBNull(reader("PL合計")), 0, Convert.ToDouble(reader("PL合計")))
                            cumulative += pl
                            ' The share includes the current customer's own PL. A single customer
                            ' holding more than rankA1 percent therefore goes straight to A2 or
                            ' lower.
                            Dim ratio As Double = (cumulative / totalPL) * 100

                            Dim rankStr As String
                            ' With the cutoffs 50/70/90/95 and PL totals 40, 30, 20 and 10 out of
                            ' 100, the shares are 40, 70, 90 and 100. These give A1, A2 (since 70
                            ' ≤ 70), B and D. A NULL 出荷先 arrives as "" and matches no row in the
                            ' update, so it stays unranked.
                            If ratio <= rankA1 Then
                                rankStr = "PLE_A1"
                            ElseIf ratio <= rankA2 Then
                                rankStr = "PLE_A2"
                            ElseIf ratio <= rankB Then
                                rankStr = "PLE_B"
                            ElseIf ratio <= rankC Then
                                rankStr = "PLE_C"
                            Else
                                rankStr = "PLE_D"
                            End If

                            cmdUpd.Parameters(0).Value = rankStr
                            cmdUpd.Parameters(1).Value = prodName
                            cmdUpd.ExecuteNonQuery()
                        Loop
                        cmdUpd.Dispose()
                    End Using
                End Using
                connUpd.Close()
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷E集計: ランク更新エラー: " & ex.Message)
            Exit Sub
        End Try


        ' T350_計算対象 was just rebuilt by SELECT ... INTO, so the rank column has to be added before
        ' the join update can write it. Both the ALTER error and a connection error are swallowed.
        Try
            Using conn As New OleDbConnection(
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                conn.Open()
                Try
                    Using cmdAlter As New OleDbCommand(
                    "ALTER TABLE [T350_計算対象] ADD COLUMN [PLEランク] TEXT(10)", conn)
                        cmdAlter.ExecuteNonQuery()
                    End Using
                Catch
                    ' カラムが既に存在する場合は無視
                End Try

            End Using
        Catch
            ' 接続エラーは無視
        End Try

        ' Copies each customer's rank onto all of that customer's lines. Lines whose 出荷先 has no
        ' ranked row keep a NULL PLEランク, and T500 and T600 later skip them.
        MySQL = "UPDATE [T350_計算対象] INNER JOIN [T360_全出荷E集計] ON [T350_計算対象].出荷先 = [T360_全出荷E集計].出荷先 SET [T350_計算対象].[PLEランク] = [T360_全出荷E集計].[PLEランク];"
        SQL実行(MySQL)


    End Sub
    ''' <summary>
    ''' Mirrors the customer ranking for items. It groups T350_計算対象 by アイテム, ranks by running PL
    ''' share into PLI_A1 to PLI_D, and copies the rank into T350_計算対象.PLIランク.
    ''' </summary>
    Public Sub T360_全出荷I集計()
        AccessDbManager.DEL_table("T360_全出荷I*")
        ' 1) T360_全出荷I集計テーブル作成
        MySQL = "SELECT アイテム, Sum(PL) AS PL合計 INTO [T360_全出荷I集計] FROM T350_計算対象 GROUP BY アイテム"
        SQL実行(MySQL)

        ' 2) 追加カラムを作成（既にある場合エラーを回避）
        Try
            Using conn As New OleDbConnection(
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                conn.Open()
                Using cmdAlter As New OleDbCommand(
                "ALTER TABLE [T360_全出荷I集計] ADD COLUMN [PLIランク] TEXT(10)", conn)
                    cmdAlter.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' カラムが既に存在する場合は無視
        End Try

        ' 3) 設定された割合（%）でランク付けテキストを更新
        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"
        Dim totalPL As Double = 0

        ' PL合計を先に取得
        Try
            Using conn As New OleDbConnection(cs)
                conn.Open()
                Using cmdTotal As New OleDbCommand("SELECT Sum(PL合計) FROM [T360_全出荷I集計]", conn)
                    Dim res = cmdTotal.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                        totalPL = Convert.ToDouble(res)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷I集計: PL合計取得エラー: " & ex.Message)
            Exit Sub
        End Try

        If totalPL = 0 Then
            MsgBox("T360_全出荷I集計: T360_全出荷I集計 の PL合計が 0 です。処理を中止します。")
            Exit Sub
        End If

        ' Items use the same four EIQ_ percentage settings as customers. With the same inputs,
        ' both sides therefore share one set of cutoffs.
        Dim rankA1 As Double = EIQ_A1ランク
        Dim rankA2 As Double = EIQ_A1ランク + EIQ_A2ランク
        Dim rankB As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク
        Dim rankC As Double = EIQ_A1ランク + EIQ_A2ランク + EIQ_Bランク + EIQ_Cランク

        Try
            Using connUpd As New OleDbConnection(cs)
                connUpd.Open()
                Dim cumulative As Double = 0
                Using cmdRead As New OleDbCommand("SELECT アイテム, PL合計 FROM [T360_全出荷I集計] ORDER BY PL合計 DESC", connUpd)
                    Using reader As OleDbDataReader = cmdRead.ExecuteReader()
                        Dim cmdUpd As New OleDbCommand("UPDATE [T360_全出荷I集計] SET [PLIランク] = ? WHERE [アイテム] = ?", connUpd)
                        cmdUpd.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 10))
                        cmdUpd.Parameters.Add(New OleDbParameter("?", OleDbType.VarChar, 20))

                        Do While reader.Read()
                            Dim ItemName As String = reader("アイテム").ToString()
                            Dim pl As Double = If(IsDBNull(reader("PL合計")), 0, Convert.ToDouble(reader("PL合計")))
                            cumulative += pl
                            Dim ratio As Double = (cumulative / totalPL) * 100

                            Dim rankStr As String
                            If ratio <= rankA1 Then
                                rankStr = "PLI_A1"
                            ElseIf ratio <= rankA2 Then
                                rankStr = "PLI_A2"
                            ElseIf ratio <= rankB Then
                                rankStr = "PLI_B"
                            ElseIf ratio <= rankC Then
                                rankStr = "PLI_C"
                            Else
                                rankStr = "PLI_D"
                            End If

                            cmdUpd.Parameters(0).Value = rankStr
                            cmdUpd.Parameters(1).Value = ItemName
                            cmdUpd.ExecuteNonQuery()
                        Loop
                        cmdUpd.Dispose()
                    End Using
                End Using
                connUpd.Close()
            End Using
        Catch ex As Exception
            MsgBox("T360_全出荷I集計: ランク更新エラー: " & ex.Message)
            Exit Sub
        End Try

        Try
            Using conn As New OleDbConnection(
            "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";")
                conn.Open()
                Try
                    Using cmdAlter As New OleDbCommand(
                    "ALTER TABLE [T350_計算対象] ADD COLUMN [PLIランク] TEXT(10)", conn)
                        cmdAlter.ExecuteNonQuery()
                    End Using
                Catch
                    ' カラムが既に存在する場合は無視
                End Try

            End Using
        Catch
            ' 接続エラーは無視
        End Try

        ' This must run after the customer ranking, since T400 needs both rank columns on
        ' T350_計算対象. Items with no ranked row keep PLIランク NULL.
        MySQL = "UPDATE [T350_計算対象] INNER JOIN [T360_全出荷I集計] ON [T350_計算対象].アイテム = [T360_全出荷I集計].アイテム SET [T350_計算対象].[PLIランク] = [T360_全出荷I集計].[PLIランク];"
        SQL実行(MySQL)
    End Sub
    ''' <summary>
    ''' Collapses T350_計算対象 into one row per (PLEランク, PLIランク) pair that actually occurs. It gives
    ''' the line count and the sums of each measure. T500 and T600 read this table back cell by
    ''' cell.
    ''' </summary>
    Public Sub T400_クロス集計()

        AccessDbManager.DEL_table("T400*")

        ' Count(行連番) counts only non-NULL values, so lines without a 行連番 still add to the sums but
        ' not to 行数. Rows with a NULL rank form their own groups.
        MySQL = "SELECT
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
        SQL実行(MySQL)


    End Sub

    ''' <summary>
    ''' Writes one row of T500_データモデル, the one whose モデル連番 equals 進行連番. It holds the customer and
    ''' item counts, the totals, the counts per rank, and the 25 cells of the rank grid for each of
    ''' six measures. The T360 and T400 tables must be current. If no row has that モデル連番, every
    ''' UPDATE changes nothing.
    ''' </summary>
    Public Sub T500_データモデル更新改(進行連番 As Integer)
        '─────────────────────────────────────────────────────────
        ' データ取得
        '─────────────────────────────────────────────────────────
        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"
        Dim ModelID As Integer = 進行連番
        ' Zero is treated as "no model chosen", and the method stops before any table is read.
        If ModelID = 0 Then
            MsgBox("進行連番が設定されていません。", vbExclamation)
            Exit Sub
        End If

        ' ランクマッピング用ディクショナリ（PLE/PLI）
        Dim eRank As New Dictionary(Of String, Integer) From {
            {"PLE_A1", 1}, {"PLE_A2", 2}, {"PLE_B", 3}, {"PLE_C", 4}, {"PLE_D", 5}
        }
        Dim iRank As New Dictionary(Of String, Integer) From {
            {"PLI_A1", 1}, {"PLI_A2", 2}, {"PLI_B", 3}, {"PLI_C", 4}, {"PLI_D", 5}
        }

        ' 集計値を格納する配列
        Dim Ecount(5) As Double            ' E1～E5 用 (1-based)
        Dim Icount(5) As Double            ' I1～I5 用 (1-based)
        Dim rowsArr(25) As Double          ' 行数01～25
        Dim binArr(25) As Double           ' バラ数01～25
        Dim csArr(25) As Double            ' ケース01～25
        Dim plArr(25) As Double            ' PL01～25
        Dim volArr(25) As Double           ' 容積01～25
        Dim wtArr(25) As Double            ' 重量01～25

        ' ユニーク件数・合計を保持する変数
        Dim uniqueEC As Double = 0, uniqueIC As Double = 0, TotalLines As Double = 0
        Dim TotalBara As Double = 0

        ' データ取得処理
        Try
            Using conn As New OleDbConnection(cs)
                conn.Open()
                ' ユニークな出荷先の件数を取得
                Using cmdEC As New OleDbCommand("SELECT Count(*) FROM [T360_全出荷E集計]", conn)
                    Dim res = cmdEC.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then uniqueEC = Convert.ToDouble(res)
                End Using
                ' ユニークなアイテムの件数を取得
                Using cmdIC As New OleDbCommand("SELECT Count(*) FROM [T360_全出荷I集計]", conn)
                    Dim res = cmdIC.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then uniqueIC = Convert.ToDouble(res)
                End Using
                ' T350_計算対象 の行数（行連番のカウント）とバラ数量の合計（行数＝行連番のカウント）
                Using cmdTotal As New OleDbCommand("SELECT Count(行連番), Sum(バラ) FROM [T350_計算対象]", conn)
                    Using reader As OleDbDataReader = cmdTotal.ExecuteReader()
                        If reader.Read() Then
                            If Not IsDBNull(reader(0)) Then TotalLines = Convert.ToDouble(reader(0))
                            If Not IsDBNull(reader(1)) Then TotalBara = Convert.ToDouble(reader(1))
                        End If
                    End Using
                End Using

                ' PLE集計（ランク別）
                Using cmdE As New OleDbCommand(
                "SELECT PLEランク, Count(出荷先) FROM [T360_全出荷E集計] GROUP BY PLEランク", conn)
                    Using reader As OleDbDataReader = cmdE.ExecuteReader()
                        Do While reader.Read()
                            Dim r As String = If(IsDBNull(reader(0)), "", reader(0).ToString())
                            Dim cnt As Double = If(IsDBNull(reader(1)), 0, Convert.ToDouble(reader(1)))
                            ' Each rank appears once after GROUP BY, so each Ecount slot is set at
                            ' most once. Counts for unranked customers are dropped.
                            If eRank.ContainsKey(r) Then
                                Ecount(eRank(r)) = cnt
                            End If
                        Loop
                    End Using
                End Using

                ' PLI集計（ランク別）
                Using cmdI As New OleDbCommand(
                "SELECT PLIランク, Count(アイテム) FROM [T360_全出荷I集計] GROUP BY PLIランク", conn)
                    Using reader As OleDbDataReader = cmdI.ExecuteReader()
                        Do While reader.Read()
                            Dim r As String = If(IsDBNull(reader(0)), "", reader(0).ToString())
                            Dim cnt As Double = If(IsDBNull(reader(1)), 0, Convert.ToDouble(reader(1)))
                            If iRank.ContainsKey(r) Then
                                Icount(iRank(r)) = cnt
                            End If
                        Loop
                    End Using
                End Using

                ' クロス集計
                Using cmdB As New OleDbCommand(
                "SELECT PLEランク, PLIランク, " &
                "行数, 出庫回数, バラ, ケース, PL, 容積, 重量 " &
                "FROM [T400_クロス集計]", conn)
                    Using reader As OleDbDataReader = cmdB.ExecuteReader()
                        Do While reader.Read()
                            Dim erank0 As String = If(IsDBNull(reader("PLEランク")), "", reader("PLEランク").ToString())
                            Dim irank0 As String = If(IsDBNull(reader("PLIランク")), "", reader("PLIランク").ToString())

                            ' Skipping a pair when either rank is unknown keeps position inside 1
                            ' to 25.
                            If Not eRank.ContainsKey(erank0) OrElse Not iRank.ContainsKey(irank0) Then Continue Do

                            ' ランクの組み合わせから格納位置（1～25）を求める
                            Dim position As Integer = (eRank(erank0) - 1) * 5 + iRank(irank0)

                            ' position = (customer rank − 1) × 5 + item rank, so the grid runs row
                            ' by row over customer ranks. PLE_B (3) with PLI_C (4) lands in
                            ' (3−1)×5+4 = 14 and fills 行数14, バラ数14 and so on. 出庫回数 is read by the
                            ' query but not stored.
                            rowsArr(position) = If(IsDBNull(reader("行数")), 0, Convert.ToDouble(reader("行数")))
                            binArr(position) = If(IsDBNull(reader("バラ")), 0, Convert.ToDouble(reader("バラ")))
                            csArr(position) = If(IsDBNull(reader("ケース")), 0, Convert.ToDouble(reader("ケース")))
                            plArr(position) = If(IsDBNull(reader("PL")), 0, Convert.ToDouble(reader("PL")))
                            volArr(position) = If(IsDBNull(reader("容積")), 0, Convert.ToDouble(reader("容積")))
                            wtArr(position) = If(IsDBNull(reader("重量")), 0, Convert.ToDouble(reader("重量")))
                        Loop
                    End Using
                End Using
                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T500_データモデル更新改: データ取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' ──────────────────────────────
        ' 更新用 WHERE 句
        ' ──────────────────────────────
        Dim wh As String = " WHERE [モデル連番]=" & ModelID

        ' The numbers are joined into the SQL text as literals. The seven UPDATEs run one after
        ' another with no transaction, so an error stops the rest but keeps the ones that already
        ' ran.
        Try
            ' データモデルテーブルの主要値更新
            MySQL = "UPDATE [T500_データモデル] " &
                        "SET 出荷先数=" & uniqueEC &
                        ", アイテム数=" & uniqueIC &
                        ", バラ数量=" & TotalBara &
                        ", 行数=" & TotalLines &
                        ", E1=" & Ecount(1) &
                        ", E2=" & Ecount(2) &
                        ", E3=" & Ecount(3) &
                        ", E4=" & Ecount(4) &
                        ", E5=" & Ecount(5) &
                        ", I1=" & Icount(1) &
                        ", I2=" & Icount(2) &
                        ", I3=" & Icount(3) &
                        ", I4=" & Icount(4) &
                        ", I5=" & Icount(5) &
                        wh
            SQL実行(MySQL)

            Dim strNum As String
            Dim sb As New System.Text.StringBuilder

            ' アイテム項目：「行数」
            sb.Append("UPDATE [T500_データモデル] SET ")
            ' Builds "行数01=…, 行数02=…, … 行数25=…". The "00" format gives two-digit suffixes that
            ' match the column names. The five loops below repeat this for the other measures.
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("行数" & strNum & "=" & rowsArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

            ' アイテム項目：「バラ数量」
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("バラ数" & strNum & "=" & binArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

            ' アイテム項目：「ケース」
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("ケース" & strNum & "=" & csArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

            ' アイテム項目：「PL」
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("PL" & strNum & "=" & plArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

            ' アイテム項目：「容積」
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("容積" & strNum & "=" & volArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

            ' アイテム項目：「重量」
            sb.Clear()
            sb.Append("UPDATE [T500_データモデル] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("重量" & strNum & "=" & wtArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

        Catch ex As Exception
            MsgBox("T500_データモデル更新改: UPDATE エラー: " & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the T600_手計算 table and fills its row 1 from the current T360 and T400 results. It
    ''' sets the outer 進行連番 to 1 on the way.
    ''' </summary>
    Public Sub T600_手計算()
        T600_手計算作成()
        進行連番 = 1
        ' The value passed in is the 進行連番 just set to 1, which matches the モデル連番 row inserted by
        ' T600_手計算作成.
        T600_手計算更新(進行連番)
    End Sub
    ''' <summary>
    ''' Drops and recreates T600_手計算 with the same column names that the T500 update writes. It then
    ''' inserts the key-only row that T600_手計算更新 fills. The outer モデル連番 is set to 1 here.
    ''' </summary>
    Private Sub T600_手計算作成()
        AccessDbManager.DEL_table("T600*")

        モデル連番 = 1
        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB
        Using cn As New OleDbConnection(cs)
            cn.Open()
            ' The layout is モデル連番 as the primary key, four totals, E1–E5, I1–I5, and 25 numbered
            ' columns for each of six measures. These names must stay in step with the ones
            ' T600_手計算更新 builds.
            Dim sql As String = "CREATE TABLE T600_手計算 (モデル連番 INTEGER PRIMARY KEY, 出荷先数 DOUBLE, " &
            "アイテム数 DOUBLE, " &
            "バラ数量 DOUBLE, " &
            "行数 DOUBLE, " &
            "E1 DOUBLE, " &
            "E2 DOUBLE, " &
            "E3 DOUBLE, " &
            "E4 DOUBLE, " &
            "E5 DOUBLE, " &
            "I1 DOUBLE, " &
            "I2 DOUBLE, " &
            "I3 DOUBLE, " &
            "I4 DOUBLE, " &
            "I5 DOUBLE, " &
            "行数01 DOUBLE, " &
            "行数02 DOUBLE, " &
            "行数03 DOUBLE, " &
            "行数04 DOUBLE, " &
            "行数05 DOUBLE, " &
            "行数06 DOUBLE, " &
            "行数07 DOUBLE, " &
            "行数08 DOUBLE, " &
            "行数09 DOUBLE, " &
            "行数10 DOUBLE, " &
            "行数11 DOUBLE, " &
            "行数12 DOUBLE, " &
            "行数13 DOUBLE, " &
            "行数14 DOUBLE, " &
            "行数15 DOUBLE, " &
            "行数16 DOUBLE, " &
            "行数17 DOUBLE, " &
            "行数18 DOUBLE, " &
            "行数19 DOUBLE, " &
            "行数20 DOUBLE, " &
            "行数21 DOUBLE, " &
            "行数22 DOUBLE, " &
            "行数23 DOUBLE, " &
            "行数24 DOUBLE, " &
            "行数25 DOUBLE, " &
            "バラ数01 DOUBLE, " &
            "バラ数02 DOUBLE, " &
            "バラ数03 DOUBLE, " &
            "バラ数04 DOUBLE, " &
            "バラ数05 DOUBLE, " &
            "バラ数06 DOUBLE, " &
            "バラ数07 DOUBLE, " &
            "バラ数08 DOUBLE, " &
            "バラ数09 DOUBLE, " &
            "バラ数10 DOUBLE, " &
            "バラ数11 DOUBLE, " &
            "バラ数12 DOUBLE, " &
            "バラ数13 DOUBLE, " &
            "バラ数14 DOUBLE, " &
            "バラ数15 DOUBLE, " &
            "バラ数16 DOUBLE, " &
            "バラ数17 DOUBLE, " &
            "バラ数18 DOUBLE, " &
            "バラ数19 DOUBLE, " &
            "バラ数20 DOUBLE, " &
            "バラ数21 DOUBLE, " &
            "バラ数22 DOUBLE, " &
            "バラ数23 DOUBLE, " &
            "バラ数24 DOUBLE, " &
            "バラ数25 DOUBLE, " &
            "ケース01 DOUBLE, " &
            "ケース02 DOUBLE, " &
            "ケース03 DOUBLE, " &
            "ケース04 DOUBLE, " &
            "ケース05 DOUBLE, " &
            "ケース06 DOUBLE, " &
            "ケース07 DOUBLE, " &
            "ケース08 DOUBLE, " &
            "ケース09 DOUBLE, " &
            "ケース10 DOUBLE, " &
            "ケース11 DOUBLE, " &
            "ケース12 DOUBLE, " &
            "ケース13 DOUBLE, " &
            "ケース14 DOUBLE, " &
            "ケース15 DOUBLE, " &
            "ケース16 DOUBLE, " &
            "ケース17 DOUBLE, " &
            "ケース18 DOUBLE, " &
            "ケース19 DOUBLE, " &
            "ケース20 DOUBLE, " &
            "ケース21 DOUBLE, " &
            "ケース22 DOUBLE, " &
            "ケース23 DOUBLE, " &
            "ケース24 DOUBLE, " &
            "ケース25 DOUBLE, " &
            "PL01 DOUBLE, " &
            "PL02 DOUBLE, " &
            "PL03 DOUBLE, " &
            "PL04 DOUBLE, " &
            "PL05 DOUBLE, " &
            "PL06 DOUBLE, " &
            "PL07 DOUBLE, " &
            "PL08 DOUBLE, " &
            "PL09 DOUBLE, " &
            "PL10 DOUBLE, " &
            "PL11 DOUBLE, " &
            "PL12 DOUBLE, " &
            "PL13 DOUBLE, " &
            "PL14 DOUBLE, " &
            "PL15 DOUBLE, " &
            "PL16 DOUBLE, " &
            "PL17 DOUBLE, " &
            "PL18 DOUBLE, " &
            "PL19 DOUBLE, " &
            "PL20 DOUBLE, " &
            "PL21 DOUBLE, " &
            "PL22 DOUBLE, " &
            "PL23 DOUBLE, " &
            "PL24 DOUBLE, " &
            "PL25 DOUBLE, " &
            "容積01 DOUBLE, " &
            "容積02 DOUBLE, " &
            "容積03 DOUBLE, " &
            "容積04 DOUBLE, " &
            "容積05 DOUBLE, " &
            "容積06 DOUBLE, " &
            "容積07 DOUBLE, " &
            "容積08 DOUBLE, " &
            "容積09 DOUBLE, " &
            "容積10 DOUBLE, " &
            "容積11 DOUBLE, " &
            "容積12 DOUBLE, " &
            "容積13 DOUBLE, " &
            "容積14 DOUBLE, " &
            "容積15 DOUBLE, " &
            "容積16 DOUBLE, " &
            "容積17 DOUBLE, " &
            "容積18 DOUBLE, " &
            "容積19 DOUBLE, " &
            "容積20 DOUBLE, " &
            "容積21 DOUBLE, " &
            "容積22 DOUBLE, " &
            "容積23 DOUBLE, " &
            "容積24 DOUBLE, " &
            "容積25 DOUBLE, " &
            "重量01 DOUBLE, " &
            "重量02 DOUBLE, " &
            "重量03 DOUBLE, " &
            "重量04 DOUBLE, " &
            "重量05 DOUBLE, " &
            "重量06 DOUBLE, " &
            "重量07 DOUBLE, " &
            "重量08 DOUBLE, " &
            "重量09 DOUBLE, " &
            "重量10 DOUBLE, " &
            "重量11 DOUBLE, " &
            "重量12 DOUBLE, " &
            "重量13 DOUBLE, " &
            "重量14 DOUBLE, " &
            "重量15 DOUBLE, " &
            "重量16 DOUBLE, " &
            "重量17 DOUBLE, " &
            "重量18 DOUBLE, " &
            "重量19 DOUBLE, " &
            "重量20 DOUBLE, " &
            "重量21 DOUBLE, " &
            "重量22 DOUBLE, " &
            "重量23 DOUBLE, " &
            "重量24 DOUBLE, " &
            "重量25 DOUBLE" &
            ")"
            Using cmd As New OleDbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using

        ' Inserts モデル連番 1 only if T250_進行 has 進行連番 1 and T600_手計算 has no such row yet. The
        ' anti-join prevents a primary-key clash. If T250_進行 lacks that row, nothing is inserted
        ' and the later UPDATEs match no row.
        MySQL = "INSERT INTO T600_手計算 ( モデル連番 ) SELECT
                                                            T250_進行.進行連番
                                                        FROM
                                                            T250_進行
                                                            LEFT JOIN T600_手計算 ON T250_進行.進行連番 = T600_手計算.[モデル連番]
                                                        WHERE
                                                            (
                                                                ((T250_進行.進行連番) = 1)
                                                                AND ((T600_手計算.[モデル連番]) IS NULL)
                                                            );"
        SQL実行(MySQL)


    End Sub
    ''' <summary>
    ''' Does the same reads and grid mapping as T500_データモデル更新改, but writes to the T600_手計算 row whose
    ''' モデル連番 equals the given 進行連番. This parameter hides the outer variable of the same name.
    ''' </summary>
    Public Sub T600_手計算更新(進行連番 As Integer)
        '─────────────────────────────────────────────────────────
        ' データ取得
        '─────────────────────────────────────────────────────────
        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB & ";"
        Dim ModelID As Integer = 進行連番
        If ModelID = 0 Then
            MsgBox("進行連番が設定されていません。", vbExclamation)
            Exit Sub
        End If

        ' ランクマッピング用ディクショナリ（PLE/PLI）
        Dim eRank As New Dictionary(Of String, Integer) From {
            {"PLE_A1", 1}, {"PLE_A2", 2}, {"PLE_B", 3}, {"PLE_C", 4}, {"PLE_D", 5}
        }
        Dim iRank As New Dictionary(Of String, Integer) From {
            {"PLI_A1", 1}, {"PLI_A2", 2}, {"PLI_B", 3}, {"PLI_C", 4}, {"PLI_D", 5}
        }

        ' 集計値を格納する配列
        Dim Ecount(5) As Double            ' E1～E5 用 (1-based)
        Dim Icount(5) As Double            ' I1～I5 用 (1-based)
        Dim rowsArr(25) As Double          ' 行数01～25
        Dim binArr(25) As Double           ' バラ数01～25
        Dim csArr(25) As Double            ' ケース01～25
        Dim plArr(25) As Double            ' PL01～25
        Dim volArr(25) As Double           ' 容積01～25
        Dim wtArr(25) As Double            ' 重量01～25

        ' ユニーク件数・合計を保持する変数
        Dim uniqueEC As Double = 0, uniqueIC As Double = 0, TotalLines As Double = 0
        Dim TotalBara As Double = 0

        ' データ取得処理
        Try
            Using conn As New OleDbConnection(cs)
                conn.Open()

                ' ユニークな出荷先の件数を取得
                Using cmd As New OleDbCommand("SELECT Count(*) FROM [T360_全出荷E集計]", conn)
                    Dim res = cmd.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                        uniqueEC = Convert.ToDouble(res)
                    End If
                End Using

                ' ユニークなアイテムの件数を取得
                Using cmd As New OleDbCommand("SELECT Count(*) FROM [T360_全出荷I集計]", conn)
                    Dim res = cmd.ExecuteScalar()
                    If res IsNot Nothing AndAlso Not IsDBNull(res) Then
                        uniqueIC = Convert.ToDouble(res)
                    End If
                End Using

                ' T350_計算対象 の行数（行連番のカウント）とバラ数量の合計（行数＝行連番のカウント）
                Using cmdTotal As New OleDbCommand("SELECT Count(行連番), Sum(バラ) FROM [T350_計算対象]", conn)
                    Using reader As OleDbDataReader = cmdTotal.ExecuteReader()
                        If reader.Read() Then
                            If Not IsDBNull(reader(0)) Then
                                TotalLines = Convert.ToDouble(reader(0))
                            End If
                            If Not IsDBNull(reader(1)) Then
                                TotalBara = Convert.ToDouble(reader(1))
                            End If
                        End If
                    End Using
                End Using

                ' PLE集計（ランク別）
                Using cmdE As New OleDbCommand(
                "SELECT PLEランク, Count(出荷先) FROM [T360_全出荷E集計] GROUP BY PLEランク", conn)
                    Using reader As OleDbDataReader = cmdE.ExecuteReader()
                        Do While reader.Read()
                            Dim r As String = If(IsDBNull(reader(0)), "", reader(0).ToString())
                            Dim cnt As Double = If(IsDBNull(reader(1)), 0, Convert.ToDouble(reader(1)))
                            If eRank.ContainsKey(r) Then
                                Ecount(eRank(r)) = cnt
                            End If
                        Loop
                    End Using
                End Using

                ' PLI集計（ランク別）
                Using cmdI As New OleDbCommand(
                "SELECT PLIランク, Count(アイテム) FROM [T360_全出荷I集計] GROUP BY PLIランク", conn)
                    Using reader As OleDbDataReader = cmdI.ExecuteReader()
                        Do While reader.Read()
                            Dim r As String = If(IsDBNull(reader(0)), "", reader(0).ToString())
                            Dim cnt As Double = If(IsDBNull(reader(1)), 0, Convert.ToDouble(reader(1)))
                            If iRank.ContainsKey(r) Then
                                Icount(iRank(r)) = cnt
                            End If
                        Loop
                    End Using
                End Using

                ' クロス集計
                Using cmdB As New OleDbCommand(
                "SELECT PLEランク, PLIランク, " &
                "行数, 出庫回数, バラ, ケース, PL, 容積, 重量 " &
                "FROM [T400_クロス集計]", conn)
                    Using reader As OleDbDataReader = cmdB.ExecuteReader()
                        Do While reader.Read()
                            Dim erank0 As String = If(IsDBNull(reader("PLEランク")), "", reader("PLEランク").ToString())
                            Dim irank0 As String = If(IsDBNull(reader("PLIランク")), "", reader("PLIランク").ToString())

                            If Not eRank.ContainsKey(erank0) OrElse Not iRank.ContainsKey(irank0) Then Continue Do

                            ' ランクの組み合わせから格納位置（1～25）を求める
                            Dim position As Integer = (eRank(erank0) - 1) * 5 + iRank(irank0)

                            rowsArr(position) = If(IsDBNull(reader("行数")), 0, Convert.ToDouble(reader("行数")))
                            binArr(position) = If(IsDBNull(reader("バラ")), 0, Convert.ToDouble(reader("バラ")))
                            csArr(position) = If(IsDBNull(reader("ケース")), 0, Convert.ToDouble(reader("ケース")))
                            plArr(position) = If(IsDBNull(reader("PL")), 0, Convert.ToDouble(reader("PL")))
                            volArr(position) = If(IsDBNull(reader("容積")), 0, Convert.ToDouble(reader("容積")))
                            wtArr(position) = If(IsDBNull(reader("重量")), 0, Convert.ToDouble(reader("重量")))
                        Loop
                    End Using
                End Using
                conn.Close()
            End Using
        Catch ex As Exception
            MsgBox("T500_手計算更新: データ取得エラー: " & ex.Message)
            Exit Sub
        End Try

        ' ──────────────────────────────
        ' 更新用 WHERE 句
        ' ──────────────────────────────
        Dim wh As String = " WHERE [モデル連番]=" & ModelID


        Try
            ' 手集計テーブル（カスタムテーブル）の主要値更新
            MySQL = "UPDATE [T600_手計算] " &
                        "SET 出荷先数=" & uniqueEC &
                        ", アイテム数=" & uniqueIC &
                        ", バラ数量=" & TotalBara &
                        ", 行数=" & TotalLines &
                        ", E1=" & Ecount(1) &
                        ", E2=" & Ecount(2) &
                        ", E3=" & Ecount(3) &
                        ", E4=" & Ecount(4) &
                        ", E5=" & Ecount(5) &
                        ", I1=" & Icount(1) &
                        ", I2=" & Icount(2) &
                        ", I3=" & Icount(3) &
                        ", I4=" & Icount(4) &
                        ", I5=" & Icount(5) &
                        wh
            ' Puts the summary UPDATE text on the Windows clipboard just before running it, so the
            ' exact statement can be pasted elsewhere. This call needs an STA thread with
            ' clipboard access, or it throws into the Catch below.
            Clipboard.SetText(MySQL)
            SQL実行(MySQL)

            Dim strNum As String
            Dim sb As New System.Text.StringBuilder

            ' アイテム項目：「行数」
            sb.Append("UPDATE [T600_手計算] SET ")
            ' Fills 行数01 to 行数25 of the T600 row from the grid. The cells follow the same order as
            ' in T500: position 1 is PLE_A1×PLI_A1 and position 25 is PLE_D×PLI_D.
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("行数" & strNum & "=" & rowsArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

            ' アイテム項目：「バラ数量」
            sb.Clear()
            sb.Append("UPDATE [T600_手計算] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("バラ数" & strNum & "=" & binArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())


            ' アイテム項目：「ケース」
            sb.Clear()
            sb.Append("UPDATE [T600_手計算] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("ケース" & strNum & "=" & csArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())


            ' アイテム項目：「PL」
            sb.Clear()
            sb.Append("UPDATE [T600_手計算] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("PL" & strNum & "=" & plArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())


            ' アイテム項目：「容積」
            sb.Clear()
            sb.Append("UPDATE [T600_手計算] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("容積" & strNum & "=" & volArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())


            ' アイテム項目：「重量」
            sb.Clear()
            sb.Append("UPDATE [T600_手計算] SET ")
            For i As Integer = 1 To 25
                If i > 1 Then sb.Append(", ")
                strNum = i.ToString("00")
                sb.Append("重量" & strNum & "=" & wtArr(i))
            Next
            sb.Append(wh)
            SQL実行(sb.ToString())

        Catch ex As Exception
            MsgBox("T500_手計算更新: UPDATE エラー: " & ex.Message)
            Exit Sub
        End Try
    End Sub

End Module
