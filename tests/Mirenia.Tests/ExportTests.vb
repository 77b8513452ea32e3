''' <summary>当日用分割処理（上流連携_当日用分割処理）：OleDb に触れる手前までの表示と確認。</summary>
Public Class ExportTests
    <Fact>
    Public Sub OpeningListsTheDaysTablesAndDistrictCounts()
        SignIn()
        Run("DELETE FROM [汎用マスタ] WHERE [ID] = 'EXD00';")
        Run("DELETE FROM [選挙人台帳] WHERE [個人番号] BETWEEN 990001 AND 990003;")
        ' Two dates in EXD00; the combo is expected to list the later one first.
        Run("INSERT INTO [汎用マスタ] ([ID],[DataD]) VALUES ('EXD00','2031-07-06'),('EXD00','2031-07-13');")
        ' Two voters on 07/13 in 001 and one on 07/06, so the count expected for 001 on the
        ' first-listed date is 2.
        Run("INSERT INTO [選挙人台帳] ([個人番号],[名簿区分],[執行日],[投票区コード]) VALUES (990001,'0','2031-07-13','001'),(990002,'0','2031-07-13','001'),(990003,'0','2031-07-06','001');")
        Using frm As New 上流連携_当日用分割処理
            frm.Show()
            ' Processes pending window messages so the form's startup work has run before the
            ' grids are read.
            Application.DoEvents()
            Assert.Equal({#7/13/2031#, #7/6/2031#}, frm.ExecuteDateCombobox.Items.Cast(Of Date))
            Assert.Equal(33, frm.TableSelectDGV.Rows.Count)
            ' KEN_ADD has its export (exportKEN_add, names matched without case); 選挙人台帳 has none.
            Assert.Equal({"KEN_ADD", True}, {frm.TableSelectDGV.Rows(1).Cells(1).Value, frm.TableSelectDGV.Rows(1).Cells(0).Value})
            Assert.False(CBool(frm.TableSelectDGV.Rows(2).Cells(0).Value))
            Dim row = frm.VoteSelectDGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "001")
            Assert.Equal(2, row.Cells(3).Value)
        End Using
    End Sub

    <Fact>
    Public Sub ElectionConditionNamesTheDaysElectionsAndIsNeverEmpty()
        Run("DELETE FROM [選挙情報] WHERE [ID] IN (901, 902);")
        Run("INSERT INTO [選挙情報] ([ID],[選挙種別],[執行日]) VALUES (901,1,'2031-07-13'),(902,1,'2031-07-13');")
        SignIn()
        Using frm As New 上流連携_当日用分割処理
            ' The time part is ignored: 10:00 on 07/13 still matches both elections, joined with
            ' OR.
            Assert.Equal("[選挙ID] = 901 OR [選挙ID] = 902", frm.getSqlStrWhereElecIDList(#7/13/2031 10:00#))
            ' For a day with no elections the condition must still be valid SQL that matches
            ' nothing, so the query returns 0 rows rather than failing.
            Dim sql = "SELECT * FROM [投票者数情報] WHERE ( " & frm.getSqlStrWhereElecIDList(#7/14/2031#) & " );"
            Assert.Equal(0, AppGlobal.DB.GetDataTable(sql).Rows.Count)
        End Using
        Run("DELETE FROM [選挙情報] WHERE [ID] IN (901, 902);")
    End Sub

    <Fact>
    Public Sub OutputRefusesAMissingOrEmptyFile()
        SignIn()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "mirenia-export-test")
        IO.Directory.CreateDirectory(dir)
        ' A zero-byte file, which must count as empty.
        IO.File.WriteAllBytes(IO.Path.Combine(dir, "empty.mdb"), {})
        Using frm As New 上流連携_当日用分割処理
            frm.Show()
            frm.PrmDBDirTextbox.Text = dir
            Messages.Clear()
            ' A blank name, a missing file and a zero-byte file must each give one refusal, 3
            ' messages in all.
            For Each name In {"", "none.mdb", "empty.mdb"}
                frm.PrmDBNameTextbox.Text = name
                Answering(DialogResult.OK, Sub() frm.OutputDBButton.PerformClick())
            Next
            Assert.Equal(3, Messages.Count)
            Assert.All(Messages, Sub(m) Assert.Contains("出力先ファイルがないか、空です", m))
        End Using
    End Sub
End Class
