' Keeps the per-scale product table in a Jet database in step with the form, and handles
' scale-setting edits and tab switching. Each database routine builds an OleDbDataAdapter over one
' scale ID's rows, ordered by product number, and fills a DataSet. It then changes rows in memory
' and writes them back with Update, using commands generated by an OleDbCommandBuilder. Column 1
' holds a flag that is True only when the scale's function is FN_KF23, so rows are matched on
' product number (column 2) plus that flag. Single-record write and delete also mirror the change
' into DataGridViewList and refresh PluDataCnt; the receive and copy variants apply RcvPluData or
' SndPluData entries for product numbers 1 to 99. Scale-edit handlers stage values in SclDataEdit
' and enable ButtonSetOk only while function or decimal point differs from SclData.
Imports System.IO.Ports

Imports System.Data.OleDb


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "品種データ書込み"

    '***********************************************************************************************
    '機能：品種データの書き込み
    '***********************************************************************************************
    Private Sub 品種データ書き込み()

        'データベース変数
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cn As OleDbConnection
        Dim ds As New DataSet("t_品種テーブル")
        Dim dt As DataTable
        Dim dr As DataRow

        Dim fn As Integer
        Dim ssid As Byte

        'ポジティブチェック
        Dim fsi As Boolean

        'はかりIDとポジティブチェックを求める
        ssid = CByte(ComboBoxListSclId.Text)
        ' The scale ID is parsed from the combo box text, and CByte throws if that text is empty
        ' or not a number from 0 to 255; the function code then comes from SclData at that ID.
        fn = SclData(ssid).fn

        'ポジティブ機能が有効なら1 無効なら0
        If fn <> FN_KF23 Then
            ' Every function other than FN_KF23 maps to False; this flag is written into column 1
            ' of new rows and is half of the key used to find an existing row.
            fsi = False
        Else
            fsi = True
        End If

        'DB接続の設定
        cn = New OleDbConnection()
        ' The connection is never opened here; Fill and Update open a closed connection themselves
        ' and close it again afterwards.
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile

        'データアダプタのインスタンス作成
        da = New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & ssid & " ORDER BY 品種番号", cn)


        'DBのテーブルをdsにコピー
        da.Fill(ds, "t_品種テーブル")

        'ds中のテーブルのコピーを作成
        dt = ds.Tables("t_品種テーブル")
        '行の追加
        If PluDataEdit.Use = False Then
            'レコードの追加
            dr = dt.NewRow
            ' Columns are set by position and rely on the SELECT * order: 0 scale ID, 1 flag, 2
            ' number, 3 name, then Lo, Hi, Pa, Jb, Pt, Uw in columns 4 to 9.
            dr(0) = ssid
            dr(1) = fsi
            dr(2) = PluDataEdit.No
            dr(3) = PluDataEdit.Name
            dr(4) = PluDataEdit.Lo
            dr(5) = PluDataEdit.Hi
            dr(6) = PluDataEdit.Pa
            dr(7) = PluDataEdit.Jb
            dr(8) = PluDataEdit.Pt
            dr(9) = PluDataEdit.Uw
            ' Rows.Add only marks the row as Added in memory; the database sees it when Update
            ' runs with the command builder attached to the adapter.
            dt.Rows.Add(dr)
            'CommandBuilderの作成
            cb = New OleDbCommandBuilder(da)

            'DBの更新
            da.Update(ds, "t_品種テーブル")

            '新規レコードの表示
            Select Case fn
                ' The grid layout depends on the function: for FN_KF21 the fourth column is the
                ' tolerance Hi minus Lo, e.g. Lo 10.0 and Hi 10.5 show 0.5, and Uw is not shown.
                Case FN_KF21
                    DataGridViewList.Rows.Add(PluDataEdit.No, PluDataEdit.Name, PluDataEdit.Lo, (PluDataEdit.Hi - PluDataEdit.Lo), PluDataEdit.Pa, PluDataEdit.Jb, PluDataEdit.Pt)
                ' FN_KF22 shows Lo and Hi as stored and puts the unit weight last.
                Case FN_KF22
                    DataGridViewList.Rows.Add(PluDataEdit.No, PluDataEdit.Name, PluDataEdit.Lo, PluDataEdit.Hi, PluDataEdit.Pa, PluDataEdit.Jb, PluDataEdit.Pt, PluDataEdit.Uw)
                ' FN_KF23 shows the unit weight right after the name. Any other function code adds
                ' no grid row, although the database row has already been inserted.
                Case FN_KF23
                    DataGridViewList.Rows.Add(PluDataEdit.No, PluDataEdit.Name, PluDataEdit.Uw, PluDataEdit.Lo, PluDataEdit.Hi, PluDataEdit.Pa, PluDataEdit.Jb, PluDataEdit.Pt)
            End Select
        Else
            ' In the edit path only the first row with the same number and flag is changed and
            ' saved; if none matches, the table is left as it is, but the grid below is still
            ' updated.
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt.Rows(i)(2) = PluDataEdit.No And dt.Rows(i)(1) = fsi Then
                    dt.Rows(i)(3) = PluDataEdit.Name
                    dt.Rows(i)(4) = PluDataEdit.Lo
                    dt.Rows(i)(5) = PluDataEdit.Hi
                    dt.Rows(i)(6) = PluDataEdit.Pa
                    dt.Rows(i)(7) = PluDataEdit.Jb
                    dt.Rows(i)(8) = PluDataEdit.Pt
                    dt.Rows(i)(9) = PluDataEdit.Uw
                    'CommandBuilderの作成
                    cb = New OleDbCommandBuilder(da)
                    'DBの更新
                    da.Update(ds, "t_品種テーブル")
                    ' Leaving at once keeps Update to a single call for the one matched row.
                    Exit For
                End If
            Next
            ' The grid row is found by comparing cell 0 with the product number alone, without the
            ' flag.
            For i As Integer = 0 To DataGridViewList.Rows.Count - 1
                If DataGridViewList.Rows(i).Cells(0).Value = PluDataEdit.No Then
                    '品名
                    DataGridViewList.Rows(i).Cells(1).Value = PluDataEdit.Name
                    Select Case fn
                        Case FN_KF21
                            DataGridViewList.Rows(i).Cells(2).Value = PluDataEdit.Lo
                            ' The tolerance is recomputed from the edited limits so the grid
                            ' matches what EditUiSet shows for FN_KF21.
                            DataGridViewList.Rows(i).Cells(3).Value = (PluDataEdit.Hi - PluDataEdit.Lo)
                            DataGridViewList.Rows(i).Cells(4).Value = PluDataEdit.Pa
                            DataGridViewList.Rows(i).Cells(5).Value = PluDataEdit.Jb
                            DataGridViewList.Rows(i).Cells(6).Value = PluDataEdit.Pt
                        Case FN_KF22
                            DataGridViewList.Rows(i).Cells(2).Value = PluDataEdit.Lo
                            DataGridViewList.Rows(i).Cells(3).Value = PluDataEdit.Hi
                            DataGridViewList.Rows(i).Cells(4).Value = PluDataEdit.Pa
                            DataGridViewList.Rows(i).Cells(5).Value = PluDataEdit.Jb
                            DataGridViewList.Rows(i).Cells(6).Value = PluDataEdit.Pt
                            DataGridViewList.Rows(i).Cells(7).Value = PluDataEdit.Uw
                        Case FN_KF23
                            ' Cell order here must match the FN_KF23 order used when rows are
                            ' added, with the unit weight in cell 2.
                            DataGridViewList.Rows(i).Cells(2).Value = PluDataEdit.Uw
                            DataGridViewList.Rows(i).Cells(3).Value = PluDataEdit.Lo
                            DataGridViewList.Rows(i).Cells(4).Value = PluDataEdit.Hi
                            DataGridViewList.Rows(i).Cells(5).Value = PluDataEdit.Pa
                            DataGridViewList.Rows(i).Cells(6).Value = PluDataEdit.Jb
                            DataGridViewList.Rows(i).Cells(7).Value = PluDataEdit.Pt
                    End Select
                    ' Only the first grid row with this number is refreshed.
                    Exit For
                End If
            Next
        End If

        '品種数の再設定
        PluDataCnt = DataGridViewList.Rows.Count
        ' The count comes from the grid rows, not from the database, so it reflects only what is
        ' loaded for the selected scale.
        TextBoxListCnt.Text = CStr(DataGridViewList.Rows.Count)

    End Sub

