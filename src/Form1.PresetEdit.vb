' Edits the preset records numbered 1 to 99 and sets up the send tab of the form. PluDataEdit
' holds the record being edited: a grid click or the Read button loads it from PluData, and each
' list text box's TextChanged handler writes one field of it. Which field a box feeds depends on
' PluSclData.fn. After each change, checkPluEdit compares the buffer with the stored PluData entry
' to decide whether the update button shows, and EditDataChk recolours the boxes. Write and Delete
' put the buffer back into PluData. Code that sets box text itself must raise fEditUiChange first,
' or the handlers react to it. The send-tab handlers work out how many records can be sent and
' enable the send button from that.
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.VisualBasic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' 設定値入力チェック
    Private Sub EditDataChk()
        ' True once the record has a valid number and the key quantity is above zero. For FN_KF23
        ' that quantity is Uw; for other modes it is Lo. Until then every value box is shown
        ' greyed (Control) instead of being validated.
        Dim fInpSet As Boolean

        fInpSet = False
        ' 品種No
        If PluDataEdit.No >= 1 And PluDataEdit.No <= 99 Then
            ' FN_KF23 moves the fields one box to the right: Item1 holds Uw and Lo moves to Item2.
            ' So the "is anything entered" test has to read a different field in that mode.
            If PluSclData.fn <> FN_KF23 Then
                If PluDataEdit.Lo > 0 Then
                    fInpSet = True
                End If
            Else
                If PluDataEdit.Uw > 0 Then
                    fInpSet = True
                End If
            End If
        End If
        If fInpSet Then
            ' The name is checked only after a number and key value exist. A failing name turns
            ' the box MistyRose but does not change fInpSet, so the other boxes are still
            ' validated.
            If 品名Chk(PluDataEdit.Name) Then
                TextBoxListName.BackColor = SystemColors.Window
            Else
                TextBoxListName.BackColor = Color.MistyRose
            End If
            TextBoxListItem1.BackColor = SystemColors.Window
            ' Colour codes: Window means the box is usable and valid, MistyRose means the value
            ' breaks a rule, and Control means the box is greyed. A PluSclData.fn value that
            ' matches no case here leaves the Item colours as they were.
            Select Case PluSclData.fn
                Case FN_KF21
                    ' 上限値
                    If PluDataEdit.Hi >= PluDataEdit.Lo Then
                        TextBoxListItem2.BackColor = SystemColors.Window
                    Else
                        TextBoxListItem2.BackColor = Color.MistyRose
                    End If
                    ' 平均値
                    If PluDataEdit.Pa <= PluDataEdit.Lo Then
                        TextBoxListItem3.BackColor = SystemColors.Window
                    Else
                        TextBoxListItem3.BackColor = Color.MistyRose
                    End If
                    TextBoxListItem4.BackColor = SystemColors.Window
                    TextBoxListItem5.BackColor = SystemColors.Window
                    ' FN_KF21 does not use the sixth box (its handler treats it as empty), so the
                    ' box is shown greyed.
                    TextBoxListItem6.BackColor = SystemColors.Control
                Case FN_KF22
                    ' 上限値
                    If PluDataEdit.Hi >= PluDataEdit.Lo Then
                        TextBoxListItem2.BackColor = SystemColors.Window
                    Else
                        TextBoxListItem2.BackColor = Color.MistyRose
                    End If
                    ' 平均値
                    If PluDataEdit.Pa <= PluDataEdit.Lo Then
                        TextBoxListItem3.BackColor = SystemColors.Window
                    Else
                        TextBoxListItem3.BackColor = Color.MistyRose
                    End If
                    TextBoxListItem4.BackColor = SystemColors.Window
                    TextBoxListItem5.BackColor = SystemColors.Window
                    TextBoxListItem6.BackColor = SystemColors.Window
                ' Box mapping in this mode: Item2 is Lo, Item3 is Hi and Item4 is Pa. The two
                ' rules are the same as in the other modes, each checked one box further right.
                Case FN_KF23
                    TextBoxListItem2.BackColor = SystemColors.Window
                    ' 上限値
                    If PluDataEdit.Hi >= PluDataEdit.Lo Then
                        TextBoxListItem3.BackColor = SystemColors.Window
                    Else
                        TextBoxListItem3.BackColor = Color.MistyRose
                    End If
                    ' 個数
                    If PluDataEdit.Pa <= PluDataEdit.Lo Then
                        TextBoxListItem4.BackColor = SystemColors.Window
                    Else
                        TextBoxListItem4.BackColor = Color.MistyRose
                    End If
                    TextBoxListItem5.BackColor = SystemColors.Window
                    TextBoxListItem6.BackColor = SystemColors.Window
            End Select
        Else
            TextBoxListName.BackColor = SystemColors.Control
            ' The number box stays white while the number is in range, even if no value has been
            ' entered yet. This tells the user the slot can be filled.
            If PluDataEdit.No >= 1 And PluDataEdit.No <= 99 Then
                TextBoxListItem1.BackColor = SystemColors.Window
            Else
                TextBoxListItem1.BackColor = SystemColors.Control
            End If
            TextBoxListItem2.BackColor = SystemColors.Control
            TextBoxListItem3.BackColor = SystemColors.Control
            TextBoxListItem4.BackColor = SystemColors.Control
            TextBoxListItem5.BackColor = SystemColors.Control
            TextBoxListItem6.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the name is at most 8 bytes in the system default ANSI encoding and
    ''' every byte is allowed by PermitCodeTable. The table has 256 entries, so any byte value can
    ''' index it.
    ''' </summary>
    Private Function 品名Chk(ByVal strName As String) As Boolean
        ' 使用可能文字テーブル
        Dim PermitCodeTable As Boolean() = _
            {False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, False, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             True, True, True, True, True, True, True, True, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False, _
             False, False, False, False, False, False, False, False}
        Dim CodeTable() As Byte
        Dim cnt As Integer
        Dim c As Byte

        ' The limit counts encoded bytes, not characters. A character that encodes to two bytes
        ' uses two of the 8, so a name the name box accepts as 8 characters can still fail here.
        CodeTable = System.Text.Encoding.Default.GetBytes(strName)
        cnt = 0
        For Each c In CodeTable
            cnt = cnt + 1
            ' The length test runs before the character test on each byte. The 9th byte fails the
            ' check whatever its value.
            If cnt > 8 Then
                ' 文字数オーバー
                Return False
            End If
            If PermitCodeTable(c) = False Then
                ' 使用不可能な文字
                Return False
            End If
        Next

        Return True
    End Function

    Private Sub DataGridViewList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewList.MouseClick
        Dim hti As DataGridView.HitTestInfo
        Dim no As Byte

        ' Only a hit on a data cell loads a record. Clicks on headers or empty grid space are
        ' ignored.
        hti = DataGridViewList.HitTest(e.X, e.Y)
        If hti.Type = DataGridViewHitTestType.Cell Then
            ' Column 0 of each grid row holds the record number. It indexes PluData and becomes
            ' PluEditNo, the number the buffer was last loaded from.
            no = CByte(DataGridViewList.Rows(hti.RowIndex).Cells(0).Value)
            PluDataEdit = PluData(no)
            PluEditNo = no
            ' ボタンの表示切り替え
            ButtonListRead.Visible = False
            ButtonListWrite.Visible = False
            ButtonListDel.Visible = True
            ' UI設定反映
            EditUiSet()
            ' 入力値チェック状態設定
            EditDataChk()

            ' Moves focus to the edit box that matches the clicked column (columns 1 to 7 map to
            ' the name and Item1 to Item6). Any other column, including the number column, focuses
            ' the number box.
            Select Case hti.ColumnIndex
                Case 1
                    TextBoxListName.Focus()
                Case 2
                    TextBoxListItem1.Focus()
                Case 3
                    TextBoxListItem2.Focus()
                Case 4
                    TextBoxListItem3.Focus()
                Case 5
                    TextBoxListItem4.Focus()
                Case 6
                    TextBoxListItem5.Focus()
                Case 7
                    TextBoxListItem6.Focus()
                Case Else
                    TextBoxListNo.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as one field of the buffer differs from the stored record with the same
    ''' number. Fields are compared in a fixed order, and Uw is compared only when the mode is not
    ''' FN_KF21.
    ''' </summary>
    Private Function checkPluEdit() As Boolean
        If PluDataEdit.No = 0 Or PluDataEdit.No > 99 Then
            checkPluEdit = False
        End If
        If PluDataEdit.Name <> PluData(PluDataEdit.No).Name Then
            Return True
        ElseIf PluDataEdit.Lo <> PluData(PluDataEdit.No).Lo Then
            Return True
        ElseIf PluDataEdit.Hi <> PluData(PluDataEdit.No).Hi Then
            Return True
        ElseIf PluDataEdit.Pa <> PluData(PluDataEdit.No).Pa Then
            Return True
        ElseIf PluDataEdit.Jb <> PluData(PluDataEdit.No).Jb Then
            Return True
        ElseIf PluDataEdit.Pt <> PluData(PluDataEdit.No).Pt Then
            Return True
        Else
            If PluSclData.fn <> FN_KF21 Then
                If PluDataEdit.Uw <> PluData(PluDataEdit.No).Uw Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Runs when the number box changes. It parses the number, decides which of Read, Write and
    ''' Delete apply to that slot, and then stores the number in the buffer.
    ''' </summary>
    Private Sub TextBoxListNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListNo.TextChanged
        Dim no As Byte
        Dim wk As Long

        If fEditUiChange Then
            Exit Sub
        End If

        If IsNumeric(TextBoxListNo.Text) Then
            ' When no mode is set (fn = 0), any text counts as no number, so all buttons are
            ' hidden.
            If PluSclData.fn = 0 Then
                wk = 0
            Else
                wk = CLng(TextBoxListNo.Text)
            End If
        Else
            wk = 0
        End If
        ' Only 1 to 99 is accepted. For example, "150" or "0" sets no to 0 and hides all three
        ' buttons.
        If wk > 0 And wk < 100 Then
            no = wk
            If PluData(no).Use Then
                ' 入力された品種Noのデータはプリセット登録済み
                PluDataEdit.Use = True
                ' The typed number is the record already loaded into the buffer. Update is offered
                ' only if the buffer has been changed.
                If no = PluEditNo Then
                    ButtonListRead.Visible = False
                    If checkPluEdit() Then
                        ButtonListWrite.Text = "更新登録"
                        ButtonListWrite.Visible = True
                    Else
                        ButtonListWrite.Visible = False
                    End If
                Else
                    ' The slot belongs to a different stored record. Read would load it, and Write
                    ' would overwrite it with the current buffer contents.
                    ButtonListRead.Visible = True
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                End If
                ButtonListDel.Visible = True
            Else
                ' 入力された品種Noにはプリセットデータなし
                PluDataEdit.Use = False
                ButtonListRead.Visible = False
                ButtonListDel.Visible = False
                ButtonListWrite.Text = "新規登録"
                ButtonListWrite.Visible = True
            End If
        Else
            no = 0
            ButtonListRead.Visible = False
            ButtonListDel.Visible = False
            ButtonListWrite.Visible = False
        End If
        ' The number is stored only after the button logic. So the checkPluEdit call above still
        ' compares against the number the buffer held before this change.
        PluDataEdit.No = no
        ' 入力チェック
        EditDataChk()
    End Sub

    ''' <summary>
    ''' Selects the grid row whose column 0 equals no. It scrolls that row to the top only when it
    ''' is off-screen, and stops there.
    ''' </summary>
    Private Sub 品名リストSelect(ByVal no As Byte)
        Dim i As Integer

        DataGridViewList.Focus()
        ' Clearing the current cell removes the old selection and cursor before the matching row
        ' is selected.
        DataGridViewList.CurrentCell = Nothing
        For i = 0 To DataGridViewList.Rows.Count - 1
            If DataGridViewList.Item(0, i).Value = no Then
                DataGridViewList.Item(0, i).Selected = True
                If Not DataGridViewList.Item(0, i).Displayed() Then
                    DataGridViewList.FirstDisplayedScrollingRowIndex = i
                    Exit Sub
                End If
            End If
        Next
    End Sub

    Private Sub TextBoxListName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListName.TextChanged
        Dim len As Integer
        Dim str As String

        If fEditUiChange Then
            Exit Sub
        End If

        str = TextBoxListName.Text
        len = str.Length
        ' Limits the name to 8 characters, for example "ABCDEFGHI" becomes "ABCDEFGH". Setting
        ' Text raises this handler again with the cut text, and the caret is put back at the end
        ' so typing continues naturally.
        If len > 8 Then
            len = 8
            TextBoxListName.Text = str.Substring(0, len)
            TextBoxListName.SelectionStart = TextBoxListName.TextLength
        End If
        PluDataEdit.Name = str.Substring(0, len)

        ' Write visibility is changed here only for stored records. For an empty slot the "新規登録"
        ' button set by the number handler stays as it is.
        If PluData(PluDataEdit.No).Use Then
            If checkPluEdit() Then
                ButtonListWrite.Text = "更新登録"
                ButtonListWrite.Visible = True
            Else
                ButtonListWrite.Visible = False
            End If
        End If
        ' 入力チェック
        EditDataChk()
    End Sub

    Private Sub TextBoxListItem1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListItem1.TextChanged
        If fEditUiChange Then
            Exit Sub
        End If

        ' Text that is not numeric, or no mode being set, counts as empty. The field this box
        ' feeds is reset to its default value, and the buttons are left unchanged.
        If Not IsNumeric(TextBoxListItem1.Text) Or PluSclData.fn = 0 Then
            ' 未入力
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Lo = Nothing
            Else
                PluDataEdit.Uw = Nothing
            End If
            EditDataChk()
        Else
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Lo = TextBoxListItem1.Text
                ' In FN_KF21, Hi is kept as Lo plus the offset in Item2. Changing Lo must
                ' therefore recompute Hi: Lo=500 with offset "20" gives Hi=520.
                If PluSclData.fn = FN_KF21 Then
                    If IsNumeric(TextBoxListItem2.Text) Then
                        PluDataEdit.Hi = PluDataEdit.Lo + CSng(TextBoxListItem2.Text)
                    End If
                Else
                End If
            Else
                ' In FN_KF23 the first box feeds Uw instead of Lo.
                PluDataEdit.Uw = TextBoxListItem1.Text
            End If
            If PluData(PluDataEdit.No).Use Then
                If checkPluEdit() Then
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                Else
                    ButtonListWrite.Visible = False
                End If
            End If
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    Private Sub TextBoxListItem2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListItem2.TextChanged
        If fEditUiChange Then
            Exit Sub
        End If

        If Not IsNumeric(TextBoxListItem2.Text) Or PluSclData.fn = 0 Then
            ' 未入力
            If PluSclData.fn <> FN_KF23 Then
                ' Both branches clear Hi, so in FN_KF21 the offset and the computed limit are
                ' cleared together.
                If PluSclData.fn = FN_KF21 Then
                    PluDataEdit.Hi = Nothing
                Else
                    PluDataEdit.Hi = Nothing
                End If
            Else
                PluDataEdit.Lo = Nothing
            End If
            ' 入力チェック
            EditDataChk()
        Else
            If PluSclData.fn <> FN_KF23 Then
                If PluSclData.fn = FN_KF21 Then
                    ' FN_KF21 stores Lo plus the entered offset. FN_KF22 stores the entered value
                    ' directly as Hi.
                    PluDataEdit.Hi = PluDataEdit.Lo + CSng(TextBoxListItem2.Text)
                Else
                    PluDataEdit.Hi = TextBoxListItem2.Text
                End If
            Else
                ' CInt rounds to an integer using banker's rounding, so "2.5" becomes 2 and "3.5"
                ' becomes 4 in Lo.
                PluDataEdit.Lo = CInt(TextBoxListItem2.Text)
            End If
            If PluData(PluDataEdit.No).Use Then
                If checkPluEdit() Then
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                Else
                    ButtonListWrite.Visible = False
                End If
            End If
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    Private Sub TextBoxListItem3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListItem3.TextChanged
        If fEditUiChange Then
            Exit Sub
        End If

        If Not IsNumeric(TextBoxListItem3.Text) Or PluSclData.fn = 0 Then
            ' 未入力
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Pa = Nothing
            Else
                PluDataEdit.Hi = Nothing
            End If
            EditDataChk()
        Else
            ' The third box is Pa in FN_KF21 and FN_KF22, and the rounded integer Hi in FN_KF23.
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Pa = TextBoxListItem3.Text
            Else
                PluDataEdit.Hi = CInt(TextBoxListItem3.Text)
            End If
            If PluData(PluDataEdit.No).Use Then
                If checkPluEdit() Then
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                Else
                    ButtonListWrite.Visible = False
                End If
            End If
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    Private Sub TextBoxListItem4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListItem4.TextChanged
        Dim wk As Long

        If fEditUiChange Then
            Exit Sub
        End If

        If Not IsNumeric(TextBoxListItem4.Text) Or PluSclData.fn = 0 Then
            ' 未入力
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Jb = Nothing
            Else
                PluDataEdit.Pa = Nothing
            End If
            ' 入力チェック
            EditDataChk()
        Else
            wk = CLng(TextBoxListItem4.Text)
            If PluSclData.fn <> FN_KF23 Then
                ' Jb must fit in 0 to 255. A value outside that range puts the previous value back
                ' in the box and moves the caret to its end. That assignment raises this handler
                ' again with the old, valid text.
                If wk >= 0 And wk <= 255 Then
                    PluDataEdit.Jb = wk
                Else
                    TextBoxListItem4.Text = PluDataEdit.Jb
                    TextBoxListItem4.Select(TextBoxListItem4.TextLength, 0)
                End If
            Else
                ' In FN_KF23 this box is Pa and accepts 0 to 9999. Entering 10000 restores the
                ' previous Pa.
                If wk >= 0 And wk < 10000 Then      '個数00000-9999
                    PluDataEdit.Pa = wk
                Else
                    TextBoxListItem4.Text = PluDataEdit.Pa
                    TextBoxListItem4.Select(TextBoxListItem4.TextLength, 0)
                End If
            End If
            If PluData(PluDataEdit.No).Use Then
                If checkPluEdit() Then
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                Else
                    ButtonListWrite.Visible = False
                End If
            End If
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    Private Sub TextBoxListItem5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListItem5.TextChanged
        Dim wk As Long

        If fEditUiChange Then
            Exit Sub
        End If

        If Not IsNumeric(TextBoxListItem5.Text) Or PluSclData.fn = 0 Then
            ' 未入力
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Pt = Nothing
            Else
                PluDataEdit.Jb = Nothing
            End If
            ' 入力チェック
            EditDataChk()
        Else
            ' The fifth box is Pt in FN_KF21 and FN_KF22. In FN_KF23 it is Jb, with the same 0 to
            ' 255 limit and restore behaviour as the fourth box.
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Pt = TextBoxListItem5.Text
            Else
                wk = CLng(TextBoxListItem5.Text)
                If wk >= 0 And wk <= 255 Then
                    PluDataEdit.Jb = wk
                Else
                    TextBoxListItem5.Text = PluDataEdit.Jb
                    TextBoxListItem5.Select(TextBoxListItem5.TextLength, 0)
                End If
            End If
            If PluData(PluDataEdit.No).Use Then
                If checkPluEdit() Then
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                Else
                    ButtonListWrite.Visible = False
                End If
            End If
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    Private Sub TextBoxListItem6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxListItem6.TextChanged
        If fEditUiChange Then
            Exit Sub
        End If

        ' FN_KF21 always treats this box as empty and resets no field. FN_KF22 uses it for Uw, and
        ' FN_KF23 uses it for Pt.
        If Not IsNumeric(TextBoxListItem6.Text) Or PluSclData.fn = 0 Or PluSclData.fn = FN_KF21 Then
            ' 未入力
            If PluSclData.fn = FN_KF22 Then
                PluDataEdit.Uw = Nothing
            ElseIf PluSclData.fn = FN_KF23 Then
                PluDataEdit.Pt = Nothing
            End If
            EditDataChk()
        Else
            If PluSclData.fn <> FN_KF23 Then
                PluDataEdit.Uw = TextBoxListItem6.Text
            Else
                PluDataEdit.Pt = TextBoxListItem6.Text
            End If
            If PluData(PluDataEdit.No).Use Then
                If checkPluEdit() Then
                    ButtonListWrite.Text = "更新登録"
                    ButtonListWrite.Visible = True
                Else
                    ButtonListWrite.Visible = False
                End If
            End If
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored record for the number typed in the number box into the buffer, replacing
    ''' any unsaved edits. It then marks that number as loaded, refreshes the boxes and colours, and
    ''' brings the row into view in the grid.
    ''' </summary>
    Private Sub ButtonListRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonListRead.Click
        Dim no As Byte

        no = PluDataEdit.No
        PluDataEdit = PluData(no)
        PluEditNo = no
        ' ボタンの表示切り替え
        ButtonListRead.Visible = False
        ButtonListWrite.Visible = False
        ButtonListDel.Visible = True
        ' UI設定反映
        EditUiSet()
        ' 入力値チェック状態設定
        EditDataChk()
        ' 品種編集データ読込の時リストをスクロールしカーソルを合わせる
        品名リストSelect(no)
    End Sub

    Private Sub ButtonListDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonListDel.Click
        Dim no As Byte

        no = PluDataEdit.No
        If no > 0 And no < 100 Then
            ' Must be set before the boxes are cleared below. Otherwise each cleared box would run
            ' its TextChanged handler and change the buffer and buttons while they are being
            ' reset.
            fEditUiChange = True
            ' UI値変更による変更判定を抑制（ButtonListReadが有効にならないように）
            品種データ1件削除()
            PluEditNo = 0             ' 更新.編集対象の品種番号
            With PluDataEdit
                ' 編集中の品種データを初期化
                .Use = False
                ' The number is kept, so the cleared buffer still points at the same slot. Because
                ' Use is False, Write is offered as a new registration.
                .No = no
                .Name = ""
                .Lo = 0
                .Hi = 0
                .Pa = 0
                .Jb = 0
                .Pt = 0
                .Uw = 0
            End With
            ' 削除した品種データを初期化
            PluData(no) = PluDataEdit
            TextBoxListName.Text = ""
            TextBoxListItem1.Text = ""
            TextBoxListItem2.Text = ""
            TextBoxListItem3.Text = ""
            TextBoxListItem4.Text = ""
            TextBoxListItem5.Text = ""
            TextBoxListItem6.Text = ""
            ' ボタンの表示切り替え
            ButtonListRead.Visible = False
            ButtonListDel.Visible = False
            ButtonListWrite.Text = "新規登録"
            ButtonListWrite.Visible = True
            ' Cleared again before EditDataChk. Since Lo and Uw are now 0, the name and value
            ' boxes are greyed and only the number box stays white.
            fEditUiChange = False
            ' 入力チェック
            EditDataChk()
        End If
    End Sub

    ''' <summary>
    ''' Saves the buffer to the slot given by its number. Use is set to True before the buffer is
    ''' copied into PluData, so the stored entry counts as registered.
    ''' </summary>
    Private Sub ButtonListWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonListWrite.Click
        Dim no As Byte

        no = PluDataEdit.No
        If no > 0 And no < 100 Then
            品種データ書き込み()
            PluDataEdit.Use = True
            PluData(no) = PluDataEdit
            PluEditNo = no
            ' ボタンの表示切り替え
            ButtonListRead.Visible = False
            ButtonListWrite.Visible = False
            ButtonListDel.Visible = True
            ' UI設定反映
            EditUiSet()
            ' データ書き込み後、リストをスクロールしカーソルを合わせる
            品名リストSelect(no)
        End If
    End Sub

    ''' <summary>
    ''' The selected list index is used as the scale id. The scale's name and dp are shown and
    ''' copied into SndSclData, and then the records to send for that scale are loaded.
    ''' </summary>
    Private Sub ComboBoxSendSclId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSendSclId.SelectedIndexChanged
        Dim id As Byte
        Dim pdcnt As Integer

        If ComboBoxSendSclId.SelectedIndex <> -1 Then
            id = ComboBoxSendSclId.SelectedIndex
            TextBoxSendFunc.Text = SclData(id).fname
            TextBoxSendDp.Text = SclData(id).dp
            SndSclData.id = id
            SndSclData.fn = SclData(id).fn
            SndSclData.dp = SclData(id).dp
            品種データ読み込み送信用(id)
            If Not CheckBoxSendSpc.Checked Then
                ' SndPluDataCnt is read after the load call above. When CheckBoxSendSpc is
                ' checked, the maximum shown is fixed at 99 instead.
                pdcnt = SndPluDataCnt
            Else
                pdcnt = 99
            End If
            TextBoxSendMax.Text = pdcnt
            ' Sending is allowed when the all-scales option is on or there is at least one record.
            ' For example, a scale with 0 records and both boxes unchecked disables the send
            ' button.
            If CheckBoxSendAllScl.Checked Or pdcnt > 0 Then
                ButtonPluSend.Enabled = True
            Else
                ButtonPluSend.Enabled = False
            End If
            ' With no scale selected, every send field is cleared and the send button is disabled.
            TextBoxSendNo.Text = ""
        Else
            TextBoxSendFunc.Clear()
            TextBoxSendDp.Clear()
            TextBoxSendMax.Clear()
            TextBoxSendNo.Clear()
            ButtonPluSend.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the maximum and the send button state for the current scale without loading its
    ''' records again. SndPluDataCnt from the last scale selection is used.
    ''' </summary>
    Private Sub CheckBoxSendSpc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSendSpc.CheckedChanged
        Dim pdcnt As Integer

        If ComboBoxSendSclId.SelectedIndex <> -1 Then
            If Not CheckBoxSendSpc.Checked Then
                pdcnt = SndPluDataCnt
            Else
                pdcnt = 99
            End If
            TextBoxSendMax.Text = pdcnt
            If CheckBoxSendAllScl.Checked Or pdcnt > 0 Then
                ButtonPluSend.Enabled = True
            Else
                ButtonPluSend.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' When checked, sending is enabled even with no scale selected. When unchecked, the count
    ''' rules of the scale selection are applied again, without updating the maximum box.
    ''' </summary>
    Private Sub CheckBoxSendAllScl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSendAllScl.CheckedChanged
        Dim pdcnt As Integer

        If CheckBoxSendAllScl.Checked Then
            ButtonPluSend.Enabled = True
        Else
            If ComboBoxSendSclId.SelectedIndex <> -1 Then
                If Not CheckBoxSendSpc.Checked Then
                    pdcnt = SndPluDataCnt
                Else
                    pdcnt = 99
                End If
                If pdcnt > 0 Then
                    ButtonPluSend.Enabled = True
                Else
                    ButtonPluSend.Enabled = False
                End If
            Else
                ButtonPluSend.Enabled = False
            End If
        End If
    End Sub

    Private Sub ButtonSendLogClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendLogClr.Click
        TextBoxSendLog.Clear()
    End Sub

    ''' <summary>
    ''' Adds str to the end of the log without adding a line break, so callers must include their
    ''' own. The caret is moved to the end and scrolled into view so the newest text stays visible.
    ''' </summary>
    Private Sub SendLogAddStr(ByVal str As String)
        TextBoxSendLog.Text += str
        TextBoxSendLog.SelectionStart = TextBoxSendLog.TextLength
        TextBoxSendLog.Focus()
        TextBoxSendLog.ScrollToCaret()
    End Sub

End Class
