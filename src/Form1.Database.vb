' Keeps scale settings and per-scale product (品種) records in the Jet database at strDbFile, and
' moves them between that file, the arrays SclData, PluData and SndPluData, and the grids
' DataGridViewScale and DataGridViewList. Db新規作成 builds the three tables with ADOX, and the two
' 初期値 routines then seed the function names and ten scale rows. Each read or write routine makes
' its own adapter on a new connection, fills a DataSet, edits the rows, and writes changes back
' through an OleDbCommandBuilder; none of them uses the db_cn connection that DbConnect and
' DbDispose manage. Scale IDs and product numbers are used directly as array indexes, so はかり情報読み込み
' must fill SclData before the product routines read its fn and dp.
Imports System.Timers  'System.Timersの時
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "変数定義"

    'はかり設定
    'ID+機能+小数点以下桁数

    'データグリッドビュー編集用

    '送信数値

    '受信数値
#End Region

#Region "データベース"
    '*****************************************************************************
    ' データベース関連
    '*****************************************************************************

    'データベース生成元は「YL100Menu_DB_更新ソース.txt」
    Private Sub DbConnect()
        ' db_cn stays open from here until DbDispose; the other routines in this region build
        ' their own connections and do not rely on it.
        db_cn = New OleDbConnection

        db_cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        ' An open failure is only shown in MsgText and not rethrown, so the caller carries on with
        ' db_cn created but closed.
        Try
            db_cn.Open()
            MsgText.Text = "データベースを開きました"
        Catch ex As Exception
            MsgText.Text = "データベースを開くことが出来ませんでした:" & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Needs DbConnect to have run first, because it dereferences db_cn; calling Close on a
    ''' connection that failed to open does not raise.
    ''' </summary>
    Private Sub DbDispose()
        db_cn.Close()
        db_cn.Dispose()
    End Sub

    ''' <summary>
    ''' Catalog.Create makes a new database file at strDbFile and fails if the file already exists.
    ''' The foreign keys tie 品種テーブル.はかりID to はかり設定 and はかり設定.機能 to 機能名テーブル.機能ID. For that reason the
    ''' function names are seeded before the scale rows refer to function 0.
    ''' </summary>
    Private Sub Db新規作成()
        'テーブル定義
        Dim cat As New ADOX.Catalog
        cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)

        Dim tbl As ADOX.Table
        Dim key As ADOX.Key

        'フィールドを追加
        '機能名テーブル
        tbl = New ADOX.Table
        tbl.Name = "機能名テーブル"
        tbl.Columns.Append("機能ID", ADOX.DataTypeEnum.adUnsignedTinyInt)
        tbl.Columns.Append("機能名", ADOX.DataTypeEnum.adVarWChar)
        ' 個数タイプ marks the piece-count function; the seed routine sets it True only for 計数. Product
        ' rows carry the same flag, and the readers use it to filter.
        tbl.Columns.Append("個数タイプ", ADOX.DataTypeEnum.adBoolean)
        'Catalogオブジェクトを使用してテーブルを操作
        cat.Tables.Append(tbl)

        ' A key is built only after its table is in cat.Tables, because the Keys.Append call looks
        ' the table up there by name.
        tbl = Nothing

        '主キー生成
        key = New ADOX.Key
        key.Name = "機能名テーブル：主キー"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        'キーフィールドの追加
        key.Columns.Append("機能ID", ADOX.DataTypeEnum.adVarWChar)
        'キーの追加
        cat.Tables("機能名テーブル").Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        key = Nothing

        'はかり設定テーブル
        tbl = New ADOX.Table
        tbl.Name = "はかり設定"
        tbl.Columns.Append("はかりID", ADOX.DataTypeEnum.adUnsignedTinyInt)
        tbl.Columns.Append("機能", ADOX.DataTypeEnum.adUnsignedTinyInt)
        tbl.Columns.Append("小数点以下", ADOX.DataTypeEnum.adUnsignedTinyInt)
        'Catalogオブジェクトを使用してテーブルを操作
        cat.Tables.Append(tbl)

        tbl = Nothing

        '主キー生成
        key = New ADOX.Key
        key.Name = "はかり設定：主キー"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        'キーフィールドの追加
        key.Columns.Append("はかりID", ADOX.DataTypeEnum.adVarWChar)
        'キーの追加
        cat.Tables("はかり設定").Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        key = Nothing

        '外部キー生成
        key = New ADOX.Key
        key.Name = "はかり設定：外部キー"
        key.Type = ADOX.KeyTypeEnum.adKeyForeign
        key.RelatedTable = "機能名テーブル"
        'キーフィールドの追加
        key.Columns.Append("機能", ADOX.DataTypeEnum.adVarWChar)
        key.Columns("機能").RelatedColumn = "機能ID"
        'キーの追加
        cat.Tables("はかり設定").Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        key = Nothing

        '品種テーブル
        tbl = New ADOX.Table
        tbl.Name = "品種テーブル"
        ' The column order here fixes the item indexes the product readers use: Item(1) 個数タイプ,
        ' Item(2) 品種番号, Item(3) 品名, and so on up to Item(9) 単重.
        tbl.Columns.Append("はかりID", ADOX.DataTypeEnum.adUnsignedTinyInt)
        tbl.Columns.Append("個数タイプ", ADOX.DataTypeEnum.adBoolean)
        tbl.Columns.Append("品種番号", ADOX.DataTypeEnum.adUnsignedTinyInt)
        tbl.Columns.Append("品名", ADOX.DataTypeEnum.adVarWChar)
        tbl.Columns.Append("下限値", ADOX.DataTypeEnum.adSingle)
        tbl.Columns.Append("上限値", ADOX.DataTypeEnum.adSingle)
        tbl.Columns.Append("適量前", ADOX.DataTypeEnum.adSingle)
        tbl.Columns.Append("適量直前", ADOX.DataTypeEnum.adUnsignedTinyInt)
        tbl.Columns.Append("プリセット風袋", ADOX.DataTypeEnum.adSingle)
        tbl.Columns.Append("単重", ADOX.DataTypeEnum.adSingle)

        'Catalogオブジェクトを使用してテーブルを操作
        cat.Tables.Append(tbl)
        tbl = Nothing

        '主キー生成
        key = New ADOX.Key
        key.Name = "品種テーブル：主キー"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        'キーフィールドの追加
        key.Columns.Append("はかりID", ADOX.DataTypeEnum.adVarWChar)
        key.Columns.Append("個数タイプ", ADOX.DataTypeEnum.adVarWChar)
        key.Columns.Append("品種番号", ADOX.DataTypeEnum.adVarWChar)
        'キーの追加
        cat.Tables("品種テーブル").Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        key = Nothing

        '外部キー生成
        key = New ADOX.Key
        key.Name = "品種テーブル：外部キー"
        key.Type = ADOX.KeyTypeEnum.adKeyForeign
        key.RelatedTable = "はかり設定"
        'キーフィールドの追加
        key.Columns.Append("はかりID", ADOX.DataTypeEnum.adVarWChar)
        key.Columns("はかりID").RelatedColumn = "はかりID"
        'キーの追加
        cat.Tables("品種テーブル").Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        key = Nothing

    End Sub

    ''' <summary>
    ''' Rows are matched by position, not by ID. Each of the first four rows is overwritten with IDs
    ''' 0 to 3, and any missing row is appended. Example: with 2 existing rows, rows 0 and 1 are
    ''' rewritten and the rows for IDs 2 and 3 are added. Rows after the fourth are left untouched.
    ''' </summary>
    Private Sub Db機能名テーブル初期値()
        Dim ds As New DataSet("t_機能名テーブル")
        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        ' Fill opens and closes cn by itself, so no explicit Open is needed. ORDER BY makes row
        ' position follow the ID before the rows are overwritten.
        Dim da As New OleDbDataAdapter("SELECT * FROM 機能名テーブル ORDER BY 機能ID", cn)
        da.Fill(ds, "t_機能名テーブル")
        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_機能名テーブル")

        If dt.Rows.Count >= 1 Then
            dt.Rows(0).Item(0) = 0
            dt.Rows(0).Item(1) = "無し"
            dt.Rows(0).Item(2) = False
        Else
            Dim dr As DataRow
            dr = dt.NewRow()
            dr(0) = 0
            dr(1) = "無し"
            dr(2) = False
            dt.Rows.Add(dr)
        End If

        If dt.Rows.Count >= 2 Then
            dt.Rows(1).Item(0) = 1
            dt.Rows(1).Item(1) = "定量"
            dt.Rows(1).Item(2) = False
        Else
            Dim dr As DataRow
            dr = dt.NewRow()
            dr(0) = 1
            dr(1) = "定量"
            dr(2) = False
            dt.Rows.Add(dr)
        End If

        If dt.Rows.Count >= 3 Then
            dt.Rows(2).Item(0) = 2
            dt.Rows(2).Item(1) = "チェッカ"
            dt.Rows(2).Item(2) = False
        Else
            Dim dr As DataRow
            dr = dt.NewRow()
            dr(0) = 2
            dr(1) = "チェッカ"
            dr(2) = False
            dt.Rows.Add(dr)
        End If

        If dt.Rows.Count >= 4 Then
            dt.Rows(3).Item(0) = 3
            dt.Rows(3).Item(1) = "計数"
            dt.Rows(3).Item(2) = True
        Else
            Dim dr As DataRow
            dr = dt.NewRow()
            dr(0) = 3
            dr(1) = "計数"
            dr(2) = True
            dt.Rows.Add(dr)
        End If

        ' The builder derives INSERT and UPDATE commands from the SELECT and the primary key.
        ' Without it, Update has no commands for the changed and added rows.
        Dim cb As OleDbCommandBuilder
        cb = New OleDbCommandBuilder(da)

        'データベースの更新
        da.Update(ds, "t_機能名テーブル")
    End Sub

    ''' <summary>
    ''' Sets every existing scale row to function 0 with 3 decimals and renumbers the IDs by
    ''' position, then appends rows up to ID 9. Example: 4 existing rows become IDs 0 to 3, and rows
    ''' 4 to 9 are added.
    ''' </summary>
    Private Sub Dbはかり設定テーブル初期値()
        Dim ds As New DataSet("t_はかり設定")
        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        Dim da As New OleDbDataAdapter("SELECT * FROM はかり設定 ORDER BY はかりID", cn)
        da.Fill(ds, "t_はかり設定")
        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_はかり設定")

        Dim n As Integer
        For n = 0 To dt.Rows.Count - 1
            dt.Rows(n).Item(0) = n
            dt.Rows(n).Item(1) = 0
            dt.Rows(n).Item(2) = 3
        Next

        ' This loop does not run when the table already has 10 or more rows, so extra rows are
        ' kept with IDs 10 and up.
        For n = dt.Rows.Count To 9
            Dim dr As DataRow
            dr = dt.NewRow()
            dr(0) = n
            dr(1) = 0
            dr(2) = 3
            dt.Rows.Add(dr)
        Next

        Dim cb As OleDbCommandBuilder
        cb = New OleDbCommandBuilder(da)

        'データベースの更新
        da.Update(ds, "t_はかり設定")
    End Sub

    ''' <summary>
    ''' Rebuilds SclData and DataGridViewScale from the scale table. All ten slots are first set to
    ''' defaults, so an ID missing from the table reads as 未使用 with 0 decimals; only IDs present in
    ''' the table get a grid row.
    ''' </summary>
    Private Sub はかり情報読み込み()

        Dim ds As New DataSet("t_はかり設定")
        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        Dim da As New OleDbDataAdapter("SELECT * FROM はかり設定 ORDER BY はかりID", cn)
        da.Fill(ds, "t_はかり設定")
        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_はかり設定")

        '初期化
        Dim n As Integer
        Dim id As Byte


        'データグリッドビュー初期化
        DataGridViewScale.Rows.Clear()

        ' The defaults cover slots 0 to 9 only.
        For n = 0 To 9
            SclData(n).id = CByte(n)
            SclData(n).fn = 0
            SclData(n).fname = "未使用"
            SclData(n).dp = 0
        Next

        Dim cnt As Integer
        cnt = dt.Rows.Count - 1


        For n = 0 To cnt
            ' The stored はかりID indexes SclData directly, so the IDs are expected to stay within
            ' the slots reset above.
            id = dt.Rows(n).Item(0)
            SclData(id).fn = dt.Rows(n).Item(1)
            ' Any fn other than FN_KF21, FN_KF22 or FN_KF23, including the seeded 0, is shown as
            ' 未使用.
            Select Case SclData(id).fn
                Case FN_KF21
                    SclData(id).fname = "定量"
                Case FN_KF22
                    SclData(id).fname = "チェッカ"
                Case FN_KF23
                    SclData(id).fname = "計数"
                Case Else
                    SclData(id).fname = "未使用"
            End Select
            SclData(id).dp = dt.Rows(n).Item(2)
            'データグリッドビューへの追加
            DataGridViewScale.Rows.Add(SclData(id).id, SclData(id).fname, SclData(id).dp)
        Next

    End Sub

    ''' <summary>
    ''' Writes SclData fn and dp into each existing table row, keyed by that row's ID, then
    ''' refreshes the name and decimal cells in the grid. IDs that have no table row are not
    ''' inserted.
    ''' </summary>
    Private Sub はかり情報書き込み()

        Dim ds As New DataSet("t_はかり設定")
        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        Dim da As New OleDbDataAdapter("SELECT * FROM はかり設定 ORDER BY はかりID", cn)
        da.Fill(ds, "t_はかり設定")


        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_はかり設定")


        '初期化
        Dim n As Integer
        Dim id As Byte

        Dim cnt As Integer
        cnt = dt.Rows.Count - 1

        For n = 0 To cnt
            id = dt.Rows(n).Item(0)
            dt.Rows(n).Item(1) = SclData(id).fn
            dt.Rows(n).Item(2) = SclData(id).dp
        Next

        Dim cb As OleDbCommandBuilder
        cb = New OleDbCommandBuilder(da)

        'データベースの更新
        da.Update(ds, "t_はかり設定")


        cnt = DataGridViewScale.Rows.Count - 1

        ' Grid rows are matched through the ID held in cell 0, so the refresh still works if the
        ' grid order differs from the table.
        For n = 0 To cnt
            id = DataGridViewScale.Rows(n).Cells(0).Value
            DataGridViewScale.Rows(n).Cells(1).Value = SclData(id).fname

            DataGridViewScale.Rows(n).Cells(2).Value = SclData(id).dp
        Next
    End Sub


    ''' <summary>
    ''' Applies one scale's settings received in RcvSclData(id). The table row, SclData and the grid
    ''' row for that ID all get the received fn, name and decimals. If no table row has that ID,
    ''' nothing changes and Update finds nothing to write.
    ''' </summary>
    Private Sub はかり情報書き込み受信用(ByVal id As Byte)

        Dim ds As New DataSet("t_はかり設定")
        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        Dim da As New OleDbDataAdapter("SELECT * FROM はかり設定 ORDER BY はかりID", cn)
        da.Fill(ds, "t_はかり設定")


        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_はかり設定")


        '初期化
        Dim n As Integer

        Dim cnt As Integer
        cnt = dt.Rows.Count - 1

        For n = 0 To cnt
            ' A Select Case with one Case works as an equality test here. Exit For stops after the
            ' first row whose ID matches.
            Select Case CByte(dt.Rows(n).Item(0))
                Case id
                    dt.Rows(n).Item(1) = RcvSclData(id).fn
                    dt.Rows(n).Item(2) = RcvSclData(id).dp

                    SclData(id).fn = RcvSclData(id).fn
                    SclData(id).fname = RcvSclData(id).fname
                    SclData(id).dp = RcvSclData(id).dp

                    Dim m As Integer
                    For m = 0 To DataGridViewScale.Rows.Count - 1
                        ' The grid search stops at the first row with this ID. If the grid has no
                        ' such row, only the table and SclData are updated.
                        If DataGridViewScale.Rows(m).Cells(0).Value = id Then


                            DataGridViewScale.Rows(m).Cells(1).Value = SclData(id).fname

                            DataGridViewScale.Rows(m).Cells(2).Value = SclData(id).dp
                            Exit For
                        End If
                    Next

                    Exit For
            End Select

        Next

        Dim cb As OleDbCommandBuilder
        cb = New OleDbCommandBuilder(da)

        'データベースの更新
        da.Update(ds, "t_はかり設定")


    End Sub


    '品種ファイル読み込み
    Private Sub 品種データ読み込み()

        ' Loads the products of the scale chosen in ComboBoxListSclId into PluData and
        ' DataGridViewList. The columns, their headers and their number formats depend on that
        ' scale's function.
        Dim SclFn As Integer
        Dim dp As Integer
        Dim pnow As Boolean

        Dim sno As Byte

        'DataGridViewの小数表示桁数
        Dim dcs1 As DataGridViewCellStyle
        Dim dcs2 As DataGridViewCellStyle
        dcs1 = New DataGridViewCellStyle()
        dcs2 = New DataGridViewCellStyle()

        'DataSetの作成
        'Data Sourceプロパティには"t_品種テーブル"と指定する
        Dim ds As New DataSet("t_品種テーブル")

        ' CByte throws when the combo text is not a whole number from 0 to 255.
        sno = CByte(ComboBoxListSclId.Text)
        SclFn = SclData(sno).fn
        dp = SclData(sno).dp

        ' Example: dp = 2 gives "N2" for weight columns and "N3" for unit weight. The + binds
        ' before &, so dp + 1 is added before the text is joined.
        dcs1.Format = "N" & dp
        dcs2.Format = "N" & dp + 1


        '品種リストのフィールドを初期化
        DataGridViewList.Columns.Clear()

        ' Clears the edit buffer and all 100 PluData slots before loading, so any product number
        ' not found in the table reads as unused.
        PluEditNo = 0
        PluDataEdit.Use = False
        PluDataEdit.No = 0
        PluDataEdit.Name = ""
        PluDataEdit.Lo = 0
        PluDataEdit.Hi = 0
        PluDataEdit.Pa = 0
        PluDataEdit.Jb = 0
        PluDataEdit.Pt = 0
        PluDataEdit.Uw = 0

        Dim pno As Byte
        For pno = 0 To 99
            PluData(pno) = PluDataEdit
        Next

        PluDataCnt = 0

        '個数タイプ
        Select Case SclFn
            ' Fixed-quantity layout: 目標値 shows Lo and 許容値 shows Hi − Lo when each row is added.
            ' 適量直前 is stored as a tiny integer, so its column gets no decimal format.
            Case FN_KF21
                DataGridViewList.Columns.Add("Column1", "品種番号")
                DataGridViewList.Columns.Add("Column2", "品名")
                DataGridViewList.Columns.Add("Column3", "目標値")
                DataGridViewList.Columns.Add("Column4", "許容値")
                DataGridViewList.Columns.Add("Column5", "適量前")
                DataGridViewList.Columns.Add("Column6", "適量直前")
                DataGridViewList.Columns.Add("Column7", "Ｐ風袋値")

                DataGridViewList.Columns(2).DefaultCellStyle = dcs1
                DataGridViewList.Columns(3).DefaultCellStyle = dcs1
                DataGridViewList.Columns(4).DefaultCellStyle = dcs1


                DataGridViewList.Columns(6).DefaultCellStyle = dcs1

                pnow = False

            ' Checker layout: lower and upper limits use dp decimals, while 単重 shows one more
            ' decimal.
            Case FN_KF22
                DataGridViewList.Columns.Add("Column1", "品種番号")
                DataGridViewList.Columns.Add("Column2", "品名")
                DataGridViewList.Columns.Add("Column3", "下限値")
                DataGridViewList.Columns.Add("Column4", "上限値")
                DataGridViewList.Columns.Add("Column5", "適量前")
                DataGridViewList.Columns.Add("Column6", "適量直前")
                DataGridViewList.Columns.Add("Column7", "Ｐ風袋値")
                DataGridViewList.Columns.Add("Column8", "単重")

                DataGridViewList.Columns(2).DefaultCellStyle = dcs1
                DataGridViewList.Columns(3).DefaultCellStyle = dcs1
                DataGridViewList.Columns(4).DefaultCellStyle = dcs1
                DataGridViewList.Columns(6).DefaultCellStyle = dcs1
                DataGridViewList.Columns(7).DefaultCellStyle = dcs2

                pnow = False
            ' Counting layout: 単重 comes first with dp + 1 decimals. The piece-count limits and the
            ' pre-target column are left unformatted; only the preset tare uses dp.
            Case FN_KF23
                DataGridViewList.Columns.Add("Column1", "品種番号")
                DataGridViewList.Columns.Add("Column2", "品名")
                DataGridViewList.Columns.Add("Column3", "単重")
                DataGridViewList.Columns.Add("Column4", "下限個数")
                DataGridViewList.Columns.Add("Column5", "上限個数")
                DataGridViewList.Columns.Add("Column6", "適量前")
                DataGridViewList.Columns.Add("Column7", "適量直前")
                DataGridViewList.Columns.Add("Column8", "Ｐ風袋値")

                DataGridViewList.Columns(2).DefaultCellStyle = dcs2
                DataGridViewList.Columns(7).DefaultCellStyle = dcs1

                pnow = True
            ' For an unused scale the grid is left with no columns, the count shows 0, and the
            ' table is not read.
            Case Else

                TextBoxListCnt.Text = 0
                EditUiSet()

                MsgText.Text = "未使用です"

                Exit Sub
        End Select


        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        ' sno is a Byte, so the text joined into the query can only be digits.
        Dim da As New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & sno & " ORDER BY 品種番号", cn)
        da.Fill(ds, "t_品種テーブル")
        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_品種テーブル")
        Dim cnt As Integer = 0

        'データをコピー
        Dim n As Integer
        For n = 0 To dt.Rows.Count - 1
            ' The 品種番号 is used directly as the array index. The reset above covers slots 0 to 99
            ' only.
            pno = dt.Rows(n).Item(2)
            ' Item(1) is 個数タイプ. Only rows whose flag matches the scale's function are loaded, so
            ' after a scale switches between weighing and counting, the products of the other kind
            ' stay in the table but are hidden.
            If dt.Rows(n).Item(1) = pnow Then
                cnt = cnt + 1
                PluData(pno).Use = True
                PluData(pno).No = pno
                PluData(pno).Name = dt.Rows(n).Item(3)
                PluData(pno).Lo = dt.Rows(n).Item(4)
                PluData(pno).Hi = dt.Rows(n).Item(5)
                PluData(pno).Pa = dt.Rows(n).Item(6)
                PluData(pno).Jb = dt.Rows(n).Item(7)
                PluData(pno).Pt = dt.Rows(n).Item(8)
                PluData(pno).Uw = dt.Rows(n).Item(9)

                Select Case SclFn
                    Case FN_KF21
                        ' Example: Lo 100 and Hi 105 display as target 100 and tolerance 5.
                        DataGridViewList.Rows.Add(pno, PluData(pno).Name, PluData(pno).Lo, PluData(pno).Hi - PluData(pno).Lo, PluData(pno).Pa, PluData(pno).Jb, PluData(pno).Pt)
                    Case FN_KF22
                        DataGridViewList.Rows.Add(pno, PluData(pno).Name, PluData(pno).Lo, PluData(pno).Hi, PluData(pno).Pa, PluData(pno).Jb, PluData(pno).Pt, PluData(pno).Uw)
                    Case FN_KF23
                        DataGridViewList.Rows.Add(pno, PluData(pno).Name, PluData(pno).Uw, PluData(pno).Lo, PluData(pno).Hi, PluData(pno).Pa, PluData(pno).Jb, PluData(pno).Pt)
                End Select

            End If
        Next
        ' cnt is the number of matching rows loaded, not the highest product number.
        PluDataCnt = cnt

        TextBoxListCnt.Text = cnt

        EditUiSet()

        'データグリッドビューのセルを未選択にする
        DataGridViewList.CurrentCell = Nothing

        MsgText.Text = "表示完了"

    End Sub

    ''' <summary>
    ''' Makes the same selection as 品種データ読み込み, but fills SndPluData for scale sno and does not touch
    ''' any controls. It reads only SclData, so はかり情報読み込み must have run first.
    ''' </summary>
    Private Sub 品種データ読み込み送信用(ByVal sno As Byte)

        '個数タイプ
        Dim SclFn As Integer

        '小数点
        Dim dp As Integer

        'PLU一時データ
        Dim DataPluInfo As PluInfo
        Dim pnow As Boolean

        'DataSetの作成
        'Data Sourceプロパティには"t_品種テーブル"と指定する
        Dim ds As New DataSet("t_品種テーブル")


        SclFn = SclData(sno).fn
        dp = SclData(sno).dp


        'PLUデータの初期化
        DataPluInfo.Use = False
        DataPluInfo.No = 0
        DataPluInfo.Name = ""
        DataPluInfo.Lo = 0
        DataPluInfo.Hi = 0
        DataPluInfo.Pa = 0
        DataPluInfo.Jb = 0
        DataPluInfo.Pt = 0
        DataPluInfo.Uw = 0

        'PLUデータの初期化
        Dim n As Byte
        ' Each blank slot is stamped with its own index as No, whereas the display loader leaves
        ' No at 0 for blank slots.
        For n = 0 To 99
            DataPluInfo.No = n
            SndPluData(n) = DataPluInfo
        Next

        SndPluDataCnt = 0

        '個数タイプ
        Select Case SclFn
            Case FN_KF21
                pnow = False

            Case FN_KF22
                pnow = False

            Case FN_KF23
                pnow = True

            ' For an unused scale it returns right after the reset, leaving SndPluDataCnt at 0 and
            ' every slot unused.
            Case Else
                Exit Sub
        End Select


        'DataAdapterの作成

        Dim cn As New OleDbConnection
        cn.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile)
        Dim da As New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & sno & " ORDER BY 品種番号", cn)
        da.Fill(ds, "t_品種テーブル")
        'DataTable作成
        Dim dt As DataTable
        dt = ds.Tables("t_品種テーブル")
        Dim cnt As Integer = 0

        'データをコピー
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pno As Byte
            ' pno indexes SndPluData directly, so stored product numbers must stay within the 0 to
            ' 99 reset above.
            pno = dt.Rows(i).Item(2)
            If dt.Rows(i).Item(1) = pnow Then
                cnt = cnt + 1

                SndPluData(pno).Use = True
                SndPluData(pno).No = pno
                SndPluData(pno).Name = dt.Rows(i).Item(3)
                SndPluData(pno).Lo = dt.Rows(i).Item(4)
                SndPluData(pno).Hi = dt.Rows(i).Item(5)
                SndPluData(pno).Pa = dt.Rows(i).Item(6)
                SndPluData(pno).Jb = dt.Rows(i).Item(7)
                SndPluData(pno).Pt = dt.Rows(i).Item(8)
                SndPluData(pno).Uw = dt.Rows(i).Item(9)
            End If

        Next

        ' The count covers only rows whose 個数タイプ matched pnow.
        SndPluDataCnt = cnt

    End Sub


#End Region

End Class