#End Region

#Region "品種データ1件削除"
    '***********************************************************************************************
    '機能：品種データ1件の削除
    '***********************************************************************************************
    Private Sub 品種データ1件削除()

        'データベース変数
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cn As OleDbConnection
        Dim ds As New DataSet("t_品種テーブル")
        Dim dt As DataTable
        Dim dr As DataRow

        Dim fn As Integer
        Dim ssid As Byte

        'ポジティブチェック
        Dim fsi As Boolean

        'はかりIDとポジティブチェックを求める
        ssid = CByte(ComboBoxListSclId.Text)
        ' The same scale ID and function lookup as the write routine decides which flag value
        ' identifies the record to delete.
        fn = SclData(ssid).fn

        'ポジティブ機能が有効なら1 無効なら0
        If fn <> FN_KF23 Then
            fsi = False
        Else
            fsi = True
        End If

        'DB接続の設定
        cn = New OleDbConnection()
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile

        'データアダプタのインスタンス作成
        da = New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & ssid & " ORDER BY 品種番号", cn)

        'DBのテーブルをdsにコピー
        da.Fill(ds, "t_品種テーブル")

        'ds中のテーブルのコピーを作成
        dt = ds.Tables("t_品種テーブル")

        ' Only the first row whose number and flag both match is deleted and saved.
        For i As Integer = 0 To dt.Rows.Count - 1
            If dt.Rows(i)(2) = PluDataEdit.No And dt.Rows(i)(1) = fsi Then
                dr = dt.Rows(i)
                ' The builder must be attached before Update so a DELETE command can be generated;
                ' this needs a primary key or unique column in the selected table.
                cb = New OleDbCommandBuilder(da)
                'レコードの削除
                dr.Delete()
                'DBの更新
                da.Update(ds, "t_品種テーブル")
                ' Stopping here avoids reading the row just marked Deleted on a later pass.
                Exit For
            End If
        Next

        '表示処理
        For i As Integer = 0 To DataGridViewList.Rows.Count - 1
            ' The grid row is removed by number alone; Exit For is needed because RemoveAt shifts
            ' the later rows down and the loop bound was fixed at entry.
            If DataGridViewList.Rows(i).Cells(0).Value = PluDataEdit.No Then
                DataGridViewList.Rows.RemoveAt(i)
                Exit For
            End If
        Next

        '品種数の再設定
        PluDataCnt = DataGridViewList.Rows.Count
        ' The stored count and the text box are reset from the grid after the removal.
        TextBoxListCnt.Text = CStr(DataGridViewList.Rows.Count)

    End Sub

