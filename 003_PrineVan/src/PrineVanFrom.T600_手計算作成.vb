Imports System.Data.OleDb
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.ML.Data
Imports Microsoft.ML
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Public Class PrineVanFrom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' T600_手計算の新規データ作成
    ''' </summary>
    Private Sub T600_手計算作成()

        ' This check runs before the connection is opened and outside the Try, so a missing or
        ' empty path reaches the caller as an exception rather than as the message box used for
        ' later errors.
        If String.IsNullOrEmpty(EiqAnalysisState.MyDB) OrElse Not System.IO.File.Exists(EiqAnalysisState.MyDB) Then
            Throw New Exception("DBファイルが見つかりません")
        End If


        ' OleDbConnection を using で作成する
        Using conn As New OleDbConnection(String.Format("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0}", EiqAnalysisState.MyDB))
            ' One connection serves every statement below. Tables made with SELECT INTO are
            ' ordinary tables in the database file, so each temporary table stays there until it
            ' is explicitly dropped.
            conn.Open()

            ' Any exception inside this block is caught at the end and shown in a message box,
            ' including an SQL error from a column missing in T800_計算対象. The method then returns
            ' normally, so the caller cannot tell success from failure. Work already done is not
            ' undone: for example, a failure after T600_手計算 is dropped leaves the database with no
            ' T600_手計算 table.
            Try
                ' テーブルが存在するか確認
                Dim dt As DataTable = conn.GetSchema("Tables")
                ' GetSchema("Tables") lists tables and views, and the loop stops at the first
                ' match. Only an entry whose TABLE_TYPE is "TABLE" counts, so a view with this
                ' name does not satisfy the check.
                Dim existsT800 As Boolean = False
                For Each row As DataRow In dt.Rows
                    ' The name is uppercased before the comparison, which affects only the Latin
                    ' letters, so a table stored as t800_計算対象 also matches.
                    If row("TABLE_NAME").ToString().ToUpper() = "T800_計算対象" AndAlso row("TABLE_TYPE").ToString() = "TABLE" Then
                        existsT800 = True
                        Exit For
                    End If
                Next

                ' When the source table is missing, the method shows a warning and returns without
                ' running any DROP. Any existing T600_手計算 therefore stays exactly as it was.
                If Not existsT800 Then
                    MsgBox("T800_計算対象テーブルが存在しません。" & vbCrLf & _
                           "比較開始ボタンを押す前に、先にデータを準備してください。", _
                           MsgBoxStyle.Exclamation, "テーブル未作成")
                    Return
                End If

                ' GPLE・GPLIのユニーク組み合わせのカウント
                ' 一時テーブルの削除
                Try

                    ' A leftover temporary table from an earlier run that stopped midway would
                    ' make the SELECT INTO below fail, so it is dropped first. The empty Catch
                    ' absorbs the error raised when the table does not exist.
                    Using cmdDropTemp = New OleDbCommand("DROP TABLE T590_E出荷先一時", conn)
                        cmdDropTemp.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既に削除されている場合は何もしない
                End Try


                ' 一時テーブルの作成
                Using cmdCreateTemp = New OleDbCommand("SELECT GPLEランク, 出荷先 INTO T590_E出荷先一時 FROM T800_計算対象 GROUP BY GPLEランク, 出荷先", conn)
                    ' GROUP BY on both columns leaves one row per distinct (rank, destination)
                    ' pair. Access SQL has no COUNT(DISTINCT), so counting the rows of this table
                    ' per rank gives the number of distinct destinations in each rank.
                    cmdCreateTemp.ExecuteNonQuery()
                End Using

                ' 出荷先数をカウント
                Dim CntE_A1 As Double = 0
                Dim CntE_A2 As Double = 0
                Dim CntE_B As Double = 0
                Dim CntE_C As Double = 0
                Dim CntE_D As Double = 0

                ' 出荷先数をカウント
                Using cmdCntE = New OleDbCommand("SELECT GPLEランク, Count(出荷先) AS 出荷先数 FROM T590_E出荷先一時 GROUP BY GPLEランク", conn)
                    Using rd = cmdCntE.ExecuteReader()
                        While rd.Read()
                            ' Rows with a null rank, and ranks other than the five exact labels
                            ' below, are skipped. The count for any rank with no rows stays at 0.
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("出荷先数")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim count As Double = Convert.ToDouble(rd("出荷先数"))

                                Select Case gpleRank
                                    Case "GPLE_A1" : CntE_A1 = count
                                    Case "GPLE_A2" : CntE_A2 = count
                                    Case "GPLE_B" : CntE_B = count
                                    Case "GPLE_C" : CntE_C = count
                                    ' The order of these cases fixes E1 to E5 as A1, A2, B, C and
                                    ' D. Matching is exact, so a label with extra spaces or
                                    ' different case is ignored.
                                    Case "GPLE_D" : CntE_D = count
                                End Select
                            End If
                        End While
                    End Using
                End Using

                ' 一時テーブルの削除
                Try
                    ' The temporary table is dropped right after use so that it does not remain in
                    ' the database file. Failures are ignored here as in the first drop.
                    Using cmdDropTemp = New OleDbCommand("DROP TABLE T590_E出荷先一時", conn)
                        cmdDropTemp.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既に削除されている場合は何もしない
                End Try

                ' 一時テーブルの削除
                Try
                    ' Clears any leftover item table before it is rebuilt, for the same reason as
                    ' the destination table above.
                    Using cmdDropTemp = New OleDbCommand("DROP TABLE T590_Iアイテム一時", conn)
                        cmdDropTemp.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既に削除されている場合は何もしない
                End Try

                ' 一時テーブルの作成
                Using cmdCreateTemp = New OleDbCommand("SELECT GPLIランク, アイテム INTO T590_Iアイテム一時 FROM T800_計算対象 GROUP BY GPLIランク, アイテム", conn)
                    ' Keeps one row per distinct (GPLI rank, item) pair. The same terms as for
                    ' destinations apply: null items are not counted below, and an item found
                    ' under two ranks counts in both.
                    cmdCreateTemp.ExecuteNonQuery()
                End Using

                ' アイテム数をカウント
                Dim CntI_A1 As Double = 0
                Dim CntI_A2 As Double = 0
                Dim CntI_B As Double = 0
                Dim CntI_C As Double = 0
                Dim CntI_D As Double = 0


                ' Counting rows of the pair table per GPLI rank gives distinct items per rank. A
                ' null rank forms its own group, which the loop skips.
                Using cmdCntI = New OleDbCommand("SELECT GPLIランク, Count(アイテム) AS アイテム数 FROM T590_Iアイテム一時 GROUP BY GPLIランク", conn)
                    Using rd = cmdCntI.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("アイテム数")) Then
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim count As Double = Convert.ToDouble(rd("アイテム数"))

                                ' Only GPLI_A1, GPLI_A2, GPLI_B, GPLI_C and GPLI_D land in CntI_A1
                                ' to CntI_D, which later become I1 to I5 in that order.
                                Select Case gpliRank
                                    Case "GPLI_A1" : CntI_A1 = count
                                    Case "GPLI_A2" : CntI_A2 = count
                                    Case "GPLI_B" : CntI_B = count
                                    Case "GPLI_C" : CntI_C = count
                                    Case "GPLI_D" : CntI_D = count
                                End Select
                            End If
                        End While
                    End Using
                End Using

                ' 一時テーブルの削除
                Try
                    ' Removes the item table after counting. If this drop fails, the initial drop
                    ' on the next run clears the table.
                    Using cmdDropTemp = New OleDbCommand("DROP TABLE T590_Iアイテム一時", conn)
                        cmdDropTemp.ExecuteNonQuery()
                    End Using
                Catch
                End Try

                ' バラ数量の合計を取得
                Dim TolG_Ba As Double = 0
                ' SUM over an empty table, or over a column holding only nulls, returns DBNull;
                ' the check below then keeps the total at 0.
                Using cmd = New OleDbCommand("SELECT SUM(Gバ) FROM T800_計算対象", conn)
                    Dim result = cmd.ExecuteScalar()
                    If Not IsDBNull(result) AndAlso result IsNot Nothing Then
                        TolG_Ba = Convert.ToDouble(result)
                    End If
                End Using

                '' 行数の合計を取得
                Dim TolRowNo As Double = 0
                ' COUNT(*) counts every row, including rows whose ranks are null or outside the
                ' five labels. 行数 can therefore exceed the sum of 行数01 to 行数25, and the Gバ total
                ' can likewise exceed the sum of バラ数01 to バラ数25.
                Using cmd = New OleDbCommand("SELECT COUNT(*) FROM T800_計算対象", conn)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso Not IsDBNull(result) Then
                        ' If the result text cannot be parsed, TryParse leaves TolRowNo at 0.
                        Double.TryParse(result.ToString(), TolRowNo)
                    End If
                End Using

                ' Each array has 26 slots (0 to 25). Slot 0 is never written, and slots 1 to 25
                ' form the grid row by row: index = (GPLE position − 1) × 5 + GPLI position, with
                ' A1=1, A2=2, B=3, C=4, D=5. For example, GPLE_B with GPLI_C gives (3 − 1) × 5 + 4
                ' = 14. Cells for pairs that have no rows stay at 0.
                Dim RowNoA(25) As Double
                Dim BaraNoA(25) As Double
                Dim CaseA(25) As Double
                Dim PLA(25) As Double
                Dim YoserkiA(25) As Double
                Dim JyuryoA(25) As Double

                ' 行数_01の集計 (行数クエリ)
                Using cmd = New OleDbCommand("SELECT GPLEランク, GPLIランク, COUNT(*) AS 行数 FROM T800_計算対象 GROUP BY GPLEランク, GPLIランク", conn)
                    ' Each of the six grouped queries groups by the same pair of ranks and writes
                    ' one measure into its own array, using the same index mapping. A pair is
                    ' dropped when either rank or the aggregate is null, or when a label is not
                    ' one of the five.
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("行数")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim count As Double = Convert.ToDouble(rd("行数"))

                                ' The key joins the two ranks with an underscore, so GPLE_D and
                                ' GPLI_A2 give "GPLE_D_GPLI_A2" and slot 22.
                                Select Case gpleRank & "_" & gpliRank
                                    Case "GPLE_A1_GPLI_A1" : RowNoA(1) = count
                                    Case "GPLE_A1_GPLI_A2" : RowNoA(2) = count
                                    Case "GPLE_A1_GPLI_B" : RowNoA(3) = count
                                    Case "GPLE_A1_GPLI_C" : RowNoA(4) = count
                                    Case "GPLE_A1_GPLI_D" : RowNoA(5) = count
                                    Case "GPLE_A2_GPLI_A1" : RowNoA(6) = count
                                    Case "GPLE_A2_GPLI_A2" : RowNoA(7) = count
                                    Case "GPLE_A2_GPLI_B" : RowNoA(8) = count
                                    Case "GPLE_A2_GPLI_C" : RowNoA(9) = count
                                    Case "GPLE_A2_GPLI_D" : RowNoA(10) = count
                                    Case "GPLE_B_GPLI_A1" : RowNoA(11) = count
                                    Case "GPLE_B_GPLI_A2" : RowNoA(12) = count
                                        '2025/11/12 追加
                                    Case "GPLE_B_GPLI_B" : RowNoA(13) = count
                                    Case "GPLE_B_GPLI_C" : RowNoA(14) = count
                                    Case "GPLE_B_GPLI_D" : RowNoA(15) = count
                                    Case "GPLE_C_GPLI_A1" : RowNoA(16) = count
                                    Case "GPLE_C_GPLI_A2" : RowNoA(17) = count
                                    Case "GPLE_C_GPLI_B" : RowNoA(18) = count
                                    Case "GPLE_C_GPLI_C" : RowNoA(19) = count
                                    Case "GPLE_C_GPLI_D" : RowNoA(20) = count
                                    Case "GPLE_D_GPLI_A1" : RowNoA(21) = count
                                    Case "GPLE_D_GPLI_A2" : RowNoA(22) = count
                                    Case "GPLE_D_GPLI_B" : RowNoA(23) = count
                                    Case "GPLE_D_GPLI_C" : RowNoA(24) = count
                                    Case "GPLE_D_GPLI_D" : RowNoA(25) = count
                                End Select
                            End If
                        End While
                    End Using
                End Using

                'バラ数01の集計 (バラ数クエリ)
                Using cmd = New OleDbCommand("SELECT GPLEランク, GPLIランク, Sum(Gバ) AS Gバの合計 FROM T800_計算対象 GROUP BY GPLEランク, GPLIランク", conn)
                    ' Sums Gバ per rank pair into BaraNoA. A pair whose Gバ values are all null
                    ' yields a null sum and is skipped, leaving its cell at 0.
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("Gバの合計")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim totalGba As Double = Convert.ToDouble(rd("Gバの合計"))

                                Select Case gpleRank & "_" & gpliRank
                                    Case "GPLE_A1_GPLI_A1" : BaraNoA(1) = totalGba
                                    Case "GPLE_A1_GPLI_A2" : BaraNoA(2) = totalGba
                                    Case "GPLE_A1_GPLI_B" : BaraNoA(3) = totalGba
                                    Case "GPLE_A1_GPLI_C" : BaraNoA(4) = totalGba
                                    Case "GPLE_A1_GPLI_D" : BaraNoA(5) = totalGba
                                    Case "GPLE_A2_GPLI_A1" : BaraNoA(6) = totalGba
                                    Case "GPLE_A2_GPLI_A2" : BaraNoA(7) = totalGba
                                    Case "GPLE_A2_GPLI_B" : BaraNoA(8) = totalGba
                                    Case "GPLE_A2_GPLI_C" : BaraNoA(9) = totalGba
                                    Case "GPLE_A2_GPLI_D" : BaraNoA(10) = totalGba
                                    Case "GPLE_B_GPLI_A1" : BaraNoA(11) = totalGba
                                    Case "GPLE_B_GPLI_A2" : BaraNoA(12) = totalGba
                                        '2025/11/12 追加
                                    Case "GPLE_B_GPLI_B" : BaraNoA(13) = totalGba
                                    Case "GPLE_B_GPLI_C" : BaraNoA(14) = totalGba
                                    Case "GPLE_B_GPLI_D" : BaraNoA(15) = totalGba
                                    Case "GPLE_C_GPLI_A1" : BaraNoA(16) = totalGba
                                    Case "GPLE_C_GPLI_A2" : BaraNoA(17) = totalGba
                                    Case "GPLE_C_GPLI_B" : BaraNoA(18) = totalGba
                                    Case "GPLE_C_GPLI_C" : BaraNoA(19) = totalGba
                                    Case "GPLE_C_GPLI_D" : BaraNoA(20) = totalGba
                                    Case "GPLE_D_GPLI_A1" : BaraNoA(21) = totalGba
                                    Case "GPLE_D_GPLI_A2" : BaraNoA(22) = totalGba
                                    Case "GPLE_D_GPLI_B" : BaraNoA(23) = totalGba
                                    Case "GPLE_D_GPLI_C" : BaraNoA(24) = totalGba
                                    Case "GPLE_D_GPLI_D" : BaraNoA(25) = totalGba
                                End Select
                            End If
                        End While
                    End Using
                End Using

                ' ケース数01の集計
                Using cmd = New OleDbCommand("SELECT GPLEランク, GPLIランク, Sum(Gケ) AS Gケの合計 FROM T800_計算対象 GROUP BY GPLEランク, GPLIランク", conn)
                    ' Same mapping for the Gケ sums, which fill CaseA and later the columns ケース01
                    ' to ケース25.
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("Gケの合計")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim totalGke As Double = Convert.ToDouble(rd("Gケの合計"))
                                Select Case gpleRank & "_" & gpliRank
                                    Case "GPLE_A1_GPLI_A1" : CaseA(1) = totalGke
                                    Case "GPLE_A1_GPLI_A2" : CaseA(2) = totalGke
                                    Case "GPLE_A1_GPLI_B" : CaseA(3) = totalGke
                                    Case "GPLE_A1_GPLI_C" : CaseA(4) = totalGke
                                    Case "GPLE_A1_GPLI_D" : CaseA(5) = totalGke
                                    Case "GPLE_A2_GPLI_A1" : CaseA(6) = totalGke
                                    Case "GPLE_A2_GPLI_A2" : CaseA(7) = totalGke
                                    Case "GPLE_A2_GPLI_B" : CaseA(8) = totalGke
                                    Case "GPLE_A2_GPLI_C" : CaseA(9) = totalGke
                                    Case "GPLE_A2_GPLI_D" : CaseA(10) = totalGke
                                        '2025/11/12 追加
                                    Case "GPLE_B_GPLI_A1" : CaseA(11) = totalGke
                                    Case "GPLE_B_GPLI_A2" : CaseA(12) = totalGke
                                    Case "GPLE_B_GPLI_B" : CaseA(13) = totalGke
                                    Case "GPLE_B_GPLI_C" : CaseA(14) = totalGke
                                    Case "GPLE_B_GPLI_D" : CaseA(15) = totalGke
                                    Case "GPLE_C_GPLI_A1" : CaseA(16) = totalGke
                                    Case "GPLE_C_GPLI_A2" : CaseA(17) = totalGke
                                    Case "GPLE_C_GPLI_B" : CaseA(18) = totalGke
                                    Case "GPLE_C_GPLI_C" : CaseA(19) = totalGke
                                    Case "GPLE_C_GPLI_D" : CaseA(20) = totalGke
                                    Case "GPLE_D_GPLI_A1" : CaseA(21) = totalGke
                                    Case "GPLE_D_GPLI_A2" : CaseA(22) = totalGke
                                    Case "GPLE_D_GPLI_B" : CaseA(23) = totalGke
                                    Case "GPLE_D_GPLI_C" : CaseA(24) = totalGke
                                    Case "GPLE_D_GPLI_D" : CaseA(25) = totalGke
                                End Select
                            End If
                        End While
                    End Using
                End Using
                'PL数01の集計
                Using cmd = New OleDbCommand("SELECT GPLEランク, GPLIランク, Sum(GPL) AS GPLの合計 FROM T800_計算対象 GROUP BY GPLEランク, GPLIランク", conn)
                    ' GPL sums per pair fill PLA, written later to PL01 to PL25.
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("GPLの合計")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim totalGPL As Double = Convert.ToDouble(rd("GPLの合計"))
                                Select Case gpleRank & "_" & gpliRank
                                    Case "GPLE_A1_GPLI_A1" : PLA(1) = totalGPL
                                    Case "GPLE_A1_GPLI_A2" : PLA(2) = totalGPL
                                    Case "GPLE_A1_GPLI_B" : PLA(3) = totalGPL
                                    Case "GPLE_A1_GPLI_C" : PLA(4) = totalGPL
                                    Case "GPLE_A1_GPLI_D" : PLA(5) = totalGPL
                                    Case "GPLE_A2_GPLI_A1" : PLA(6) = totalGPL
                                    Case "GPLE_A2_GPLI_A2" : PLA(7) = totalGPL
                                    Case "GPLE_A2_GPLI_B" : PLA(8) = totalGPL
                                    Case "GPLE_A2_GPLI_C" : PLA(9) = totalGPL
                                    Case "GPLE_A2_GPLI_D" : PLA(10) = totalGPL
                                        '2025/11/12 追加
                                    Case "GPLE_B_GPLI_A1" : PLA(11) = totalGPL
                                    Case "GPLE_B_GPLI_A2" : PLA(12) = totalGPL
                                    Case "GPLE_B_GPLI_B" : PLA(13) = totalGPL
                                    Case "GPLE_B_GPLI_C" : PLA(14) = totalGPL
                                    Case "GPLE_B_GPLI_D" : PLA(15) = totalGPL
                                    Case "GPLE_C_GPLI_A1" : PLA(16) = totalGPL
                                    Case "GPLE_C_GPLI_A2" : PLA(17) = totalGPL
                                    Case "GPLE_C_GPLI_B" : PLA(18) = totalGPL
                                    Case "GPLE_C_GPLI_C" : PLA(19) = totalGPL
                                    Case "GPLE_C_GPLI_D" : PLA(20) = totalGPL
                                    Case "GPLE_D_GPLI_A1" : PLA(21) = totalGPL
                                    Case "GPLE_D_GPLI_A2" : PLA(22) = totalGPL
                                    Case "GPLE_D_GPLI_B" : PLA(23) = totalGPL
                                    Case "GPLE_D_GPLI_C" : PLA(24) = totalGPL
                                    Case "GPLE_D_GPLI_D" : PLA(25) = totalGPL
                                End Select
                            End If
                        End While
                    End Using
                End Using
                '容積01の集計
                Using cmd = New OleDbCommand("SELECT GPLEランク, GPLIランク, Sum(G容) AS G容の合計 FROM T800_計算対象 GROUP BY GPLEランク, GPLIランク", conn)
                    ' G容 sums per pair fill YoserkiA, written later to 容積01 to 容積25.
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("G容の合計")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim totalG容 As Double = Convert.ToDouble(rd("G容の合計"))
                                Select Case gpleRank & "_" & gpliRank
                                    Case "GPLE_A1_GPLI_A1" : YoserkiA(1) = totalG容
                                    Case "GPLE_A1_GPLI_A2" : YoserkiA(2) = totalG容
                                    Case "GPLE_A1_GPLI_B" : YoserkiA(3) = totalG容
                                    Case "GPLE_A1_GPLI_C" : YoserkiA(4) = totalG容
                                    Case "GPLE_A1_GPLI_D" : YoserkiA(5) = totalG容
                                    Case "GPLE_A2_GPLI_A1" : YoserkiA(6) = totalG容
                                    Case "GPLE_A2_GPLI_A2" : YoserkiA(7) = totalG容
                                    Case "GPLE_A2_GPLI_B" : YoserkiA(8) = totalG容
                                    Case "GPLE_A2_GPLI_C" : YoserkiA(9) = totalG容
                                    Case "GPLE_A2_GPLI_D" : YoserkiA(10) = totalG容
                                        '2025/11/12 追加
                                    Case "GPLE_B_GPLI_A1" : YoserkiA(11) = totalG容
                                    Case "GPLE_B_GPLI_A2" : YoserkiA(12) = totalG容
                                    Case "GPLE_B_GPLI_B" : YoserkiA(13) = totalG容
                                    Case "GPLE_B_GPLI_C" : YoserkiA(14) = totalG容
                                    Case "GPLE_B_GPLI_D" : YoserkiA(15) = totalG容
                                    Case "GPLE_C_GPLI_A1" : YoserkiA(16) = totalG容
                                    Case "GPLE_C_GPLI_A2" : YoserkiA(17) = totalG容
                                    Case "GPLE_C_GPLI_B" : YoserkiA(18) = totalG容
                                    Case "GPLE_C_GPLI_C" : YoserkiA(19) = totalG容
                                    Case "GPLE_C_GPLI_D" : YoserkiA(20) = totalG容
                                    Case "GPLE_D_GPLI_A1" : YoserkiA(21) = totalG容
                                    Case "GPLE_D_GPLI_A2" : YoserkiA(22) = totalG容
                                    Case "GPLE_D_GPLI_B" : YoserkiA(23) = totalG容
                                    Case "GPLE_D_GPLI_C" : YoserkiA(24) = totalG容
                                    Case "GPLE_D_GPLI_D" : YoserkiA(25) = totalG容
                                End Select
                            End If
                        End While
                    End Using
                End Using
                '重量01の集計
                Using cmd = New OleDbCommand("SELECT GPLEランク, GPLIランク, Sum(G重) AS G重の合計 FROM T800_計算対象 GROUP BY GPLEランク, GPLIランク", conn)
                    ' G重 sums per pair fill JyuryoA for 重量01 to 重量25. This is the last read from
                    ' T800_計算対象; every later step only writes T600_手計算.
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            If Not IsDBNull(rd("GPLEランク")) AndAlso Not IsDBNull(rd("GPLIランク")) AndAlso Not IsDBNull(rd("G重の合計")) Then
                                Dim gpleRank As String = rd("GPLEランク").ToString()
                                Dim gpliRank As String = rd("GPLIランク").ToString()
                                Dim totalG重 As Double = Convert.ToDouble(rd("G重の合計"))
                                Select Case gpleRank & "_" & gpliRank
                                    Case "GPLE_A1_GPLI_A1" : JyuryoA(1) = totalG重
                                    Case "GPLE_A1_GPLI_A2" : JyuryoA(2) = totalG重
                                    Case "GPLE_A1_GPLI_B" : JyuryoA(3) = totalG重
                                    Case "GPLE_A1_GPLI_C" : JyuryoA(4) = totalG重
                                    Case "GPLE_A1_GPLI_D" : JyuryoA(5) = totalG重
                                    Case "GPLE_A2_GPLI_A1" : JyuryoA(6) = totalG重
                                    Case "GPLE_A2_GPLI_A2" : JyuryoA(7) = totalG重
                                    Case "GPLE_A2_GPLI_B" : JyuryoA(8) = totalG重
                                    Case "GPLE_A2_GPLI_C" : JyuryoA(9) = totalG重
                                    Case "GPLE_A2_GPLI_D" : JyuryoA(10) = totalG重
                                        '2025/11/12 追加
                                    Case "GPLE_B_GPLI_A1" : JyuryoA(11) = totalG重
                                    Case "GPLE_B_GPLI_A2" : JyuryoA(12) = totalG重
                                    Case "GPLE_B_GPLI_B" : JyuryoA(13) = totalG重
                                    Case "GPLE_B_GPLI_C" : JyuryoA(14) = totalG重
                                    Case "GPLE_B_GPLI_D" : JyuryoA(15) = totalG重
                                    Case "GPLE_C_GPLI_A1" : JyuryoA(16) = totalG重
                                    Case "GPLE_C_GPLI_A2" : JyuryoA(17) = totalG重
                                    Case "GPLE_C_GPLI_B" : JyuryoA(18) = totalG重
                                    Case "GPLE_C_GPLI_C" : JyuryoA(19) = totalG重
                                    Case "GPLE_C_GPLI_D" : JyuryoA(20) = totalG重
                                    Case "GPLE_D_GPLI_A1" : JyuryoA(21) = totalG重
                                    Case "GPLE_D_GPLI_A2" : JyuryoA(22) = totalG重
                                    Case "GPLE_D_GPLI_B" : JyuryoA(23) = totalG重
                                    Case "GPLE_D_GPLI_C" : JyuryoA(24) = totalG重
                                    Case "GPLE_D_GPLI_D" : JyuryoA(25) = totalG重
                                End Select
                            End If
                        End While
                    End Using
                End Using


                '既存のテーブルを削除する
                Try
                    ' The result table is rebuilt on every run, so earlier contents are discarded.
                    ' The error raised when it does not exist yet is ignored.
                    Using cmdDrop = New OleDbCommand("DROP TABLE T600_手計算", conn)
                        cmdDrop.ExecuteNonQuery()
                    End Using
                Catch
                    ' 既に削除されている場合は何もしない
                End Try

                ' T600_手計算テーブルを作成する
                '列定義を一括生成（E1～E5, I1～I5, 行数01～行数25, バラ数01～バラ数25, ケース01～ケース25, PL01～PL25, 容積01～容積25, 重量01～重量25）
                Dim columns As New List(Of String)

                ' 先頭列
                ' モデル連番、出荷先数、アイテム数、バラ数量、行数
                columns.Add("モデル連番 LONG")
                ' The column order here must match the order of the INSERT values below. It is
                ' five leading columns, E1 to E5, I1 to I5, then six blocks of 25 in the order 行数,
                ' バラ数, ケース, PL, 容積, 重量, for 5 + 10 + 150 = 165 columns.
                columns.Add("出荷先数 DOUBLE")
                columns.Add("アイテム数 DOUBLE")
                columns.Add("バラ数量 DOUBLE")
                columns.Add("行数 DOUBLE")

                ' E1～E5
                For i = 1 To 5
                    ' E1 to E5 receive the distinct destination counts for GPLE_A1, GPLE_A2,
                    ' GPLE_B, GPLE_C and GPLE_D in that order. I1 to I5 below receive the GPLI
                    ' item counts in the same order.
                    columns.Add($"E{i} DOUBLE")
                Next

                ' I1～I5
                For i = 1 To 5
                    columns.Add($"I{i} DOUBLE")
                Next

                ' 行数01～行数25
                For i = 1 To 25
                    ' The D2 format pads the number to two digits, so i = 7 yields 行数07, matching
                    ' the names built for the INSERT column list.
                    columns.Add($"行数{i:D2} DOUBLE")
                Next

                ' バラ数01～バラ数25
                For i = 1 To 25
                    columns.Add($"バラ数{i:D2} DOUBLE")
                Next

                ' ケース01～ケース25
                For i = 1 To 25
                    columns.Add($"ケース{i:D2} DOUBLE")
                Next

                ' PL01～PL25
                For i = 1 To 25
                    columns.Add($"PL{i:D2} DOUBLE")
                Next

                ' 容積・重量 01～25
                For i = 1 To 25
                    columns.Add($"容積{i:D2} DOUBLE")
                Next
                For i = 1 To 25
                    columns.Add($"重量{i:D2} DOUBLE")
                Next

                ' The whole definition is sent as one CREATE TABLE statement. It fails if T600_手計算
                ' still exists, for example when the drop above failed for another reason, and the
                ' catch at the end reports that failure.
                Dim createSql As String = "CREATE TABLE T600_手計算 (" & String.Join(",", columns) & ")"
                Using cmdCreate = New OleDbCommand(createSql, conn)
                    cmdCreate.ExecuteNonQuery()
                End Using

                '' カラム名と変数の準備
                Dim insertColumns As New List(Of String)
                Dim insertParams As New List(Of String)
                Dim insertValues As New List(Of Object)

                ' 先頭列（モデル連番など）
                insertColumns.Add("モデル連番")
                ' insertColumns supplies the column list of the INSERT statement. Its order must
                ' match paramValues item by item.
                insertParams.Add("@p0") : insertValues.Add(1)

                insertColumns.Add("出荷先数")
                insertParams.Add("@p1") : insertValues.Add(CntE_A1 + CntE_A2 + CntE_B + CntE_C + CntE_D)

                insertColumns.Add("アイテム数")
                insertParams.Add("@p2") : insertValues.Add(CntI_A1 + CntI_A2 + CntI_B + CntI_C + CntI_D)

                insertColumns.Add("バラ数量")
                insertParams.Add("@p3") : insertValues.Add(TolG_Ba)

                insertColumns.Add("行数")
                insertParams.Add("@p4") : insertValues.Add(TolRowNo)

                ' E1～E5
                For i = 1 To 5
                    insertColumns.Add($"E{i}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' I1～I5
                For i = 1 To 5
                    insertColumns.Add($"I{i}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' 行数01～行数25
                For i = 1 To 25
                    insertColumns.Add($"行数{i:D2}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' BaraNo01～BaraNo25
                For i = 1 To 25
                    insertColumns.Add($"バラ数{i:D2}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                'ケース01～ケース25
                For i = 1 To 25
                    insertColumns.Add($"ケース{i:D2}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' PLA01～PLA25
                For i = 1 To 25
                    insertColumns.Add($"PL{i:D2}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' 容積01～25
                For i = 1 To 25
                    insertColumns.Add($"容積{i:D2}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' 重量01～25
                For i = 1 To 25
                    insertColumns.Add($"重量{i:D2}")
                    insertParams.Add($"@p{insertColumns.Count}")
                Next

                ' 各配列をList(Of Object)に変換
                Dim allValues As New List(Of Object)

                ' allValues joins the six grids, taking slots 1 to 25 of each and leaving out slot
                ' 0. The offsets 0, 25, 50, 75, 100 and 125 used below therefore each start one
                ' measure.
                For i = 1 To 25
                    allValues.Add(RowNoA(i))
                Next

                ' BaraNoA, CaseA, PLA, YoserkiA, JyuryoAの値を順に統合
                For i = 1 To 25
                    allValues.Add(BaraNoA(i))
                Next
                For i = 1 To 25
                    allValues.Add(CaseA(i))
                Next
                For i = 1 To 25
                    allValues.Add(PLA(i))
                Next
                For i = 1 To 25
                    allValues.Add(YoserkiA(i))
                Next
                For i = 1 To 25
                    allValues.Add(JyuryoA(i))
                Next

                ' OLE DB parameters are bound by position, not by name, so paramValues must follow
                ' the column order exactly. It holds 1 for モデル連番, the two summed rank counts, the
                ' Gバ total, the row count, then E1 to E5, I1 to I5 and the six 25-value blocks:
                ' 165 values in all.
                Dim paramValues As New List(Of Object)
                paramValues.Add(1) '連番
                paramValues.Add(CntE_A1 + CntE_A2 + CntE_B + CntE_C + CntE_D) '出荷先数
                paramValues.Add(CntI_A1 + CntI_A2 + CntI_B + CntI_C + CntI_D) 'アイテム数
                paramValues.Add(TolG_Ba) 'バラ数量
                paramValues.Add(TolRowNo) '行数

                ' E1～E5
                paramValues.AddRange(New Object() {CntE_A1, CntE_A2, CntE_B, CntE_C, CntE_D})

                ' I1～I5
                paramValues.AddRange(New Object() {CntI_A1, CntI_A2, CntI_B, CntI_C, CntI_D})

                'RowNoA01～RowNoA25
                paramValues.AddRange(allValues.GetRange(0, 25))
                'バラNo の25個
                paramValues.AddRange(allValues.GetRange(25, 25))
                'ケースNo の25個
                paramValues.AddRange(allValues.GetRange(50, 25))
                'PL の25個
                paramValues.AddRange(allValues.GetRange(75, 25))
                'YoserkiA の25個
                paramValues.AddRange(allValues.GetRange(100, 25))
                'JyuryoA の 25個
                paramValues.AddRange(allValues.GetRange(125, 25))

                'パラメータリストの作成
                Dim paramList As New List(Of String)
                ' Builds one placeholder per value, @v0 to @v164. The provider fills them strictly
                ' in order, so their count, not their names, must equal the number of columns.
                For i = 0 To paramValues.Count - 1
                    paramList.Add("@v" & i.ToString())
                Next

                '' SQL生成
                Dim insertSql As String = "INSERT INTO T600_手計算 (" & String.Join(",", insertColumns) & ") VALUES (" & String.Join(",", paramList) & ")"

                '' OleDbCommandにパラメータをセットして実行
                Using cmdInsert = New OleDbCommand(insertSql, conn)
                    ' AddWithValue infers each parameter type from its value. The Integer 1 binds
                    ' as an integer for the LONG column, and every other value is a Double.
                    For i = 0 To paramValues.Count - 1
                        cmdInsert.Parameters.AddWithValue(paramList(i), paramValues(i))
                    Next
                    ' Inserts the single row without a transaction. If this statement fails, the
                    ' newly created T600_手計算 remains empty, and the error appears in the message
                    ' box.
                    cmdInsert.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                ' エラーメッセージを表示
                MsgBox($"T600_手計算作成エラー: {ex.Message}", MsgBoxStyle.Critical, "エラー")
            End Try
        End Using
    End Sub


End Class
