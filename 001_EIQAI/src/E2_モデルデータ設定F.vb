' Sizes a grid of model-data cases from the aggregate tables and writes them to the database. On
' load, the shipment-type radio button picks the tables and key column to use. Load then counts
' distinct destinations and items and sums that key column over T200, and derives Min/Max bounds,
' ranges and step pitches into text boxes and shared module-level variables. The initialize button
' rebuilds T250_進行 with one row per destination/item step pair for the chosen calculation
' condition, then rebuilds T500_データモデル with one empty row per T250_進行 row. The record builders
' re-read the Min/Max and base text boxes, so Load's values, or the user's edits to those boxes,
' are what they use.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices

Public Class E2_モデルデータ設定F
    ''' <summary>
    ''' The three count calls run first because the base values derived below are read back from the
    ''' text boxes those calls fill. The check flags are held at 0 while the boxes are filled and
    ''' set to 1 only at the end.
    ''' </summary>
    Private Sub モデルデータ設定F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        著作L.Text = 著作

        フォルダー確認()

        Dim MyALLZero As String = ""
        Dim MyETable As String = ""
        Dim MyITable As String = ""
        Dim MyKEY As String = ""
        Dim MyRANK As String = ""

        ' Each radio block sets the table names, the key column and the label. If no block
        ' matches, the names stay empty, the count queries fail, and each failure shows a message
        ' box.
        If ケース単位出荷Rb.Checked = True Then
            MyALLZero = "ケース単位出荷"
            MyETable = "T150_C単位出荷E集計"
            MyITable = "T150_C単位出荷I集計"
            MyKEY = "B行"
            キーLabel.Text = "行数"

        End If

        If バラ単位出荷Rb.Checked = True Then
            MyALLZero = "バラ単位出荷"
            MyETable = "T150_B単位出荷E集計"
            MyITable = "T150_B単位出荷I集計"
            MyKEY = "Cケ"
            キーLabel.Text = "ケ-ス数"
        End If

        If 全出荷Rb.Checked = True Then
            MyALLZero = "全出荷"
            MyETable = "T160_全出荷E集計"
            MyITable = "T160_全出荷I集計"
            MyKEY = "GPL"
            キーLabel.Text = "PL数"
        End If

        ベースE数Count(MyETable)
        ベースI数Count(MyITable)
        ベースキー数集計(MyKEY)

        レコードピッチChk1 = 0
        モデルレコード数Chk1 = 0
        レコードピッチChk2 = 0
        モデルレコード数Chk2 = 0

        ベースE数 = ベースE数Tb.Text
        ' The factors are the fixed Min比率 0.5 and Max比率 1.5; for example, a base of 120 gives Min 60
        ' and Max 180.
        Min出荷先数 = ベースE数 * EMin比率
        Min出荷先数Tb.Text = Min出荷先数

        Max出荷先数 = ベースE数 * EMax比率
        Max出荷先数Tb.Text = Max出荷先数

        ベースI数 = ベースI数Tb.Text
        Minアイテム数 = ベースI数 * IMin比率
        Minアイテム数Tb.Text = Minアイテム数

        Maxアイテム数 = ベースI数 * IMax比率
        Maxアイテム数Tb.Text = Maxアイテム数

        ' These spreads are computed only here, so the recalculate buttons keep using them even
        ' after the Min/Max boxes are edited. For example, Min 100 and Max 300 give a range of
        ' 200.
        E計算範囲 = Max出荷先数 - Min出荷先数
        I計算範囲 = Maxアイテム数 - Minアイテム数

        E計算回数1 = E計算回数1Tb.Text
        I計算回数1 = I計算回数1Tb.Text
        全計算回数1Tb.Text = E計算回数1 * I計算回数1

        ' CInt rounds half to even, so a range of 120 over 16 steps (7.5) becomes 8, and a range
        ' of 120 over 7 steps (about 17.14) becomes 17.
        Eレコードピッチ1 = CInt(E計算範囲 / E計算回数1)
        Eレコードピッチ1Tb.Text = Eレコードピッチ1

        Iレコードピッチ1 = CInt(I計算範囲 / I計算回数1)
        Iレコードピッチ1Tb.Text = Iレコードピッチ1

        E計算回数2 = E計算回数2Tb.Text
        I計算回数2 = I計算回数2Tb.Text
        全計算回数2Tb.Text = E計算回数2 * I計算回数2

        Eレコードピッチ2 = CInt(E計算範囲 / E計算回数2)
        Eレコードピッチ2Tb.Text = Eレコードピッチ2

        Iレコードピッチ2 = CInt(I計算範囲 / I計算回数2)
        Iレコードピッチ2Tb.Text = Iレコードピッチ2

        ' If an earlier run left T250_進行 in the database, its rows are shown as soon as the form
        ' opens.
        T250_進行の有れば表示()
        My_DATA2作成()

        レコードピッチChk1 = 1
        モデルレコード数Chk1 = 1
        レコードピッチChk2 = 1
        モデルレコード数Chk2 = 1
        画面Chk = 1
    End Sub

    ''' <summary>
    ''' Looks for the table in the schema list first, so a missing T250_進行 leaves the grid as it is
    ''' instead of raising a query error.
    ''' </summary>
    Private Sub T250_進行の有れば表示()

        Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB   '基本設定

        Dim targetTable As String = "T250_進行"

        Using conn As New OleDb.OleDbConnection(MyConString)

            Try
                conn.Open()

                Dim dt As DataTable = conn.GetSchema("Tables")

                Dim tableExists As Boolean = False

                For Each row As DataRow In dt.Rows
                    Dim tableName As String = row("TABLE_NAME")
                    ' The name match ignores case (the third argument is True).
                    If String.Compare(tableName, targetTable, True) = 0 Then
                        tableExists = True
                        Exit For
                    End If
                Next

                If tableExists Then

                    Dim sqlQuery As String = "SELECT * FROM [" & targetTable & "]"


                    Dim da As New OleDb.OleDbDataAdapter(sqlQuery, conn)


                    Dim dtFromDb As New DataTable()
                    da.Fill(dtFromDb)

                    ' Binding a fresh DataTable replaces whatever the grid showed before, so
                    ' calling this again after inserts refreshes the view.
                    T250_進行Dgv.DataSource = dtFromDb

                    T250_進行Dgv.RowHeadersVisible = False
                    T250_進行Dgv.AllowUserToAddRows = False
                    T250_進行Dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                    T250_進行Dgv.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

                    For i As Integer = 0 To T250_進行Dgv.Columns.Count - 1
                        T250_進行Dgv.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Next

                End If

            Catch ex As Exception
                MessageBox.Show("エラーが発生しました: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the case tables in a fixed order: T250_進行 is recreated and filled first, the grid
    ''' is refreshed, and T500_データモデル is created last because it copies T250_進行's serial numbers.
    ''' </summary>
    Private Sub モデルデータ初期化Bt_Click(sender As Object, e As EventArgs) Handles モデルデータ初期化Bt.Click

        Dim MyTable = "T250_進行"
        Dim tableexists As Boolean = AccessDbManager.Search_Table(MyTable)
        If tableexists Then
            ' Answering No stops the whole click before anything is deleted or created.
            Dim msgResult = MsgBox(MyTable & " が見つかりました。処理を続けますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")

            If msgResult = MsgBoxResult.Yes Then
                AccessDbManager.DEL_table("T250*")
                ' If T250_進行 cannot be created, the error message has already been shown, and the
                ' click ends before any rows are written.
                If Not T250_進行新規作成() Then Return
            Else
                Return
            End If
        Else
            ' If creation fails, a message is shown and nothing below runs.
            If Not T250_進行新規作成() Then Return
        End If

        ' Condition 3 runs both builders into the same table, so the condition-1 rows come first
        ' and the total is the sum. For example, 5×5 plus 10×10 gives 125 rows.
        If 計算条件1Rb.Checked = True Then
            計算条件1のレコード作成()
            全計算回数 = 全計算回数1
        End If

        If 計算条件2Rb.Checked = True Then
            計算条件2のレコード作成()
            全計算回数 = 全計算回数2
        End If

        If 計算条件3Rb.Checked = True Then
            計算条件1のレコード作成()
            計算条件2のレコード作成()
            全計算回数 = 全計算回数1 + 全計算回数2
        End If

        Dim MyALLZero As String = ""
        Dim MyETable As String = ""
        Dim MyITable As String = ""
        Dim MyKEY As String = ""
        Dim MyRANK As String = ""

        ' Same table choice as in Load, except that the rank caption goes into MyRANK rather than
        ' onto the label.
        If ケース単位出荷Rb.Checked = True Then
            MyALLZero = "ケース単位出荷"
            MyETable = "T150_C単位出荷E集計"
            MyITable = "T150_C単位出荷I集計"
            MyKEY = "B行"
            MyRANK = "行数"

        End If

        If バラ単位出荷Rb.Checked = True Then
            MyALLZero = "バラ単位出荷"
            MyETable = "T150_B単位出荷E集計"
            MyITable = "T150_B単位出荷I集計"
            MyKEY = "Cケ"
            MyRANK = "ケ-ス数"
        End If

        If 全出荷Rb.Checked = True Then
            MyALLZero = "全出荷"
            MyETable = "T160_全出荷E集計"
            MyITable = "T160_全出荷I集計"
            MyKEY = "GPL"
            MyRANK = "PL数"
        End If

        ベースE数 = ベースE数Tb.Text

        ' The bounds are read back from the text boxes, so any edit the user made after Load is
        ' passed on here.
        Min出荷先数 = Min出荷先数Tb.Text

        Max出荷先数 = Max出荷先数Tb.Text

        ベースI数 = ベースI数Tb.Text
        Minアイテム数 = Minアイテム数Tb.Text

        Maxアイテム数 = Maxアイテム数Tb.Text


        My_DATA2作成()
        My_DATA2更新(MyALLZero, MyETable, MyITable, MyKEY, MyRANK, ベースE数, Min出荷先数, Max出荷先数, ベースI数, Minアイテム数, Maxアイテム数)


        T250_進行の有れば表示()

        'モデルデータの作成
        T500_データモデルテーブル作成()

    End Sub

    ''' <summary>
    ''' Recomputes only the step total and the pitches from the edited counts. Unlike Load, the
    ''' division is stored without CInt.
    ''' </summary>
    Private Sub 計算条件1再計算Bt_Click(sender As Object, e As EventArgs) Handles 計算条件1再計算Bt.Click
        E計算回数1 = E計算回数1Tb.Text
        I計算回数1 = I計算回数1Tb.Text
        全計算回数1Tb.Text = E計算回数1 * I計算回数1

        Eレコードピッチ1 = E計算範囲 / E計算回数1
        Eレコードピッチ1Tb.Text = Eレコードピッチ1

        Iレコードピッチ1 = I計算範囲 / I計算回数1
        Iレコードピッチ1Tb.Text = Iレコードピッチ1

    End Sub

    Private Sub 計算条件2再計算Bt_Click(sender As Object, e As EventArgs) Handles 計算条件2再計算Bt.Click
        E計算回数2 = E計算回数2Tb.Text
        I計算回数2 = I計算回数2Tb.Text
        全計算回数2Tb.Text = E計算回数2 * I計算回数2

        Eレコードピッチ2 = E計算範囲 / E計算回数2
        Eレコードピッチ2Tb.Text = Eレコードピッチ2

        Iレコードピッチ2 = I計算範囲 / I計算回数2
        Iレコードピッチ2Tb.Text = Iレコードピッチ2
    End Sub

    Private Sub E2_閉じるBt_Click(sender As Object, e As EventArgs) Handles E2_閉じるBt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Access SQL has no COUNT(DISTINCT), so the query counts groups instead. For example,
    ''' destinations A, A, B give 2. The result updates both the text box and ベースE数, and on error
    ''' both keep their previous values.
    ''' </summary>
    Public Sub ベースE数Count(ETable As String)

        Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB   '基本設定

        ' 集計したい列名を文字列で連結している点に注意
        Dim query As String = "SELECT COUNT(*) FROM (SELECT 出荷先 FROM " & ETable & " GROUP BY 出荷先)"


        Using conn As New OleDb.OleDbConnection(MyConString)
            Try
                Dim cmd As New OleDb.OleDbCommand(query, conn)

                conn.Open()

                ' 結果を取得
                Dim result As Integer = Convert.ToInt32(cmd.ExecuteScalar())


                ベースE数Tb.Text = result.ToString()

                ベースE数 = result

            Catch ex As Exception
                MessageBox.Show("エラーが発生しました: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Same distinct-group count as ベースE数Count, applied to アイテム in the item table.
    ''' </summary>
    Public Sub ベースI数Count(ITable As String)


        Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB   '基本設定

        ' 集計したい列名を文字列で連結している点に注意
        Dim query As String = "SELECT COUNT(*) FROM (SELECT アイテム FROM " & ITable & " GROUP BY アイテム)"


        Using conn As New OleDb.OleDbConnection(MyConString)
            Try
                Dim cmd As New OleDb.OleDbCommand(query, conn)

                conn.Open()

                ' 結果を取得
                Dim result As Integer = Convert.ToInt32(cmd.ExecuteScalar())


                ベースI数Tb.Text = result.ToString()

                ベースI数 = result

            Catch ex As Exception
                MessageBox.Show("エラーが発生しました: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Sums the chosen key column over every row of T200. The column name comes from the radio
    ''' selection, for example B行.
    ''' </summary>
    Public Sub ベースキー数集計(ランクキー As String)


        Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB

        Dim query As String = "SELECT SUM(" & ランクキー & ") FROM T200"


        Using conn As New OleDb.OleDbConnection(MyConString)
            Try
                Dim cmd As New OleDb.OleDbCommand(query, conn)

                conn.Open()

                ' 結果を取得
                Dim result As Object = cmd.ExecuteScalar()


                ' SUM over no rows, or over only nulls, returns DBNull, which is shown as 0.
                If result IsNot DBNull.Value AndAlso result IsNot Nothing Then
                    ' A fractional sum is rounded half to even, so 12.5 becomes 12.
                    Dim sumValue As Integer = CInt(result)

                    ベースキー数Tb.Text = sumValue
                Else

                    ベースキー数Tb.Text = "0"
                End If

            Catch ex As Exception
                MessageBox.Show("集計エラー: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Returns False after showing the error when the CREATE fails, for example when the table
    ''' already exists. Callers stop on False. 進行連番 is numbered by the database, and T500 later
    ''' copies these numbers as its keys.
    ''' </summary>
    Private Function T250_進行新規作成() As Boolean

        Try
            Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB
            Using conn As New OleDb.OleDbConnection(MyConString)
                conn.Open()
                Dim sql As String = "CREATE TABLE T250_進行 (進行連番 AUTOINCREMENT PRIMARY KEY, 計算条件 INTEGER, 作成Chk TEXT(10), 計算E数 INTEGER, 計算I数 INTEGER, E採用判定値 DOUBLE, I採用判定値 DOUBLE)"
                Using cmd As New OleDb.OleDbCommand(sql, conn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            MsgBox($"T250_進行作成エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Spreads the steps piecewise linearly: the first half of the ratios runs from min to base and
    ''' the second half from base to max. For example, 5 steps with 60/120/180 give ratios 0, .25,
    ''' .5, .75, 1 and values 60, 90, 120, 150, 180. With 4 steps the ratios are 0, 1/3, 2/3, 1,
    ''' giving 60, 100, 140, 180, so base itself is never hit.
    ''' </summary>
    Private Function MinBaseMax補間値(stepIndex As Integer, stepCount As Integer, minValue As Integer, baseValue As Integer, maxValue As Integer) As Integer

        ' Pulls base inside [min, max], so a base of 200 with a max of 180 becomes 180. If min
        ' exceeds max, the outer Math.Min makes the result max.
        Dim baseClamped As Integer = Math.Min(Math.Max(baseValue, minValue), maxValue)

        ' One step or none yields only the clamped base, which also keeps stepCount - 1 from being
        ' zero.
        If stepCount <= 1 Then
            Return baseClamped
        Else
            Dim ratio As Double = stepIndex / (stepCount - 1)
            Dim value As Double

            If ratio <= 0.5 Then
                value = minValue + (baseClamped - minValue) * (ratio / 0.5)
            Else
                value = baseClamped + (maxValue - baseClamped) * ((ratio - 0.5) / 0.5)
            End If

            ' CInt rounds half to even (100.5 becomes 100). The final clamp keeps the result
            ' inside [min, max].
            Dim rounded As Integer = CInt(value)
            Return Math.Min(Math.Max(rounded, minValue), maxValue)
        End If
    End Function

    ''' <summary>
    ''' Writes E計算回数1 × I計算回数1 rows tagged with condition 1. The destination value is the outer
    ''' loop, so rows are grouped by destination step. All inserts reuse one command on one open
    ''' connection.
    ''' </summary>
    Private Sub 計算条件1のレコード作成()

        Try
            Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB
            Using conn As New OleDb.OleDbConnection(MyConString)
                conn.Open()

                Dim recordingnum As Integer = 0
                recordingnum = 1

                ' Non-numeric box text makes CInt throw, which lands in the Catch below before any
                ' row is written.
                Dim minDestination As Integer = CInt(Min出荷先数Tb.Text)
                Dim maxDestination As Integer = CInt(Max出荷先数Tb.Text)
                Dim minItem As Integer = CInt(Minアイテム数Tb.Text)
                Dim maxItem As Integer = CInt(Maxアイテム数Tb.Text)

                Dim baseEvalue As Integer = CInt(ベースE数Tb.Text)
                Dim baseIvalue As Integer = CInt(ベースI数Tb.Text)

                ' INSERT文のパラメータ数と順序を計算条件に合わせて正確に修正
                Dim sql As String = "INSERT INTO T250_進行 (計算条件, 作成Chk, 計算E数, 計算I数, E採用判定値, I採用判定値) VALUES (?, ?, ?, ?, ?, ?)"

                Using cmd As New OleDb.OleDbCommand(sql, conn)
                    ' パラメータの型と順序を再確認
                    cmd.Parameters.Add("@計算条件", OleDb.OleDbType.Integer)
                    ' OLE DB binds the ? markers by position and ignores these names, so the Add
                    ' order must match the column list in the INSERT.
                    cmd.Parameters.Add("@作成Chk", OleDb.OleDbType.VarChar, 10)
                    cmd.Parameters.Add("@計算E数", OleDb.OleDbType.Integer)
                    cmd.Parameters.Add("@計算I数", OleDb.OleDbType.Integer)
                    cmd.Parameters.Add("@E採用判定値", OleDb.OleDbType.Double)
                    cmd.Parameters.Add("@I採用判定値", OleDb.OleDbType.Double)

                    ' レコード生成ロジックの修正
                    全計算回数1 = E計算回数1 * I計算回数1


                    ' A count of 0 gives an upper bound of -1, so the loop body never runs and no
                    ' rows are written.
                    For i_EnumCount As Integer = 0 To E計算回数1 - 1

                        Dim e As Integer = MinBaseMax補間値(i_EnumCount, E計算回数1, minDestination, baseEvalue, maxDestination)


                        For i_ItemCount As Integer = 0 To I計算回数1 - 1

                            Dim iitem As Integer = MinBaseMax補間値(i_ItemCount, I計算回数1, minItem, baseIvalue, maxItem)

                            ' Each value is stored as a fraction of its base. For example, 90 over
                            ' a base of 120 gives 0.75. A base of 0 stores 0.0 instead of
                            ' dividing.
                            Dim e_val As Double = If(baseEvalue <> 0, CDbl(e) / baseEvalue, 0.0)
                            Dim i_val As Double = If(baseIvalue <> 0, CDbl(iitem) / baseIvalue, 0.0)

                            cmd.Parameters("@計算条件").Value = 1
                            ' 作成Chk is always written as null for new rows.
                            cmd.Parameters("@作成Chk").Value = DBNull.Value
                            cmd.Parameters("@計算E数").Value = e
                            cmd.Parameters("@計算I数").Value = iitem
                            cmd.Parameters("@E採用判定値").Value = e_val
                            cmd.Parameters("@I採用判定値").Value = i_val
                            ' Each row is inserted as soon as it is built, so rows written before
                            ' an exception stay in the table.
                            cmd.ExecuteNonQuery()

                        Next
                    Next
                    進行状況1Tb.Text = "100% 計算条件1でT300 作成 完了"
                End Using
            End Using
        Catch ex As Exception
            MsgBox($"T250_進行作成エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Same row generation as condition 1, but it uses the condition-2 counts and stores 2 in 計算条件.
    ''' </summary>
    Private Sub 計算条件2のレコード作成()

        Dim recordingnum As Integer = 0

        Try
            Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB
            Using conn As New OleDb.OleDbConnection(MyConString)
                conn.Open()

                recordingnum = 1

                Dim minDestination As Integer = CInt(Min出荷先数Tb.Text)
                Dim maxDestination As Integer = CInt(Max出荷先数Tb.Text)
                Dim minItem As Integer = CInt(Minアイテム数Tb.Text)
                Dim maxItem As Integer = CInt(Maxアイテム数Tb.Text)

                Dim baseEvalue As Integer = CInt(ベースE数Tb.Text)
                Dim baseIvalue As Integer = CInt(ベースI数Tb.Text)

                ' INSERT文のパラメータ数と順序を計算条件に合わせて正確に修正
                Dim sql As String = "INSERT INTO T250_進行 (計算条件, 作成Chk, 計算E数, 計算I数, E採用判定値, I採用判定値) VALUES (?, ?, ?, ?, ?, ?)"

                Using cmd As New OleDb.OleDbCommand(sql, conn)
                    ' パラメータの型と順序を再確認
                    cmd.Parameters.Add("@計算条件", OleDb.OleDbType.Integer)
                    cmd.Parameters.Add("@作成Chk", OleDb.OleDbType.VarChar, 10)
                    cmd.Parameters.Add("@計算E数", OleDb.OleDbType.Integer)
                    cmd.Parameters.Add("@計算I数", OleDb.OleDbType.Integer)
                    cmd.Parameters.Add("@E採用判定値", OleDb.OleDbType.Double)
                    cmd.Parameters.Add("@I採用判定値", OleDb.OleDbType.Double)

                    ' レコード生成ロジックの修正
                    全計算回数2 = E計算回数2 * I計算回数2


                    For i_EnumCount As Integer = 0 To E計算回数2 - 1

                        Dim e As Integer = MinBaseMax補間値(i_EnumCount, E計算回数2, minDestination, baseEvalue, maxDestination)


                        For i_ItemCount As Integer = 0 To I計算回数2 - 1

                            ' The item steps are recomputed for every destination step, and each
                            ' pair uses the same bounds as condition 1.
                            Dim iitem As Integer = MinBaseMax補間値(i_ItemCount, I計算回数2, minItem, baseIvalue, maxItem)

                            Dim e_val As Double = If(baseEvalue <> 0, CDbl(e) / baseEvalue, 0.0)
                            Dim i_val As Double = If(baseIvalue <> 0, CDbl(iitem) / baseIvalue, 0.0)

                            cmd.Parameters("@計算条件").Value = 2
                            cmd.Parameters("@作成Chk").Value = DBNull.Value
                            cmd.Parameters("@計算E数").Value = e
                            cmd.Parameters("@計算I数").Value = iitem
                            cmd.Parameters("@E採用判定値").Value = e_val
                            cmd.Parameters("@I採用判定値").Value = i_val
                            cmd.ExecuteNonQuery()

                        Next
                    Next
                End Using
            End Using
            進行状況2Tb.Text = "100% 計算条件2でT300 作成 完了"
        Catch ex As Exception
            MsgBox($"T250_進行作成エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds T500_データモデル from scratch. It has E1–E5 and I1–I5 columns and six 25-column groups
    ''' (行数, バラ数, ケース, PL, 容積, 重量). Only モデル連番 is filled here, and every other column stays null.
    ''' </summary>
    Private Sub T500_データモデルテーブル作成()

        'テーブルが存在するなら削除
        AccessDbManager.DEL_table("T500*")

        Dim MyConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & MyDB
        Using conn As New OleDb.OleDbConnection(MyConString)
            conn.Open()
            ' モデル連番 is a plain integer key, not an autonumber, because its values come from
            ' T250_進行.進行連番.
            Dim sql As String = "CREATE TABLE T500_データモデル (" &
       "モデル連番 INTEGER PRIMARY KEY, " &
       "出荷先数 DOUBLE, アイテム数 DOUBLE, バラ数量 DOUBLE, 行数 DOUBLE, " &
       "E1 DOUBLE, E2 DOUBLE, E3 DOUBLE, E4 DOUBLE, E5 DOUBLE, " &
       "I1 DOUBLE, I2 DOUBLE, I3 DOUBLE, I4 DOUBLE, I5 DOUBLE, " &
       "行数01 DOUBLE, 行数02 DOUBLE, 行数03 DOUBLE, 行数04 DOUBLE, 行数05 DOUBLE, 行数06 DOUBLE, 行数07 DOUBLE, 行数08 DOUBLE, 行数09 DOUBLE, 行数10 DOUBLE, " &
       "行数11 DOUBLE, 行数12 DOUBLE, 行数13 DOUBLE, 行数14 DOUBLE, 行数15 DOUBLE, 行数16 DOUBLE, 行数17 DOUBLE, 行数18 DOUBLE, 行数19 DOUBLE, 行数20 DOUBLE, " &
       "行数21 DOUBLE, 行数22 DOUBLE, 行数23 DOUBLE, 行数24 DOUBLE, 行数25 DOUBLE, " &
       "バラ数01 DOUBLE, バラ数02 DOUBLE, バラ数03 DOUBLE, バラ数04 DOUBLE, バラ数05 DOUBLE, バラ数06 DOUBLE, バラ数07 DOUBLE, バラ数08 DOUBLE, バラ数09 DOUBLE, バラ数10 DOUBLE, " &
       "バラ数11 DOUBLE, バラ数12 DOUBLE, バラ数13 DOUBLE, バラ数14 DOUBLE, バラ数15 DOUBLE, バラ数16 DOUBLE, バラ数17 DOUBLE, バラ数18 DOUBLE, バラ数19 DOUBLE, バラ数20 DOUBLE, " &
       "バラ数21 DOUBLE, バラ数22 DOUBLE, バラ数23 DOUBLE, バラ数24 DOUBLE, バラ数25 DOUBLE, " &
       "ケース01 DOUBLE, ケース02 DOUBLE, ケース03 DOUBLE, ケース04 DOUBLE, ケース05 DOUBLE, ケース06 DOUBLE, ケース07 DOUBLE, ケース08 DOUBLE, ケース09 DOUBLE, ケース10 DOUBLE, " &
       "ケース11 DOUBLE, ケース12 DOUBLE, ケース13 DOUBLE, ケース14 DOUBLE, ケース15 DOUBLE, ケース16 DOUBLE, ケース17 DOUBLE, ケース18 DOUBLE, ケース19 DOUBLE, ケース20 DOUBLE, " &
       "ケース21 DOUBLE, ケース22 DOUBLE, ケース23 DOUBLE, ケース24 DOUBLE, ケース25 DOUBLE, " &
       "PL01 DOUBLE, PL02 DOUBLE, PL03 DOUBLE, PL04 DOUBLE, PL05 DOUBLE, PL06 DOUBLE, PL07 DOUBLE, PL08 DOUBLE, PL09 DOUBLE, PL10 DOUBLE, " &
       "PL11 DOUBLE, PL12 DOUBLE, PL13 DOUBLE, PL14 DOUBLE, PL15 DOUBLE, PL16 DOUBLE, PL17 DOUBLE, PL18 DOUBLE, PL19 DOUBLE, PL20 DOUBLE, " &
       "PL21 DOUBLE, PL22 DOUBLE, PL23 DOUBLE, PL24 DOUBLE, PL25 DOUBLE, " &
       "容積01 DOUBLE, 容積02 DOUBLE, 容積03 DOUBLE, 容積04 DOUBLE, 容積05 DOUBLE, 容積06 DOUBLE, 容積07 DOUBLE, 容積08 DOUBLE, 容積09 DOUBLE, 容積10 DOUBLE, " &
       "容積11 DOUBLE, 容積12 DOUBLE, 容積13 DOUBLE, 容積14 DOUBLE, 容積15 DOUBLE, 容積16 DOUBLE, 容積17 DOUBLE, 容積18 DOUBLE, 容積19 DOUBLE, 容積20 DOUBLE, " &
       "容積21 DOUBLE, 容積22 DOUBLE, 容積23 DOUBLE, 容積24 DOUBLE, 容積25 DOUBLE, " &
       "重量01 DOUBLE, 重量02 DOUBLE, 重量03 DOUBLE, 重量04 DOUBLE, 重量05 DOUBLE, 重量06 DOUBLE, 重量07 DOUBLE, 重量08 DOUBLE, 重量09 DOUBLE, 重量10 DOUBLE, " &
       "重量11 DOUBLE, 重量12 DOUBLE, 重量13 DOUBLE, 重量14 DOUBLE, 重量15 DOUBLE, 重量16 DOUBLE, 重量17 DOUBLE, 重量18 DOUBLE, 重量19 DOUBLE, 重量20 DOUBLE, " &
       "重量21 DOUBLE, 重量22 DOUBLE, 重量23 DOUBLE, 重量24 DOUBLE, 重量25 DOUBLE" &
       ")"

            Using cmd As New OleDb.OleDbCommand(sql, conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using


        ' The anti-join copies each 進行連番 that has no matching モデル連番 yet. Since the table was just
        ' created, this copies all of them, one T500 row per T250 row. The statement goes through
        ' the shared MySQL variable.
        MySQL = "INSERT INTO T500_データモデル ( " _
          & "モデル連番 ) " _
          & "SELECT " _
          & "T250_進行.進行連番 " _
        & "FROM " _
        & "T250_進行 LEFT JOIN T500_データモデル ON T250_進行.進行連番 = T500_データモデル.[モデル連番] " _
     & "WHERE (((T500_データモデル.[モデル連番]) Is Null));"


        AccessDbManager.SQL実行(MySQL)


    End Sub

    ''' <summary>
    ''' While 画面Chk is 0 the handler returns. After Load sets it to 1, any state change, including
    ''' being unchecked, puts the check back on 全出荷Rb.
    ''' </summary>
    Private Sub 全出荷Rb_CheckedChanged(sender As Object, e As EventArgs) Handles 全出荷Rb.CheckedChanged
        If 画面Chk = 0 Then
            Exit Sub
        End If
        全出荷Rb.Checked = True

    End Sub

End Class