#End Region

#Region "品種データ全件削除"
    '***********************************************************************************************
    '機能：品種データ全件削除
    '***********************************************************************************************
    Private Sub 品種データ全件削除(ByVal sid As Byte)

        'データベース変数
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cn As OleDbConnection
        Dim ds As New DataSet("t_品種テーブル")
        Dim dt As DataTable

        'ポジティブチェック
        Dim fsi As Boolean

        ' The flag comes from the caller's scale ID rather than the combo box, so this routine can
        ' run for any scale.
        If SclData(sid).fn <> FN_KF23 Then
            fsi = False
        Else
            fsi = True
        End If

        'DB接続の設定
        cn = New OleDbConnection()
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile

        'データアダプタのインスタンス作成
        da = New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & sid & " ORDER BY 品種番号", cn)

        'DBのテーブルをdsにコピー
        da.Fill(ds, "t_品種テーブル")

        'ds中のテーブルのコピーを作成
        dt = ds.Tables("t_品種テーブル")

        'CommandBuilderの作成
        cb = New OleDbCommandBuilder(da)
        ' Delete on rows loaded by Fill only marks them Deleted and leaves them in Rows, so the
        ' index loop stays valid; one Update then removes them all.
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Only rows carrying the current function's flag are removed; rows of the same scale
            ' with the other flag value remain, and the grid is not touched.
            If dt.Rows(i)(1) = fsi Then
                dt.Rows(i).Delete()
            End If
        Next

        'DBの更新
        da.Update(ds, "t_品種テーブル")

    End Sub

#End Region

