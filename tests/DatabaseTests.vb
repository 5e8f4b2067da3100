''' <summary> The database jobs of the はかり設定, 品種データ and 全体操作 tabs. </summary>
Public Class DatabaseTests
    Inherits FormTest

    ''' <summary> A first start makes the database; the test's own scales and presets go in before the next start. </summary>
    Public Sub New()
        ' xUnit builds a new instance for each test, so every test begins from a database made by
        ' a first start. The form from that start is disposed, so the test's SetScale and
        ' AddPreset rows are in place before the form it starts itself loads.
        Fresh()
        StartForm().Dispose()
    End Sub

    <Fact>
    Public Sub ScaleSettingsAreEditedAndStored()
        f = StartForm()
        ' Scale 3 is chosen on the list tab first, so the test can later see that choice cleared.
        f.ComboBoxListSclId.SelectedIndex = 3
        f.TabControl1.SelectedTab = f.TabPage1
        ' Column 1 of grid row 3 is clicked, and the click fills the three set combos from that
        ' row. Shown puts the header at index 0, so the same row is read back below as
        ' Shown(...)(4).
        ClickCell(f.DataGridViewScale, 1, 3)
        Assert.Equal({3, 0, 3}, {f.ComboBoxSetSclId.SelectedIndex, f.ComboBoxSetFunc.SelectedIndex, f.ComboBoxSetDp.SelectedIndex})
        Assert.False(f.ButtonSetOk.Enabled)

        ' OK stays disabled while the function is index 0, as the click left it, and index 2
        ' enables it.
        f.ComboBoxSetFunc.SelectedIndex = 2
        Assert.True(f.ButtonSetOk.Enabled)
        f.ComboBoxSetFunc.SelectedIndex = 0
        Assert.False(f.ButtonSetOk.Enabled)
        f.ComboBoxSetFunc.SelectedIndex = 2
        f.ComboBoxSetDp.SelectedIndex = 1
        f.ButtonSetOk.PerformClick()

        ' Function index 2 is shown as チェッカ and the decimals as the plain number, so scale 3 reads
        ' 3|チェッカ|1.
        Assert.Equal("3|チェッカ|1", Shown(f.DataGridViewScale)(4))
        Assert.Equal(1, Query("SELECT * FROM はかり設定 WHERE はかりID = @p0 AND 機能 = @p1 AND 小数点以下 = @p2", 3, 2, 1).Count)
        ' By the time the list tab is shown again, its earlier choice of scale 3 is gone.
        f.TabControl1.SelectedTab = f.TabPage2
        Assert.Equal(-1, f.ComboBoxListSclId.SelectedIndex)
        f.Dispose()

        ' A new form shows the stored row, so the grid is filled from the database at load.
        f = StartForm()
        Assert.Equal("3|チェッカ|1", Shown(f.DataGridViewScale)(4))
    End Sub

    <Fact>
    Public Sub ChoosingAScaleListsItsPresetsInItsFunctionsColumns()
        ' Presets take scale, count mode, number, name, Lo, Hi, Pa, Jb, Pt and Uw. Scale 1 is 定量
        ' with two decimals, and scale 5 is 計数 with one.
        SetScale(1, 1, 2)
        AddPreset(1, False, 2, "ABC", 100, 105, 90, 3, 1.5, 0)
        AddPreset(1, False, 1, "XYZ", 10, 10.25, 9, 0, 0, 0)
        SetScale(5, 3, 1)
        AddPreset(5, True, 4, "CNT", 10, 20, 8, 1, 0.5, 0.25)
        f = StartForm()

        f.ComboBoxListSclId.SelectedIndex = 1
        Assert.Equal({"定量", "2"}, {f.ComboBoxListFunc.Text, f.ComboBoxListDp.Text})
        ' A 定量 scale shows Lo as 目標値 and Hi less Lo as 許容値: ABC gives 105 − 100 = 5.00 and XYZ
        ' gives 10.25 − 10 = 0.25. Rows come in number order, so XYZ (1) precedes ABC (2) though
        ' it was added later.
        Assert.Equal({"品種番号|品名|目標値|許容値|適量前|適量直前|Ｐ風袋値",
                      "1|XYZ|10.00|0.25|9.00|0|0.00",
                      "2|ABC|100.00|5.00|90.00|3|1.50"}, Shown(f.DataGridViewList))
        Assert.Equal("2", f.TextBoxListCnt.Text)

        f.ComboBoxListSclId.SelectedIndex = 5
        ' A 計数 scale shows Uw as 単重 and Lo and Hi as the count limits, so CNT reads 0.25, 10 and
        ' 20, with Ｐ風袋値 0.5 to one decimal.
        Assert.Equal({"品種番号|品名|単重|下限個数|上限個数|適量前|適量直前|Ｐ風袋値",
                      "4|CNT|0.25|10|20|8|1|0.5"}, Shown(f.DataGridViewList))

        ' Scale 0 is left as the first start made it, and the list then has no columns, a count of
        ' 0 and the unused message.
        f.ComboBoxListSclId.SelectedIndex = 0
        Assert.Empty(f.DataGridViewList.Columns)
        Assert.Equal({"0", "未使用です"}, {f.TextBoxListCnt.Text, f.MsgText.Text})
    End Sub

    <Fact>
    Public Sub APresetIsRegisteredReadAndUpdated()
        SetScale(2, 2, 1)
        AddPreset(2, False, 8, "OLD", 5, 6, 4, 0, 0, 0.5)
        f = StartForm()
        f.ComboBoxListSclId.SelectedIndex = 2

        ' A number not yet stored turns the write button into 新規登録.
        f.TextBoxListNo.Text = "7"
        Assert.Equal("新規登録", f.ButtonListWrite.Text)
        Assert.True(f.ButtonListWrite.Visible)
        f.TextBoxListName.Text = "ABC"
        ' On this チェッカ scale, items 1 to 3 are Lo, Hi and Pa. Hi 9 under Lo 10.5 together with Pa
        ' 11 marks both boxes, and 11 and 9 clear both.
        f.TextBoxListItem1.Text = "10.5"
        f.TextBoxListItem2.Text = "9"
        f.TextBoxListItem3.Text = "11"
        Assert.Equal({Color.MistyRose, Color.MistyRose}, {f.TextBoxListItem2.BackColor, f.TextBoxListItem3.BackColor})
        f.TextBoxListItem2.Text = "11"
        f.TextBoxListItem3.Text = "9"
        f.TextBoxListItem4.Text = "2"
        f.TextBoxListItem5.Text = "0.5"
        f.TextBoxListItem6.Text = "0.25"
        Assert.Equal({SystemColors.Window, SystemColors.Window}, {f.TextBoxListItem2.BackColor, f.TextBoxListItem3.BackColor})
        f.ButtonListWrite.PerformClick()

        Assert.Equal({"False 7 ABC 10.5 11 9 2 0.5 0.25", "False 8 OLD 5 6 4 0 0 0.5"}, Presets(2))
        Assert.Equal("7|ABC|10.5|11.0|9.0|2|0.5|0.25", Shown(f.DataGridViewList)(2))
        Assert.Equal("2", f.TextBoxListCnt.Text)

        ' A stored number shows the read button instead. After reading, the write button stays
        ' hidden until a box is changed, and then it reads 更新登録.
        f.TextBoxListNo.Text = "8"
        Assert.True(f.ButtonListRead.Visible)
        f.ButtonListRead.PerformClick()
        Assert.Equal({"OLD", "5.0", "6.0"}, {f.TextBoxListName.Text, f.TextBoxListItem1.Text, f.TextBoxListItem2.Text})
        Assert.False(f.ButtonListWrite.Visible)
        f.TextBoxListItem2.Text = "7"
        Assert.Equal("更新登録", f.ButtonListWrite.Text)
        f.ButtonListWrite.PerformClick()
        Assert.Equal("False 8 OLD 5 7 4 0 0 0.5", Presets(2)(1))
        Assert.Equal("8|OLD|5.0|7.0|4.0|0|0.0|0.50", Shown(f.DataGridViewList)(1))

        ' Clicking grid row 1 loads preset 7 into the boxes, just as reading it by number does.
        ClickCell(f.DataGridViewList, 1, 1)
        Assert.Equal({"7", "ABC", "10.5"}, {f.TextBoxListNo.Text, f.TextBoxListName.Text, f.TextBoxListItem1.Text})
    End Sub

    <Fact>
    Public Sub APresetIsDeleted()
        SetScale(2, 2, 1)
        AddPreset(2, False, 7, "A", 1, 2, 0, 0, 0, 0)
        AddPreset(2, False, 8, "B", 1, 2, 0, 0, 0, 0)
        f = StartForm()
        f.ComboBoxListSclId.SelectedIndex = 2

        ' Row 0 is preset 7, so deleting it leaves only 8. Shown then holds the header and one
        ' row, hence length 2.
        ClickCell(f.DataGridViewList, 0, 0)
        f.ButtonListDel.PerformClick()

        Assert.Equal({"False 8 B 1 2 0 0 0 0"}, Presets(2))
        Assert.Equal(2, Shown(f.DataGridViewList).Length)
        Assert.Equal("1", f.TextBoxListCnt.Text)
    End Sub

    <Fact>
    Public Sub ClearDeletesAScalesPresetsOnceConfirmed()
        SetScale(6, 1, 0)
        AddPreset(6, False, 1, "A", 1, 2, 0, 0, 0, 0)
        f = StartForm()
        f.TabControl1.SelectedTab = f.TabPage3
        f.ComboBoxTargSclId.SelectedIndex = 6

        ' WhenModal answers the confirmation dialog that the click opens, and Cancel must leave
        ' the preset in place.
        WhenModal(Sub(d) d.DialogResult = DialogResult.Cancel)
        f.ButtonTargClr.PerformClick()
        Assert.Single(Presets(6))

        WhenModal(Sub(d) d.DialogResult = DialogResult.OK)
        f.ButtonTargClr.PerformClick()
        Assert.Empty(Presets(6))
        ' A clear adds one log line ending in vbCrLf and resets the target choice to none.
        Assert.Equal("はかりID:6 の品種を消去しました" & vbCrLf, f.TextBoxClrCpyLog.Text)
        Assert.Equal(-1, f.ComboBoxTargSclId.SelectedIndex)
        f.ButtonClrCpyLogClr.PerformClick()
        Assert.Equal("", f.TextBoxClrCpyLog.Text)
    End Sub

    <Fact>
    Public Sub CopyGivesTheDestinationTheSourcesSettingsAndPresets()
        SetScale(1, 2, 2)
        AddPreset(1, False, 1, "S1", 1, 2, 0, 0, 0, 0.5)
        AddPreset(1, False, 2, "S2", 3, 4, 0, 0, 0, 0)
        ' Destination 4 holds D2 and D3, and neither remains after the copy, so the copy replaces
        ' all of the destination's presets rather than merging by number.
        AddPreset(4, False, 2, "D2", 9, 9, 9, 9, 9, 9)
        AddPreset(4, False, 3, "D3", 9, 9, 9, 9, 9, 9)
        f = StartForm()
        f.TabControl1.SelectedTab = f.TabPage3
        f.RadioButtonCopy.Checked = True
        f.ComboBoxTargSclId.SelectedIndex = 1
        f.ComboBoxCpySclId.SelectedIndex = 4

        WhenModal(Sub(d) d.DialogResult = DialogResult.Cancel)
        f.ButtonTargCopy.PerformClick()
        Assert.Equal(2, Presets(4).Length)

        WhenModal(Sub(d) d.DialogResult = DialogResult.OK)
        f.ButtonTargCopy.PerformClick()
        Assert.Equal({"False 1 S1 1 2 0 0 0 0.5", "False 2 S2 3 4 0 0 0 0"}, Presets(4))
        Assert.Equal(1, Query("SELECT * FROM はかり設定 WHERE はかりID = @p0 AND 機能 = @p1 AND 小数点以下 = @p2", 4, 2, 2).Count)
        Assert.Equal({"チェッカ", "2", "2"}, {f.TextBoxCpyFunc.Text, f.TextBoxCpyDp.Text, f.TextBoxCpyCnt.Text})
        Assert.Equal("はかりID:1 → 4 へ、はかり設定、品種をコピーしました" & vbCrLf, f.TextBoxClrCpyLog.Text)
        Assert.Equal("4|チェッカ|2", Shown(f.DataGridViewScale)(5))
    End Sub

    <Fact>
    Public Sub WeightAndCountPresetsUnderOneNumberStayApart()
        ' Scale 4 is a チェッカ scale holding a weight preset W and a count preset C under the same
        ' number 1.
        SetScale(4, 2, 0)
        AddPreset(4, False, 1, "W", 1, 2, 0, 0, 0, 0)
        AddPreset(4, True, 1, "C", 5, 6, 0, 0, 0, 1)
        f = StartForm()

        f.ComboBoxListSclId.SelectedIndex = 4
        ' Only the weight preset is listed and counted here, and the write and delete below touch
        ' only it, leaving C as stored.
        Assert.Equal({"1", "1|W|1|2|0|0|0|0.0"}, {f.TextBoxListCnt.Text, Shown(f.DataGridViewList)(1)})
        ClickCell(f.DataGridViewList, 1, 0)
        f.TextBoxListItem1.Text = "0.5"
        f.ButtonListWrite.PerformClick()
        Assert.Equal({"False 1 W 0.5 2 0 0 0 0", "True 1 C 5 6 0 0 0 1"}, Presets(4))
        f.ButtonListDel.PerformClick()
        Assert.Equal({"True 1 C 5 6 0 0 0 1"}, Presets(4))

        ' W2 is stored straight into the database. Clearing scale 4 removes it but still keeps the
        ' count preset C.
        AddPreset(4, False, 2, "W2", 1, 2, 0, 0, 0, 0)
        f.TabControl1.SelectedTab = f.TabPage3
        f.ComboBoxTargSclId.SelectedIndex = 4
        WhenModal(Sub(d) d.DialogResult = DialogResult.OK)
        f.ButtonTargClr.PerformClick()
        Assert.Equal({"True 1 C 5 6 0 0 0 1"}, Presets(4))
    End Sub

    <Fact>
    Public Sub TheNameCheckTakesEightSingleByteCharacters()
        ' The stored name ABCDEFGHI has nine characters, one more than the check accepts.
        SetScale(1, 1, 0)
        AddPreset(1, False, 2, "ABCDEFGHI", 1, 2, 0, 0, 0, 0)
        f = StartForm()
        f.ComboBoxListSclId.SelectedIndex = 1
        ' A number and item 1 are filled first, because with item 1 empty the name box shows the
        ' Control colour instead of the check's colours.
        f.TextBoxListNo.Text = "1"
        f.TextBoxListItem1.Text = "10"

        Dim colour = Function(name As String)
                         f.TextBoxListName.Text = name
                         Return f.TextBoxListName.BackColor
                     End Function
        ' Eight half-width katakana pass, being single-byte, while a comma or a full-width あ marks
        ' the box.
        Assert.Equal(SystemColors.Window, colour("ｱｲｳｴｵｶｷｸ"))
        Assert.Equal(Color.MistyRose, colour("AB,C"))
        Assert.Equal(Color.MistyRose, colour("あ"))
        ' Loading the nine-character name from the grid marks the box as well.
        ClickCell(f.DataGridViewList, 1, 0)
        Assert.Equal(Color.MistyRose, f.TextBoxListName.BackColor)
    End Sub

    <Fact>
    Public Sub TheToleranceOfAFixedWeightPresetIsKeptAsUpperLessLower()
        SetScale(1, 1, 1)
        f = StartForm()
        f.ComboBoxListSclId.SelectedIndex = 1
        f.TextBoxListNo.Text = "3"
        f.TextBoxListItem1.Text = "100"
        f.TextBoxListItem2.Text = "5"
        ' Item 2 is entered as a tolerance and stored as Hi = Lo + tolerance, so 100 and 5 are
        ' kept as 100 and 105, then shown and loaded back as 5.0. The empty name is stored empty,
        ' hence the double space.
        f.ButtonListWrite.PerformClick()

        Assert.Equal({"False 3  100 105 0 0 0 0"}, Presets(1))
        Assert.Equal("3||100.0|5.0|0.0|0|0.0", Shown(f.DataGridViewList)(1))
        ClickCell(f.DataGridViewList, 0, 0)
        Assert.Equal({"100.0", "5.0"}, {f.TextBoxListItem1.Text, f.TextBoxListItem2.Text})
    End Sub

    <Fact>
    Public Sub AnEmptiedOrNegativeEntryIsNeitherShownValidNorStored()
        ' Scale 2 is a チェッカ scale with one decimal, and scale 5 a 計数 scale with none.
        SetScale(2, 2, 1)
        SetScale(5, 3, 0)
        f = StartForm()
        f.ComboBoxListSclId.SelectedIndex = 2
        f.TextBoxListNo.Text = "5"
        f.TextBoxListItem1.Text = "10"
        ' Pa 11 above Lo 10 marks item 3, but an emptied box is not marked.
        f.TextBoxListItem3.Text = "11"
        Assert.Equal(Color.MistyRose, f.TextBoxListItem3.BackColor)
        f.TextBoxListItem3.Text = ""
        Assert.Equal(SystemColors.Window, f.TextBoxListItem3.BackColor)
        ' Emptying item 1 gives the name and item 2 the Control colour.
        f.TextBoxListItem1.Text = ""
        Assert.Equal({SystemColors.Control, SystemColors.Control}, {f.TextBoxListName.BackColor, f.TextBoxListItem2.BackColor})

        f.TextBoxListItem1.Text = "10"
        f.TextBoxListItem2.Text = "12"
        f.TextBoxListItem4.Text = "3"
        ' A negative Jb is refused and the box goes back to 3. The emptied Uw is stored as 0, as
        ' is the untouched Pa, giving 10 12 0 3 0 0.
        f.TextBoxListItem4.Text = "-1"
        Assert.Equal("3", f.TextBoxListItem4.Text)
        f.TextBoxListItem6.Text = "0.5"
        f.TextBoxListItem6.Text = ""
        f.ButtonListWrite.PerformClick()
        Assert.Equal({"False 5  10 12 0 3 0 0"}, Presets(2))

        f.ComboBoxListSclId.SelectedIndex = 5
        f.TextBoxListNo.Text = "1"
        ' On the 計数 scale, the negative entries in items 4 and 5 read 0 afterwards.
        f.TextBoxListItem4.Text = "-2"
        f.TextBoxListItem5.Text = "-1"
        Assert.Equal({"0", "0"}, {f.TextBoxListItem4.Text, f.TextBoxListItem5.Text})
    End Sub

End Class
