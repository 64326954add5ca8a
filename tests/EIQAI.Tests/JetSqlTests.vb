Imports System.IO
Imports EIQ_AIモデル作成

''' <summary>The Jet SQL rules the jobs rest on, sent as the program sends them (AccessDbManager).</summary>
Public Class JetSqlTests

    ''' <summary>
    ''' Points K1.MyDB at a new test.accdb in a fresh data folder and creates it on the UI thread,
    ''' so any message box raised during creation is answered and recorded.
    ''' </summary>
    Private Shared Function NewDatabase() As String
        NewWorkDir()
        K1.MyDB = Path.Combine(DataFolder, "test.accdb")
        OnUi(Sub() AccessDbManager.Db新規作成(K1.MyDB))
        Return K1.MyDB
    End Function

    ''' <summary>Runs the statements in one transaction, as E1A does.</summary>
    Private Shared Sub Run(statements As String())
        OnUi(Sub() AccessDbManager.Sqlcommands_Add(statements.ToList()))
    End Sub

    <Fact>
    Public Sub Expressions_keep_Jet_meaning()
        Dim db = NewDatabase()
        ' Jet reads the double-quoted "GPL" as a text literal rather than as the GPL column, and
        ' reads [T]![s] as the column s. The division 7/2 is floating, giving 3.5, and Int(-3.5)
        ' rounds down to -4.
        Run({
            "CREATE TABLE T (k INT, GPL FLOAT, a INT, b INT, s TEXT(10))",
            "INSERT INTO T (k, GPL, a, b, s) VALUES (1, 2.5, 7, 2, 'x')",
            "SELECT ""GPL"" AS 名前, [T]![s] & 'y' AS 連結, a/b AS 商, Int(-a/b) AS 切捨, Switch(a<0,'負', True,'正') AS 符号 INTO R FROM T"})
        ' An empty list means the batch raised no error box.
        Assert.Empty(Messages)
        Assert.Equal("GPL", Scalar(db, "SELECT 名前 FROM R"))
        Assert.Equal("xy", Scalar(db, "SELECT 連結 FROM R"))
        Assert.Equal(3.5, Scalar(db, "SELECT 商 FROM R"))
        Assert.Equal(-4.0, Scalar(db, "SELECT 切捨 FROM R"))
        Assert.Equal("正", Scalar(db, "SELECT 符号 FROM R"))
    End Sub

    <Fact>
    Public Sub Counter_numbers_rows_in_the_order_of_SELECT_INTO_and_DSum_adds_up_to_each_row()
        Dim db = NewDatabase()
        ' Ordering by キー DESC stores b(5), c(3), a(1), and the COUNTER column numbers them 1, 2, 3
        ' in that stored order. DSum over 順位<=n then gives the running totals 5, 8 and 9.
        Run({
            "CREATE TABLE S (名 TEXT(5), キー FLOAT)",
            "INSERT INTO S VALUES ('a', 1)", "INSERT INTO S VALUES ('b', 5)", "INSERT INTO S VALUES ('c', 3)",
            "SELECT 名, キー INTO R FROM S ORDER BY キー DESC",
            "ALTER TABLE R ADD COLUMN 順位 COUNTER",
            "ALTER TABLE R ADD 累計 FLOAT",
            "UPDATE R Set R.累計 = DSum(""キー"",""R"",""順位<="" & [順位])*1",
            "ALTER TABLE R ALTER COLUMN 順位 NUMBER"})
        Assert.Empty(Messages)
        Assert.Equal("b,1.0,5.0|c,2.0,8.0|a,3.0,9.0", Scalar(db, "SELECT group_concat(名 || ',' || 順位 || ',' || 累計, '|') FROM (SELECT * FROM R ORDER BY rowid)"))
        ' Turning 順位 into a NUMBER column leaves the column order unchanged.
        Assert.Equal("名,キー,順位,累計", Scalar(db, "SELECT group_concat(name) FROM pragma_table_info('R')"))
    End Sub

    <Fact>
    Public Sub Update_over_joins_sets_unmatched_rows_to_Null_and_keeps_the_where()
        Dim db = NewDatabase()
        ' Row id 1 matches B and gets 'k_b1'. Row id 2 passes the WHERE but has no B row, so its 値
        ' becomes Null. Row id 3 has 行=0 and keeps 'old'. M's single row then makes 比 for id 3
        ' equal 3/4 = 0.75.
        Run({
            "CREATE TABLE A (id INT, 行 INT, 値 TEXT(10))", "CREATE TABLE B (id INT, 名 TEXT(10))", "CREATE TABLE M (最大 FLOAT)",
            "INSERT INTO A VALUES (1, 1, 'old')", "INSERT INTO A VALUES (2, 1, 'old')", "INSERT INTO A VALUES (3, 0, 'old')",
            "INSERT INTO B VALUES (1, 'b1')", "INSERT INTO M VALUES (4)",
            "UPDATE A LEFT JOIN B On A.id = B.id Set A.値 = 'k_' & RTrim([B]![名]) WHERE (((A.行)>0))",
            "ALTER TABLE A ADD COLUMN 比 FLOAT",
            "UPDATE A, M Set A.比 = [A]![id]/[M]![最大]"})
        Assert.Empty(Messages)
        Assert.Equal("k_b1||old", Scalar(db, "SELECT group_concat(ifnull(値, ''), '|') FROM (SELECT 値 FROM A ORDER BY id)"))
        Assert.Equal(0.75, Scalar(db, "SELECT 比 FROM A WHERE id = 3"))
    End Sub

    <Fact>
    Public Sub A_failing_batch_is_rolled_back_and_reported()
        Dim db = NewDatabase()
        ' The third statement names a table that does not exist. The whole batch is undone, so A
        ' is gone, and exactly one box reports the error.
        Run({"CREATE TABLE A (id INT)", "INSERT INTO A VALUES (1)", "INSERT INTO Missing VALUES (1)"})
        Assert.Single(Messages)
        Assert.DoesNotContain("A", Tables(db))
    End Sub

End Class