#Region "受信内容書込み"

    '***********************************************************************************************
    '機能：品種データの書き込み　受信用
    '***********************************************************************************************
    Private Sub 品種データ書き込み受信用(ByVal sid As Byte)

        'データベース変数
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cn As OleDbConnection
        Dim ds As New DataSet("t_品種テーブル")
        Dim dt As DataTable
        Dim dr As DataRow

        Dim ssid As Byte
        Dim fn As Integer
        Dim si As Integer
        Dim pluId As Integer
        Dim fExist As Boolean

        '品種ポジティブチェック
        Dim fsi As Boolean

        'はかりIDとポジティブチェックを求める
        ssid = RcvSclData(sid).id
        ' sid indexes the receive buffers, while ssid is the scale ID stored in the database; the
        ' flag follows the function configured for ssid in SclData.
        fn = SclData(ssid).fn

        'ポジティブ機能が有効なら1 無効なら0
        If fn <> FN_KF23 Then
            fsi = False
        Else
            fsi = True
        End If

        'DB接続の設定
        cn = New OleDbConnection()
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile

        'データアダプタのインスタンス作成
        da = New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & ssid & " ORDER BY 品種番号", cn)

        'DBのテーブルをdsにコピー
        da.Fill(ds, "t_品種テーブル")

        'ds中のテーブルのコピーを作成
        dt = ds.Tables("t_品種テーブル")

        '行の追加
        'CommandBuilderの作成
        cb = New OleDbCommandBuilder(da)

        ' Every received product slot from 1 to 99 is applied to the in-memory table, and all
        ' changes are sent in the single Update at the end.
        For pluId = 1 To 99
            ' An unused slot removes the matching stored record only when the delete-on-receive
            ' check box is ticked; otherwise the record stays.
            If RcvPluData(sid, pluId).Use = False Then
                If CheckBoxRcvDel.Checked = True Then
                    For si = 0 To dt.Rows.Count - 1
                        'レコードが削除されていない
                        If dt.Rows(si).RowState <> DataRowState.Deleted Then
                            ' A stored record matches a received slot when its number and flag are
                            ' both equal.
                            If dt.Rows(si)(2) = RcvPluData(sid, pluId).No And dt.Rows(si)(1) = fsi Then
                                'レコードの削除
                                dt.Rows(si).Delete()
                                ' Only one row is deleted per received number.
                                Exit For
                            End If
                        End If
                    Next
                End If
            Else
                '行の更新／追加
                fExist = False
                ' A used slot overwrites the first live row with the same number and flag; fExist
                ' records whether such a row was found.
                For si = 0 To dt.Rows.Count - 1
                    'レコードが削除されていない
                    If dt.Rows(si).RowState <> DataRowState.Deleted Then
                        If dt.Rows(si)(2) = RcvPluData(sid, pluId).No And dt.Rows(si)(1) = fsi Then
                            dt.Rows(si)(3) = RcvPluData(sid, pluId).Name
                            dt.Rows(si)(4) = RcvPluData(sid, pluId).Lo
                            dt.Rows(si)(5) = RcvPluData(sid, pluId).Hi
                            dt.Rows(si)(6) = RcvPluData(sid, pluId).Pa
                            dt.Rows(si)(7) = RcvPluData(sid, pluId).Jb
                            dt.Rows(si)(8) = RcvPluData(sid, pluId).Pt
                            dt.Rows(si)(9) = RcvPluData(sid, pluId).Uw
                            ' When the flag is set, the append below is skipped, so a number
                            ' already stored is updated rather than added twice.
                            fExist = True
                            Exit For
                        End If
                    End If
                Next
                ' A received product with no stored row is appended; e.g. slot 7 used with no
                ' number-7 row for this flag adds a new row under ssid.
                If fExist = False Then
                    'レコードの追加
                    dr = dt.NewRow
                    dr(0) = ssid
                    dr(1) = fsi
                    dr(2) = RcvPluData(sid, pluId).No
                    dr(3) = RcvPluData(sid, pluId).Name
                    dr(4) = RcvPluData(sid, pluId).Lo
                    dr(5) = RcvPluData(sid, pluId).Hi
                    dr(6) = RcvPluData(sid, pluId).Pa
                    dr(7) = RcvPluData(sid, pluId).Jb
                    dr(8) = RcvPluData(sid, pluId).Pt
                    dr(9) = RcvPluData(sid, pluId).Uw
                    ' Rows added here are new in this pass and are matched by later slots, because
                    ' the loops check RowState rather than database content.
                    dt.Rows.Add(dr)
                End If
            End If
        Next

        'DBの更新
        da.Update(ds, "t_品種テーブル")

    End Sub

#End Region

#Region "品種データ書込み コピー用"

    '***********************************************************************************************
    '機能：品種データの書き込み　コピー用
    '***********************************************************************************************
    Private Sub 品種データ書き込みコピー用(ByVal sid As Byte)

        'データベース変数
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cn As OleDbConnection
        Dim ds As New DataSet("t_品種テーブル")
        Dim dt As DataTable
        Dim dr As DataRow

        ' fn holds the function code that sets the flag below.
        Dim fn As Integer       '機能 回数制×でも重量制でもなければ0
        Dim si As Integer       '品種id値
        Dim ssid As Byte        '定数として使用するためByteにキャスト

        ' fNoRow is indexed by product number 1 to 99; True means no stored row was updated for
        ' that number yet.
        Dim fNoRow(100) As Boolean

        '品種ポジティブチェック
        Dim fsi As Boolean      'ポジティブ機能の有無を表す

        'はかりIDとポジティブチェックを求める
        ssid = SclData(sid).id
        ' The function is taken from SndSclData, not from SclData(sid), so the flag follows the
        ' copied data while rows are written under ssid.
        fn = SndSclData.fn


        'ポジティブ機能が無効なら0(False) 有効なら1(True)
        If fn <> FN_KF23 Then
            fsi = False
        Else
            fsi = True
        End If

        'DB接続の設定
        cn = New OleDbConnection()
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile

        'データアダプタのインスタンス作成
        da = New OleDbDataAdapter("SELECT * FROM 品種テーブル WHERE はかりID=" & ssid & " ORDER BY 品種番号", cn)

        'DBのテーブルをdsにコピー
        da.Fill(ds, "t_品種テーブル")

        'ds中のテーブルのコピーを作成
        dt = ds.Tables("t_品種テーブル")

        '行の更新
        'CommandBuilderの作成
        cb = New OleDbCommandBuilder(da)

        ' Before the scan, every product number is assumed to have no stored row.
        For si = 1 To 99
            fNoRow(si) = True
        Next

        '受信データ格納
        '一度も登録されてない値は上書きまたは削除

        For i As Integer = 0 To dt.Rows.Count - 1
            ' The stored product number is used directly as the index into SndPluData and fNoRow.
            si = CInt(dt.Rows(i).Item(2))
            ' Rows whose flag differs from the current function are left untouched.
            If dt.Rows(i)(1) = fsi Then
                If SndPluData(si).Use = False Then
                    ' A stored row whose source entry is unused is marked for deletion; it stays
                    ' in Rows until Update, so the indices stay valid.
                    dt.Rows(i).Delete() '削除
                Else
                    dt.Rows(i)(3) = SndPluData(si).Name
                    dt.Rows(i)(4) = SndPluData(si).Lo
                    dt.Rows(i)(5) = SndPluData(si).Hi
                    dt.Rows(i)(6) = SndPluData(si).Pa
                    dt.Rows(i)(7) = SndPluData(si).Jb
                    dt.Rows(i)(8) = SndPluData(si).Pt
                    dt.Rows(i)(9) = SndPluData(si).Uw
                    ' Marking the number as present stops the add loop below from adding it a
                    ' second time.
                    fNoRow(si) = False '既に応答有を記録。updateを保証
                End If
            Else

            End If
        Next

        '応答が無かった品種は新規追加
        For si = 1 To 99
            ' Used entries with no updated row are appended. A number stored only under the other
            ' flag value gets a second row carrying this flag.
            If SndPluData(si).Use = True And fNoRow(si) = True Then
                dr = dt.NewRow
                dr(0) = ssid
                dr(1) = fsi
                dr(2) = SndPluData(si).No
                dr(3) = SndPluData(si).Name
                dr(4) = SndPluData(si).Lo
                dr(5) = SndPluData(si).Hi
                dr(6) = SndPluData(si).Pa
                dr(7) = SndPluData(si).Jb
                dr(8) = SndPluData(si).Pt
                dr(9) = SndPluData(si).Uw
                dt.Rows.Add(dr)
            End If
        Next

        'DBの更新
        da.Update(ds, "t_品種テーブル")

    End Sub

#End Region

#Region "イベント処理はかり編集"

    '***********************************************************************************************
    '機能：はかり情報編集 マウスクリック処理
    '***********************************************************************************************
    Private Sub DataGridViewScale_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewScale.MouseClick

        Dim ht As DataGridView.HitTestInfo
        ' The click point is tested so that only clicks on a cell, not on headers or empty space,
        ' load a scale into the edit fields.
        ht = DataGridViewScale.HitTest(e.X, e.Y)
        If ht.Type = DataGridViewHitTestType.Cell Then
            ' The ID comes from cell 0, but fn and dp are read by row index, so grid row order
            ' must match SclData index order.
            SclDataEdit.id = CByte(DataGridViewScale.Rows(ht.RowIndex).Cells(0).Value)
            SclDataEdit.fn = SclData(ht.RowIndex).fn
            SclDataEdit.dp = SclData(ht.RowIndex).dp

            ' Setting SelectedIndex raises the combo boxes' change handlers, which copy values
            ' into SclDataEdit and may enable the OK button.
            ComboBoxSetSclId.SelectedIndex = SclDataEdit.id
            ComboBoxSetFunc.SelectedIndex = SclDataEdit.fn
            ComboBoxSetDp.SelectedIndex = SclDataEdit.dp
            ' Disabling OK after all three assignments makes a freshly loaded, unchanged scale
            ' start with the button off.
            ButtonSetOk.Enabled = False
            ' Focus goes to the combo box for the clicked column: 1 function, 2 decimal point,
            ' anything else the scale ID.
            Select Case ht.ColumnIndex
                Case 1
                    ComboBoxSetFunc.Focus()
                Case 2
                    ComboBoxSetDp.Focus()
                Case Else
                    ComboBoxSetSclId.Focus()
            End Select
        End If

    End Sub

    '***********************************************************************************************
    '機能：はかり情報編集処理 コンボボックス はかりID選択処理
    '      前部門処理のはかりID選択操作と異なる。
    '***********************************************************************************************
    Private Sub ComboBoxSetSclId_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSetSclId.SelectedIndexChanged

        If ComboBoxSetSclId.SelectedIndex <> -1 Then
            ' The combo box index is taken as the scale ID, so item order must match SclData
            ' indices.
            SclDataEdit.id = CByte(ComboBoxSetSclId.SelectedIndex)
            SclDataEdit.fn = SclData(SclDataEdit.id).fn
            SclDataEdit.dp = SclData(SclDataEdit.id).dp

            ComboBoxSetFunc.SelectedIndex = SclDataEdit.fn
            ComboBoxSetDp.SelectedIndex = SclDataEdit.dp
            ' Switching scales discards pending edits, so OK starts disabled.
            ButtonSetOk.Enabled = False
        End If

    End Sub

    '***********************************************************************************************
    '機能：はかり情報編集処理　機能運用(コンボボックスの選択）
    '***********************************************************************************************
    Private Sub ComboBoxSetFunc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSetFunc.SelectedIndexChanged
        If ComboBoxSetFunc.SelectedIndex <> -1 Then
            ' The function code is the combo box index, and its display text is kept alongside for
            ' later display.
            SclDataEdit.fn = CByte(ComboBoxSetFunc.SelectedIndex)
            SclDataEdit.fname = ComboBoxSetFunc.Text
            ' OK is enabled only when function or decimal point differs from the stored scale
            ' settings.
            If SclDataEdit.fn = SclData(SclDataEdit.id).fn And SclDataEdit.dp = SclData(SclDataEdit.id).dp Then
                ButtonSetOk.Enabled = False
            Else
                ButtonSetOk.Enabled = True
            End If
        End If

    End Sub

    '***********************************************************************************************
    '機能：はかり情報編集処理　小数点選択（コンボボックスの選択）
    '***********************************************************************************************
    Private Sub ComboBoxSetDp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSetDp.SelectedIndexChanged
        If ComboBoxSetDp.SelectedIndex <> -1 Then
            ' The decimal-point index becomes the digit count used by the "N" formats in
            ' EditUiSet.
            SclDataEdit.dp = CByte(ComboBoxSetDp.SelectedIndex)

            ' The same comparison as the function handler, so either change can enable or disable
            ' OK.
            If SclDataEdit.fn = SclData(SclDataEdit.id).fn And SclDataEdit.dp = SclData(SclDataEdit.id).dp Then
                ButtonSetOk.Enabled = False
            Else
                ButtonSetOk.Enabled = True
            End If
        End If

    End Sub

    '***********************************************************************************************
    '機能：はかり情報編集処理 設定ボタン
    '***********************************************************************************************
    Private Sub ButtonSetOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSetOk.Click

        Dim sid As Byte
        ' Only IDs 0 to 9 are applied below; any other ID does nothing.
        sid = SclDataEdit.id

        Select Case sid
            Case 0 To 9
                ' The staged settings replace the stored entry before they are written out.
                SclData(sid) = SclDataEdit       'はかり情報更新
                'はかり情報更新処理
                fSclIdChange = True
                'はかり情報書き込み
                はかり情報書き込み()
                ' If the edited scale is the one selected on the product tab, fInitUi makes that
                ' tab reset on its next visit.
                If ComboBoxSetSclId.SelectedIndex = ComboBoxListSclId.SelectedIndex Then
                    fInitUi = True
                End If
                ' Clearing the scale selections on the other tabs forces them to be chosen again
                ' with the new settings.
                ComboBoxTargSclId.SelectedIndex = -1
                ComboBoxCpySclId.SelectedIndex = -1
                ComboBoxSendSclId.SelectedIndex = -1
                ButtonSetOk.Enabled = False
                ' fSclIdChange stays True only across the update and write calls above.
                fSclIdChange = False
            Case Else
        End Select

    End Sub

#End Region

#Region "イベント処理 タブ操作"

    '***********************************************************************************************
    '機能：タブ切替処理
    '***********************************************************************************************

    Private Sub TabControl1_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting

        ' Tab changes are cancelled while sending or receiving, and a message explains why.
        If (fSending = True Or fReceive = True) Then
            e.Cancel = True
            MsgText.Text = "通信中はタブ切替できません"
        Else
            MsgText.Text = ""
        End If

    End Sub

    '***********************************************************************************************
    '機能：タブ切替イベント処理（画面表示初期化）
    '***********************************************************************************************
    'タブ変更処理
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The message box is cleared on every tab change, including the cancel message set above.
        MsgText.Clear()
        Select Case TabControl1.SelectedIndex
            Case 0  'はかり編集
            ' The product-edit tab is rebuilt only when fInitUi was set by a scale update, and the
            ' flag is cleared afterwards.
            Case 1  '品種編集
                'タブ画面初期化処理
                If fInitUi = True Then
                    ComboBoxListSclId.SelectedIndex = -1
                    ComboBoxListFunc.SelectedIndex = -1
                    ComboBoxListDp.SelectedIndex = -1
                    DataGridViewList.Columns.Clear()
                    EditUiInit()
                    fInitUi = False
                End If
            Case 2  '品種書込み
            Case 3  '品種読込み
            Case 4  '品種登録
                ' With no receive scale chosen, the grid's current cell is cleared so no row
                ' appears selected.
                If ComboBoxRcvSclId.SelectedIndex = -1 Then
                    DataGridViewRcvScl.CurrentCell = Nothing
                End If
        End Select

    End Sub

#End Region

#Region "イベント処理 品種設定 コンボボックス制御"

    '***********************************************************************************************
    '機能：品種設定処理 コンボボックス はかりID選択処理
    '***********************************************************************************************
    Private Sub ComboBoxListSclId_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxListSclId.SelectedIndexChanged
        Dim lx As Byte

        ' SelectedIndex -1 occurs when the selection is cleared programmatically and is ignored.
        If ComboBoxListSclId.SelectedIndex <> -1 Then
            ' fSclIdChange stays True while the product data for the new scale is loaded and
            ' checked, and is reset afterwards.
            fSclIdChange = True

            '選択したリストインデックスをはかりidにキャスト
            lx = CByte(ComboBoxListSclId.SelectedIndex)
            '選択したはかりidからコンボボックスを初期化
            ComboBoxListFunc.Text = SclData(lx).fname
            ' The decimal-point combo box is set by text, so its items must read as plain digit
            ' counts.
            ComboBoxListDp.Text = CStr(SclData(lx).dp)

            '選択したレコードの唯一のはかりid PluSclDataを初期化
            PluSclData.id = lx
            PluSclData.fn = SclData(lx).fn
            PluSclData.dp = SclData(lx).dp

            '品種情報読み込み
            品種データ読み込み()
            ' The edit check runs after the product data for the new scale has been read.
            EditDataChk()
            fSclIdChange = False
        End If

    End Sub

    '***********************************************************************************************
    '機能：品種設定処理 機能運用(コンボボックスの選択）
    '***********************************************************************************************

    Private Sub ComboBoxListFunc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxListFunc.SelectedIndexChanged

    End Sub

    '***********************************************************************************************
    '機能：品種設定処理　小数点選択（コンボボックスの選択）
    '***********************************************************************************************

    Private Sub ComboBoxListDp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxListDp.SelectedIndexChanged

    End Sub

#End Region

#Region "表示処理 品種設定 UI設定"

    '***********************************************************************************************
    '機能：品種設定処理　表示処理 表示内容を初期化
    '***********************************************************************************************
    Private Sub EditUiInit()
        ' Blanks every caption, unit and input field on the product edit panel; used for function
        ' 0 and when the tab is reset.
        LabelListItemNo.Text = ""
        LabelListItemName.Text = ""
        LabelListItem1.Text = ""
        LabelListItem2.Text = ""
        LabelListItem3.Text = ""
        LabelListItem4.Text = ""
        LabelListItem5.Text = ""
        LabelListItem6.Text = ""
        LabelListUnitName.Text = ""
        LabelListUnit1.Text = ""
        LabelListUnit2.Text = ""
        LabelListUnit3.Text = ""
        LabelListUnit4.Text = ""
        LabelListUnit5.Text = ""
        LabelListUnit6.Text = ""
        TextBoxListNo.Text = ""
        TextBoxListName.Text = ""
        TextBoxListItem1.Text = ""
        TextBoxListItem2.Text = ""
        TextBoxListItem3.Text = ""
        TextBoxListItem4.Text = ""
        TextBoxListItem5.Text = ""
        TextBoxListItem6.Text = ""

    End Sub

    '***********************************************************************************************
    '機能：品種設定処理　表示処理 表示内容を更新
    '***********************************************************************************************
    Private Sub EditUiSet()

        ' kansan holds the tolerance Hi minus Lo shown for FN_KF21.
        Dim kansan As Single
        ' fEditUiChange stays True while the fields are filled from code and is cleared at the
        ' end.
        fEditUiChange = True
        '機能運用:風袋制視制
        If PluSclData.fn <> 0 Then
            'データグリッドビューの列タイトルを変更
            LabelListItemNo.Text = "品番"
            LabelListItemName.Text = "品名"
            LabelListUnitName.Text = "(半角)"

            '入力フィールドに編集用変数の値を代入
            TextBoxListNo.Text = CStr(PluDataEdit.No)
            TextBoxListName.Text = PluDataEdit.Name

            '機能運用:視制とポジティブ機能視制
            If PluSclData.fn <> FN_KF23 Then
                ' For FN_KF21 the first two fields are target and tolerance: Lo 2.50 and Hi 2.55
                ' with dp 2 show 2.50 and 0.05, and field 6 stays empty.
                If PluSclData.fn = FN_KF21 Then
                    kansan = PluDataEdit.Hi - PluDataEdit.Lo
                    LabelListItem1.Text = "目標値"
                    LabelListItem2.Text = "許容値"
                    LabelListItem6.Text = ""
                    LabelListUnit6.Text = ""
                    ' "N" plus the digit count gives fixed decimals with group separators, e.g.
                    ' 1234.5 with dp 2 shows "1,234.50".
                    TextBoxListItem1.Text = PluDataEdit.Lo.ToString("N" & CStr(PluSclData.dp))
                    TextBoxListItem2.Text = kansan.ToString("N" & CStr(PluSclData.dp))
                    TextBoxListItem6.Text = ""
                Else
                    ' For other non-zero functions except FN_KF23, Lo and Hi are shown as lower
                    ' and upper limits, and field 6 shows the unit weight.
                    LabelListItem1.Text = "下限値"
                    LabelListItem2.Text = "上限値"
                    LabelListItem6.Text = "単重"
                    LabelListUnit6.Text = "kg"
                    TextBoxListItem1.Text = PluDataEdit.Lo.ToString("N" & CStr(PluSclData.dp))
                    TextBoxListItem2.Text = PluDataEdit.Hi.ToString("N" & CStr(PluSclData.dp))
                    '単重のみ小数点+1桁
                    TextBoxListItem6.Text = PluDataEdit.Uw.ToString("N" & CStr(PluSclData.dp + 1))
                End If
                ' These three captions and units are shared by both non-FN_KF23 layouts.
                LabelListItem3.Text = "適量前"
                LabelListItem4.Text = "適量直前"
                LabelListItem5.Text = "Ｐ風袋値"

                LabelListUnit1.Text = "kg"
                LabelListUnit2.Text = "kg"
                LabelListUnit3.Text = "kg"
                LabelListUnit4.Text = "目量"
                LabelListUnit5.Text = "kg"


                TextBoxListItem3.Text = PluDataEdit.Pa.ToString("N" & CStr(PluSclData.dp))
                ' The "D" format accepts only integral types, so Jb must stay an integer type.
                TextBoxListItem4.Text = PluDataEdit.Jb.ToString("D")
                TextBoxListItem5.Text = PluDataEdit.Pt.ToString("N" & CStr(PluSclData.dp))
            Else
                LabelListItem1.Text = "単重"
                LabelListItem2.Text = "下限個数"
                LabelListItem3.Text = "上限個数"
                LabelListItem4.Text = "適量前"
                LabelListItem5.Text = "適量直前"
                LabelListItem6.Text = "Ｐ風袋値"

                LabelListUnit1.Text = "kg"
                LabelListUnit2.Text = "個"
                LabelListUnit3.Text = "個"
                LabelListUnit4.Text = "個"
                LabelListUnit5.Text = "個"
                LabelListUnit6.Text = "kg"

                ' FN_KF23 shows the unit weight with one more decimal than dp, e.g. dp 2 gives
                ' three decimals.
                TextBoxListItem1.Text = PluDataEdit.Uw.ToString("N" & CStr(PluSclData.dp + 1))
                ' Lo, Hi and Pa are shown as counts, and CInt rounds halves to even, so 2.5 shows
                ' as 2.
                TextBoxListItem2.Text = CInt(PluDataEdit.Lo).ToString("D")
                TextBoxListItem3.Text = CInt(PluDataEdit.Hi).ToString("D")
                TextBoxListItem4.Text = CInt(PluDataEdit.Pa).ToString("D")
                TextBoxListItem5.Text = PluDataEdit.Jb.ToString("D")
                TextBoxListItem6.Text = PluDataEdit.Pt.ToString("N" & CStr(PluSclData.dp))
            End If
        Else
            ' Function 0 has no product layout, so every field is blanked.
            EditUiInit()
        End If
        fEditUiChange = False

    End Sub

#End Region

End Class
