' Saves the edits made on this order screen to the database. It updates the list record and each
' checked detail row, replaces the shipment-package rows that belong to them, and checks package
' quantities against detail quantities. Values move from ListDr, DetailDrAry and dsPackStyle into
' column-to-value hash tables, which clsSQLEdit turns into UPDATE, INSERT or DELETE SQL run
' through the engine passed in. Any executeSQL result above zero counts as failure and makes the
' method return False. The shared field strDateNow supplies every update timestamp, so it must be
' set before these methods run; UpdateFileInputData sets it itself. Every method rethrows
' exceptions with its own name added to the message.
Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

#Region " 変数・定数宣言 "

#End Region


#Region "ファイル系編集用メソッド(終端共通)"

    ''' <summary>
    ''' 登録/更新情報設定処理(取引明細ファイル用) 
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateFileAndSendListData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Builds a single UPDATE for the list record. The hash is filled in this order: screen
        ' fields, timestamp, the mode-22001 date, mapped row columns, fixed values, then the
        ' mode-22001 label fields.
        Try
            Dim UpdateHash As IT2EXHashTable = Nothing                      '変更データハッシュテーブル
            Dim SQLEdit As New clsSQLEdit
            Dim DrUp As DataRow = Nothing
            Dim UpdateSQL As String = String.Empty
            Dim BindDBHash As IT2EXHashTable = Nothing

            Dim WhereHash As New IT2EXHashTable
            ' The WHERE condition starts from the detail key shown in txtDetailKey, and chain and
            ' user codes are added to it, so only the record on screen is updated.
            scr.setSingleBindDBWhere(txtDetailKey.Name, txtDetailKey.Text, WhereHash)

            WhereHash.Add(scr.getExtraValue("CHAIN_CD"), Info.CHAIN_CODE)
            WhereHash.Add(scr.getExtraValue("USER_CD"), Info.USER_CODE)

            ' UpdateHash starts as Nothing here. Every later setHashTable call adds to whatever
            ' this call places in it.
            scr.setSingleUpdateSet(ListDr, grpList, UpdateHash)             '更新情報設定←DBカラムと項目名の紐付け


            ' strDateNow is a form field that this method does not set, so the caller must have
            ' filled it before calling.
            setHashTable(UpdateHash, scr.getExtraValue("UP_DATE"), strDateNow)

            '実出荷数量1、2が画面からの入力内容と異なっていた場合、対象データの合計を計算し、実出荷数量に設定する
            AutoCalcTotalProc()

            '実出荷日Ｆ作成（明細の数量登録で行うため）
            If Info.CHAIN_MODE = 22001 AndAlso _
                    IsDBNull(ListDr.Item("OL_SHIPTRANS_DATE")) = False Then

                ' When OL_SHIPTRANS_DATE is null, nothing is written to OL_EXTRA_DATE1 and that
                ' column keeps its stored value.
                setHashTable(UpdateHash, "OL_EXTRA_DATE1", ListDr.Item("OL_SHIPTRANS_DATE"))
            End If

            setHashDataSetting(UpdateHash, "SAVE_UPD_LIST", DATA_MODE, ListDr)     '登録/更新情報設定
            setHashFixDataSetting(UpdateHash, "SAVE_UPD_FIX_LIST", DATA_MODE)      '登録/更新情報設定(固定値)


            'ラベルフリーカナ項目　作成処理
            If Info.CHAIN_MODE = 22001 Then
                ' The label is OL_EXTRA_TEXT1 exactly as stored (untrimmed), followed by two
                ' 20-character blocks. For example, "AB" + "XYZ" + "" gives "AB" + "XYZ" and 17
                ' spaces + 20 spaces, 42 characters in all.
                Dim LabelStr As String = String.Empty
                Dim CheckStr1 As String = GetStringItem(ListDr.Item("OL_EXTRA_TEXT1"))
                ' This text is trimmed both in the label and when saved to OL_EXTRA_TEXT2, so
                ' leading or trailing spaces do not count toward the 20-character width.
                Dim CheckStr2 As String = cboListCol29.Text.Trim
                Dim CheckStr3 As String = GetStringItem(ListDr.Item("OL_EXTRA_TEXT3")).Trim

                LabelStr = CheckStr1

                If CheckStr2 = String.Empty Then
                    LabelStr &= String.Empty.PadLeft(20, " "c)
                Else
                    ' Each block needs at most 20 characters. A 21-character value gives PadLeft a
                    ' negative count, which throws, and the Catch rethrows it as the wrapped
                    ' exception.
                    LabelStr &= CheckStr2 & String.Empty.PadLeft(20 - CheckStr2.Length, " "c)
                End If

                If CheckStr3 = String.Empty Then
                    LabelStr &= String.Empty.PadLeft(20, " "c)
                Else
                    LabelStr &= CheckStr3 & String.Empty.PadLeft(20 - CheckStr3.Length, " "c)
                End If

                setHashTable(UpdateHash, "OL_LABEL_FREE_KANA", LabelStr)
                ' Stored trimmed, the same way as the middle block of the label, so the two stay
                ' consistent.
                setHashTable(UpdateHash, "OL_EXTRA_TEXT2", cboListCol29.Text.Trim)
            End If

            '更新用データロウ作成
            MyEngine.makeDataRowUpdate(DrUp, "ORDERSHIP_LIST_UPDATE")

            ' BindDBHash is passed as Nothing for this statement.
            UpdateSQL = SQLEdit.makeSQLUpdate(DrUp, UpdateHash, WhereHash, BindDBHash)

            ' A return value above zero is treated as failure. The engine's ERR_MSG is shown
            ' before returning False.
            If MyEngine.executeSQL(UpdateSQL) > 0 Then
                MsgBox("取引情報更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Only the message text is kept. The caller sees the method name prefixed to the
            ' original message.
            Throw New Exception("取引情報更新設定処理にて例外エラー発生(UpdateFileAndSendListData)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' 登録/更新情報設定処理(取引データファイル用・行単位) 
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateFileAndSendDetailData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Loops over all detail rows but writes only the checked ones: one UPDATE per row, then,
        ' for package users, a delete and reinsert of that row's package rows. It stops at the
        ' first failure; statements already run for earlier rows are not undone here.
        Try
            Dim UpdateHash As New IT2EXHashTable                    '変更データハッシュテーブル
            Dim SQLEdit As New clsSQLEdit
            Dim UpdateSQL As String = String.Empty
            Dim BindDBHash As New IT2EXHashTable
            Dim WhereHash As New IT2EXHashTable
            ' This child-key column name is used both in the detail WHERE condition and in the
            ' package delete.
            Dim DIndexChildKey As String = scr.getExtraValue("D_INDEX_CHILD")       '取引データファイル子キー
            Dim Drup As DataRow = Nothing

            '取引データ情報ループ
            WhereHash = DetailWHash                             '顧客条件は固定

            For Each dRow As DataRow In DetailDrAry

                '選出処理時にチェックされたデータであるか
                If EditIndexAry.Contains(dRow(colLineNo)) = True Then

                    ' A fresh hash for each row keeps one row's values from carrying over into the
                    ' next UPDATE.
                    UpdateHash = New IT2EXHashTable()
                    UpdateHash.Add(scr.getExtraValue("D_UP_DATE"), strDateNow)

                    setHashDataSetting(UpdateHash, "SAVE_UPD_DETAIL", DATA_MODE, dRow)     '登録/更新情報設定(取引データファイル用)
                    setHashFixDataSetting(UpdateHash, "SAVE_UPD_FIX_DETAIL", DATA_MODE)    '登録/更新情報設定(固定値)(取引データファイル用)

                    ' OD_USE is built as OD_SHIP_UNIT_QUANT in 4 digits, then OD_SHIP_QUANT as 5
                    ' digits plus 1 decimal, then the size and weight parts. For example, 2, 12.5,
                    ' size 30 and weight 0 give "0002" + "00012.5" + "0030" = "000200012.50030".
                    If Info.CHAIN_MODE = 22001 Then
                        Dim TmpStr As String = String.Empty
                        Dim NumWeight As Integer = GetIntegerItem(dRow.Item("OD_EXTRA_NUM1"))
                        Dim NumSize As Integer = GetIntegerItem(dRow.Item("OD_EXTRA_NUM2"))

                        Dim DeSize As Decimal = GetDecimalItem(dRow.Item("OD_SHIP_QUANT"), 0)
                        Dim DeDimension As Decimal = GetDecimalItem(dRow.Item("OD_SHIP_UNIT_QUANT"), 0)

                        Dim DeStr As String = String.Empty

                        '次元
                        TmpStr = Format(DeDimension, "0000")
                        ' Mid from position 1 over the full length returns the string unchanged.
                        ' The width comes only from the format, so a value with more digits, such
                        ' as 12345, is simply longer.
                        TmpStr = Mid(TmpStr, 1, TmpStr.Length)

                        DeStr &= TmpStr

                        '荷姿寸法
                        TmpStr = Format(DeSize, "00000.0")
                        TmpStr = Mid(TmpStr, 1, TmpStr.Length)

                        DeStr &= TmpStr

                        ' With both values zero, the result is 15 characters ending in "0000". A
                        ' size alone also gives 15 characters. A nonzero weight adds 4 more,
                        ' giving 19.
                        If NumWeight = 0 AndAlso NumSize = 0 Then      '荷姿重量、荷姿サイズ両方無し
                            DeStr &= "0000"
                            setHashTable(UpdateHash, "OD_USE", DeStr)
                        Else
                            ' Size is zero-padded even when it is zero, so size 0 with weight 150
                            ' appends "0000" and then "0150".
                            DeStr &= NumSize.ToString.PadLeft(4, "0"c)

                            If NumWeight <> 0 Then                     '荷姿重量有
                                DeStr &= NumWeight.ToString.PadLeft(4, "0"c)
                            End If

                            setHashTable(UpdateHash, "OD_USE", DeStr)
                        End If
                    End If

                    'キー設定
                    If WhereHash.Contains(DIndexChildKey) Then
                        WhereHash.Remove(DIndexChildKey)
                    End If
                    WhereHash.Add(DIndexChildKey, dRow(DIndexChildKey))                '選出された取引データファイルのデータｉｄｘを設定

                    '更新用データロウ作成
                    MyEngine.makeDataRowUpdate(Drup, "ORDERSHIP_DETAILS_UPDATE")

                    UpdateSQL = SQLEdit.makeSQLUpdate(Drup, UpdateHash, WhereHash, BindDBHash)

                    If MyEngine.executeSQL(UpdateSQL) > 0 Then
                        MsgBox("取引明細情報更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                    '出荷荷姿情報に関する操作(連動対象者のみ)
                    If flagPackStyleUse = True Then

                        '既存データの削除処理
                        Dim PackWhereHash As New IT2EXHashTable
                        ' The delete is scoped by the header KeyIndex, chain, user and this row's
                        ' child key, so only this detail row's package rows are removed.
                        PackWhereHash.Add(scr.getExtraValue("PACK_D_INDEX"), KeyIndex)
                        PackWhereHash.Add(scr.getExtraValue("PACK_CHAIN_CD"), Info.CHAIN_CODE)
                        PackWhereHash.Add(scr.getExtraValue("PACK_USER_CD"), Info.USER_CODE)
                        PackWhereHash.Add(scr.getExtraValue("PACK_D_INDEX_CHILD"), GetStringItem(dRow.Item(scr.getExtraValue("D_INDEX_CHILD"))))

                        '出荷荷姿情報削除SQLの実行(編集モードは全て更新モードのため、削除対象がなくても一旦Deleteを実行)
                        UpdateSQL = SQLEdit.makeSelectDs2DeleteSQL(dsPackStyle, PackWhereHash)
                        ' A successful delete lets the reinsert proceed even if it removed no
                        ' rows. A failure shows the engine message and stops all remaining rows.
                        If MyEngine.executeSQL(UpdateSQL) > 0 Then

                            MsgBox("既存荷姿情報の削除に失敗しました" & vbCrLf & MyEngine.ERR_MSG, _
                                   MsgBoxStyle.Exclamation, Me.Text)

                            Return False
                        Else
                            '出荷荷姿情報追加処理
                            '一旦Deleteを行っており、またINSERT対象は全て編集対象であることから、
                            '削除行数に関わらずDataSetに入っているデータはすべてINSERT対象となる
                            If dsExistData(dsPackStyle) = True Then

                                ' This returns False both on an insert failure and when the
                                ' quantity check rejects the row or the user cancels.
                                If setPackageStyleData(MyEngine, dRow) = False Then
                                    Return False
                                End If

                            End If
                        End If
                    End If

                End If

            Next

            ' Also reached when no row was checked, in which case nothing was written.
            Return True

        Catch ex As Exception
            Throw New Exception("取引明細情報更新設定処理にて例外エラー発生(UpdateFileAndSendDetailData)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' 出荷荷姿情報登録/更新情報設定処理
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <param name="dr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setPackageStyleData(ByRef MyEngine As IT2DBEngine.clsBaseEngine, _
                                         ByVal dr As DataRow) As Boolean

        ' Inserts every dsPackStyle row that belongs to the given detail row. The keys in
        ' UpdateHash (header, child, chain, user, timestamp) are shared by every insert. It
        ' returns True without inserting anything when no package row matches.
        Try
            Dim SQLEdit As New clsSQLEdit
            Dim DrUp As DataRow = Nothing
            Dim SQL As String = String.Empty
            Dim PackInsertSQL As String = scr.getExtraValue("SQLID_PACKAGESTYLE_INSERT")
            Dim PackDrAry() As DataRow = Nothing
            Dim UpdateHash As New IT2EXHashTable
            Dim PackInsertHash As New IT2EXHashTable
            Dim D_INDEX_CHILD As String = String.Empty
            ' The add-date column name is read once here and used in the loop to keep each row's
            ' original creation date.
            Dim PACK_ADD_DATE_KEY As String = scr.getExtraValue("PACK_ADD_DATE")


            '項目名へ紐づくDBカラムの値を含んだHashTable作成
            D_INDEX_CHILD = GetStringItem(dr(scr.getExtraValue("D_INDEX_CHILD")))
            setHashTable(UpdateHash, scr.getExtraValue("PACK_D_INDEX"), KeyIndex)                          'ヘッダーキーIndex
            setHashTable(UpdateHash, scr.getExtraValue("PACK_D_INDEX_CHILD"), D_INDEX_CHILD)               '明細キーIndex
            setHashTable(UpdateHash, scr.getExtraValue("PACK_CHAIN_CD"), Info.CHAIN_CODE)
            setHashTable(UpdateHash, scr.getExtraValue("PACK_USER_CD"), Info.USER_CODE)
            setHashTable(UpdateHash, scr.getExtraValue("PACK_UP_DATE"), strDateNow)


            '引数dr(出荷データ情報データロウ)に該当するデータを取得
            If getTargetPackageStyleInfo(dr, PackDrAry) = True Then

                '出荷荷姿情報数量チェック処理
                If checkPackQuant(dr, PackDrAry) = False Then
                    ' The quantity check runs before any insert, so a rejection leaves no package
                    ' rows for this detail after the earlier delete.
                    Return False
                End If

                '対象ファイルより取得したデータが配列に入っているため、全件分処理を行う必要あり
                For Each packDr As DataRow In PackDrAry

                    ' One hash instance is reused for every package row, so it is cleared to drop
                    ' the previous row's values.
                    PackInsertHash.Clear()

                    '該当荷姿情報ＨａｓｈからFor文にてINSERT
                    DrUp = Nothing

                    ' Copies the shared key entries into this row's hash first; the row-specific
                    ' mappings and fixed values are added after them.
                    For nowCount As Integer = 0 To UpdateHash.Count - 1
                        PackInsertHash.Add(UpdateHash.Keys(nowCount), UpdateHash.Values(nowCount))
                    Next

                    setHashDataSetting(PackInsertHash, "SAVE_NEW_PACK_INFO_LINK", "SAVE_PACK_INFO", packDr)  '登録/更新情報設定
                    setHashFixDataSetting(PackInsertHash, "SAVE_NEW_FIX", "SAVE_PACK_INFO")                  '固定登録/更新情報設定

                    ' A row with an existing add date keeps it through the delete and reinsert.
                    ' Only new rows, whose add date is null, get the current timestamp.
                    If IsDBNull(packDr(PACK_ADD_DATE_KEY)) Then
                        setHashTable(PackInsertHash, PACK_ADD_DATE_KEY, strDateNow)
                    Else
                        setHashTable(PackInsertHash, PACK_ADD_DATE_KEY, packDr(PACK_ADD_DATE_KEY))
                    End If

                    ' The INSERT definition is taken from the screen setting
                    ' SQLID_PACKAGESTYLE_INSERT.
                    MyEngine.makeDataRowInsert(DrUp, PackInsertSQL)
                    SQL = SQLEdit.makeSQLInsert(DrUp, PackInsertHash)

                    ' Stops at the first failed insert. Rows already inserted for this detail stay
                    ' as executed.
                    If MyEngine.executeSQL(SQL) > 0 Then
                        MsgBox(MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        MsgBox("出荷荷姿情報登録・更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                        Return False
                    End If

                Next

            End If

            Return True

        Catch ex As Exception
            Throw New Exception("出荷荷姿情報作成処理にて例外エラー発生(setPackageStyleData)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' 対象出荷荷姿情報取得処理
    ''' </summary>
    ''' <param name="drDetail"></param>
    ''' <param name="drPackInfoAry"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getTargetPackageStyleInfo(ByVal drDetail As DataRow, _
                                               ByRef drPackInfoAry() As DataRow) As Boolean
        ' Filters the first table of dsPackStyle in memory; the database is not queried.
        Try

            Dim D_INDEX_CHILD_PACK_KEY As String = scr.getExtraValue("PACK_D_INDEX_CHILD")
            Dim D_INDEX_CHILD_KEY As String = scr.getExtraValue("D_INDEX_CHILD")
            Dim D_INDEX_CHILD_VAL As String = GetStringItem(drDetail(D_INDEX_CHILD_KEY))
            ' Single quotes are doubled for the DataTable.Select expression. For example, child
            ' value A'1 becomes KEY = 'A''1'.
            Dim WhereStr As String = D_INDEX_CHILD_PACK_KEY & " = '" & D_INDEX_CHILD_VAL.Replace("'", "''") & "'"
            Dim PACK_SORT_KEY As String = scr.getExtraValue("PACK_SORT_KEY")

            drPackInfoAry = Nothing
            ' The matches are ordered by the sort expression in PACK_SORT_KEY, and
            ' setPackageStyleData inserts them in that order.
            drPackInfoAry = dsPackStyle.Tables(0).Select(WhereStr, PACK_SORT_KEY)

            '対象データが存在していない場合、メソッドを抜ける
            If drPackInfoAry.Length = 0 Then
                ' Select returns an empty array rather than Nothing, so on False the ByRef array
                ' holds zero rows.
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("対象出荷荷姿情報取得処理にて例外エラー発生(getTargetPackageStyleInfo)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' 出荷荷姿情報数量チェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkPackQuant(ByVal drDetail As DataRow, _
                                    ByVal drPackInfoAry() As DataRow) As Boolean

        Try
            'チェック区分
            '0：チェックなし
            '1：ワーニング：一致しなければワーニングメッセージを表示し、保存可能
            '2：エラー：一致しなければエラーメッセージを表示し、保存不能
            '3：エラー：超過していればエラーメッセージを表示し、保存不能
            '4：ワーニング：不足していればワーニングメッセージを表示し、保存可能
            '5：エラー：不足していればエラーメッセージを表示し、保存不能
            '6：ワーニング：超過していればワーニングメッセージを表示し、保存可能
            '※設定値以外のケースは保存可能

            'チェックなし（0）の場合、処理を抜ける
            Dim checkFlg As Integer = GetIntegerItem(scr.getExtraValueNonErr("PACK_QUANT_CHECK"))
            ' The setting is read with the non-error variant, and a value of 0 skips every check.
            If checkFlg = 0 Then
                Return True
            End If

            ' These four settings are read with getExtraValue and supply the compared columns and
            ' the names used in messages.
            Dim checkKeyDetail As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_DETAILS_COL"))
            Dim checkKeyPack As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_PACKAGE_COL"))
            Dim checkNameDetail As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_DETAILS_NAME"))
            Dim checkNamePack As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_PACKAGE_NAME"))

            Dim msgBase As String = "明細行：" & GetStringItem(drDetail(colLineNo)) & vbCrLf
            Dim detailQuant As Decimal = 0
            Dim packQuant As Decimal = 0
            Dim msg As String = String.Empty
            Dim msgChecValue As String = String.Empty

            Dim msgCheck As Integer = 0

            ' The detail quantity is compared with the sum of the chosen column across all package
            ' rows of the detail.
            detailQuant = GetDecimalItem(drDetail(checkKeyDetail), 0)

            For Each packInfoDr As DataRow In drPackInfoAry
                packQuant += GetDecimalItem(packInfoDr(checkKeyPack), 0)
            Next

            msgChecValue = vbCrLf & vbCrLf
            msgChecValue &= "明細情報の「" & checkNameDetail & "」:" & detailQuant & vbCrLf
            msgChecValue &= "荷姿情報の「" & checkNamePack & "」:" & packQuant

            '数量チェック
            If packQuant <> detailQuant Then
                ' Flags 1 and 2 react to any mismatch. Flag 3 reacts only to an excess and flag 5
                ' only to a shortfall. Flag 4 warns on a shortfall but turns an excess into error
                ' 3; flag 6 warns on an excess but turns a shortfall into error 5. For example,
                ' detail 10 and package 12 give error 3 under flag 4 and warning 6 under flag 6.
                Select Case checkFlg
                    Case 1
                        'ワーニング：一致しなければワーニングメッセージを表示し、保存可能
                        msgCheck = 1

                    Case 2
                        'エラー：一致しなければエラーメッセージを表示し、保存不能
                        msgCheck = 2

                    Case 3
                        ' Under flag 3, a package total below the detail leaves msgCheck at 0, so
                        ' saving continues.
                        If packQuant > detailQuant Then
                            'エラー：超過していればエラーメッセージを表示し、保存不能
                            msgCheck = 3
                        End If

                    Case 4
                        If packQuant < detailQuant Then
                            'ワーニング：不足していればワーニングメッセージを表示し、保存可能
                            msgCheck = 4
                        Else
                            'エラー（3）
                            msgCheck = 3
                        End If

                    Case 5
                        ' Under flag 5, a package total above the detail leaves msgCheck at 0, so
                        ' saving continues.
                        If packQuant < detailQuant Then
                            'エラー：不足していればエラーメッセージを表示し、保存不能
                            msgCheck = 5
                        End If

                    Case 6
                        If packQuant > detailQuant Then
                            'ワーニング：超過していればワーニングメッセージを表示し、保存可能
                            msgCheck = 6
                        Else
                            'エラー（5）
                            msgCheck = 5
                        End If

                End Select

            End If

            ' Results 2, 3 and 5 always return False after the message. Results 1, 4 and 6 ask the
            ' user, and No returns False. Equal totals, or flags outside 1 to 6, leave 0 and
            ' return True.
            Select Case msgCheck

                Case 0
                    'チェックなし・チェック結果問題なし：保存処理続行

                Case 1
                    msg = msgBase
                    msg &= "明細情報の「" & checkNameDetail & "」と荷姿情報の「" & checkNamePack & "」が不一致です。" & vbCrLf
                    msg &= "このまま保存してもよろしいですか？"
                    msg &= msgChecValue

                    ' Answering Yes falls through to Return True, so this detail's package rows
                    ' are inserted.
                    If MsgBox(msg, vbYesNo + vbCritical + vbQuestion, Me.Text) = MsgBoxResult.No Then
                        Return False
                    End If

                Case 2
                    msg = msgBase
                    msg &= "明細情報の「" & checkNameDetail & "」と荷姿情報の「" & checkNamePack & "」が不一致です。" & vbCrLf
                    msg &= "明細情報の「" & checkNameDetail & "」と荷姿情報の「" & checkNamePack & "」が一致するよう変更してください。"
                    msg &= msgChecValue

                    MsgBox(msg, MsgBoxStyle.Exclamation, Me.Text)
                    Return False


                Case 3
                    msg = msgBase
                    msg &= "荷姿情報の「" & checkNamePack & "」が明細情報の「" & checkNameDetail & "」に対して超過しています。" & vbCrLf
                    msg &= "荷姿情報の「" & checkNamePack & "」が明細情報の「" & checkNameDetail & "」以下になるように変更してください。"
                    msg &= msgChecValue

                    MsgBox(msg, MsgBoxStyle.Exclamation, Me.Text)
                    Return False

                Case 4
                    msg = msgBase
                    msg &= "荷姿情報の「" & checkNamePack & "」が明細情報の「" & checkNameDetail & "」に対して不足しています。" & vbCrLf
                    msg &= "このまま保存してもよろしいですか？"
                    msg &= msgChecValue

                    If MsgBox(msg, vbYesNo + vbCritical + vbQuestion, Me.Text) = MsgBoxResult.No Then
                        Return False
                    End If

                Case 5
                    msg = msgBase
                    msg &= "荷姿情報の「" & checkNamePack & "」が明細情報の「" & checkNameDetail & "」に対して不足しています。" & vbCrLf
                    msg &= "荷姿情報の「" & checkNamePack & "」が明細情報の「" & checkNameDetail & "」以上になるように変更してください。"
                    msg &= msgChecValue

                    MsgBox(msg, MsgBoxStyle.Exclamation, Me.Text)
                    Return False

                Case 6
                    msg = msgBase
                    msg &= "荷姿情報の「" & checkNamePack & "」が明細情報の「" & checkNameDetail & "」に対して超過しています。" & vbCrLf
                    msg &= "このまま保存してもよろしいですか？"
                    msg &= msgChecValue

                    If MsgBox(msg, vbYesNo + vbCritical + vbQuestion, Me.Text) = MsgBoxResult.No Then
                        Return False
                    End If

            End Select

            Return True

        Catch ex As Exception
            Throw New Exception("対象出荷荷姿情報数量チェック処理にて例外エラー発生(checkPackQuant)" & vbCrLf & ex.Message)
        End Try

    End Function


#End Region

#Region "ファイル系編集用メソッド(フリーズ後入力終端用)"

    ''' <summary>
    ''' ファイル入力データ更新処理 
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateFileInputData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Runs in a fixed order: set the timestamp, delete all package rows of the header, update
        ' the list record, then reinsert package rows for every detail. The delete comes first so
        ' removed lines leave no package rows behind.
        Try
            Dim UpdateHash As New IT2EXHashTable                    '変更データハッシュテーブル
            Dim SQLEdit As New clsSQLEdit
            Dim DrUp As DataRow = Nothing
            Dim UpdateSQL As String = String.Empty
            Dim BindDBHash As New IT2EXHashTable
            Dim WhereHash As New IT2EXHashTable
            Dim PackWhereHash As New IT2EXHashTable
            ' Sets the shared timestamp, so the list update and every package insert in this run
            ' share this value.
            strDateNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

            '一度出荷荷姿情報（ヘッダー）が作成されていても、該当行削除の場合、出荷荷姿情報（明細）削除・ヘッダー削除が必要
            'よって、すぐに出荷荷姿情報に関する処理を行う

            '出荷荷姿情報（ヘッダー）削除処理
            PackWhereHash = New IT2EXHashTable
            ' No child key is added, so the delete covers the package rows of every detail under
            ' this header.
            PackWhereHash.Add(scr.getExtraValue("PACK_D_INDEX"), KeyIndex)
            PackWhereHash.Add(scr.getExtraValue("PACK_CHAIN_CD"), Info.CHAIN_CODE)
            PackWhereHash.Add(scr.getExtraValue("PACK_USER_CD"), Info.USER_CODE)


            '出荷荷姿情報削除SQLの実行(編集モードは全て更新モードのため、削除対象がなくても一旦Deleteを実行)
            UpdateSQL = SQLEdit.makeSelectDs2DeleteSQL(dsPackStyle, PackWhereHash)
            ' Unlike the other methods, failure here returns False without showing a message.
            If MyEngine.executeSQL(UpdateSQL) > 0 Then
                Return False
            End If

            UpdateSQL = Nothing

            PackWhereHash = New IT2EXHashTable
            ' Starts from the stored list condition, and the detail key from the screen is bound
            ' into it.
            WhereHash = ListWHash
            scr.setSingleBindDBWhere(txtDetailKey.Name, txtDetailKey.Text, WhereHash)

            '取引明細情報設定処理
            setHashTable(UpdateHash, scr.getExtraValue("UP_DATE"), strDateNow)
            ' FIX_COLOMN is written as NULL in the same UPDATE that refreshes the timestamp.
            setHashTable(UpdateHash, scr.getExtraValue("FIX_COLOMN"), DBNull.Value)

            '更新用データロウ作成
            MyEngine.makeDataRowUpdate(DrUp, "ORDERSHIP_LIST_UPDATE")

            UpdateSQL = SQLEdit.makeSQLUpdate(DrUp, UpdateHash, WhereHash, BindDBHash)

            If MyEngine.executeSQL(UpdateSQL) > 0 Then
                Return False
            End If


            '荷姿情報データセットがあれば作成
            '対象タグがACTIVEであること(チェックON)が前提
            If dsExistData(dsPackStyle) = True Then

                'ヘッダー情報作成
                For Each dr As DataRow In DetailDrAry

                    ' This covers every row in DetailDrAry, not only checked ones, and each row
                    ' goes through the quantity check.
                    If setPackageStyleData(MyEngine, dr) = False Then
                        Return False
                    End If

                Next

            End If

            Return True

        Catch ex As Exception
            Throw New Exception("ファイル入力データ更新処理にて例外エラー発生(UpdateFileInputData)" & vbCrLf & ex.Message)
        End Try

    End Function

#End Region

#Region "登録/更新情報取得用メソッド(固定値登録用も含む)"

    ''' <summary>
    ''' 登録/更新情報設定処理 
    ''' </summary>
    ''' <param name="setHash">更新用データ格納ハッシュテーブル</param>
    ''' <param name="paraObjName">項目名</param>
    ''' <param name="paraDataMode">データ格納対象ファイル連動処理用データモード</param>
    ''' <param name="dataDr">データロウ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setHashDataSetting(ByRef setHash As IT2EXHashTable, _
                                        ByVal paraObjName As String, _
                                        ByVal paraDataMode As String, _
                                        ByVal dataDr As DataRow) As Boolean

        ' Each mapping row's property name becomes the hash key, and its property value names the
        ' dataDr column to read. A mapping with name X and value Y adds X = dataDr(Y). The method
        ' always returns True.
        Try

            Dim targetDRAry() As DataRow = Nothing
            Dim targetDR As DataRow = Nothing
            Dim DBColumn As String = String.Empty
            Dim DBColVal As String = String.Empty
            Dim ObjName As String = String.Empty

            '更新対象項目名に連動しているDBカラム名を取得
            scr.getObjectPropertyAry(targetDRAry, paraObjName, paraDataMode)

            ' A Nothing array makes this loop throw, which surfaces as the wrapped exception.
            For Each targetDR In targetDRAry

                '項目名へ紐づくDBカラム名の値を含んだHashTable作成
                setHashTable(setHash, scr.getObjectPropertyName(targetDR), dataDr(scr.getObjectPropertyValue(targetDR)))

            Next

            Return True

        Catch ex As Exception
            Throw New Exception("登録/更新情報設定処理にて例外エラー発生(setHashDataSetting)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' 登録/更新固定値情報設定処理 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setHashFixDataSetting(ByRef setHash As IT2EXHashTable, _
                                          ByVal paraObjName As String, _
                                          ByVal paraDataMode As String) As Boolean

        ' Here the property value is the literal to store, not a column name. An empty value
        ' becomes DBNull, so "" writes NULL while "1" writes "1".
        Try

            Dim targetDRAry() As DataRow = Nothing
            Dim targetDR As DataRow = Nothing
            Dim DBColumn As String = String.Empty
            Dim DBColVal As String = String.Empty
            Dim ObjName As String = String.Empty

            '更新対象項目名に連動しているDBカラム名を取得
            scr.getObjectPropertyAry(targetDRAry, paraObjName, paraDataMode)

            For Each targetDR In targetDRAry

                '項目名へ紐づくDBカラム名の値を含んだHashTable作成
                If GetStringItem(scr.getObjectPropertyValue(targetDR)).Equals(String.Empty) Then
                    setHashTable(setHash, scr.getObjectPropertyName(targetDR), DBNull.Value)
                Else
                    setHashTable(setHash, scr.getObjectPropertyName(targetDR), scr.getObjectPropertyValue(targetDR))
                End If
            Next

            Return True

        Catch ex As Exception
            Throw New Exception("登録/更新固定値情報設定処理にて例外エラー発生(setHashFixDataSetting)" & vbCrLf & ex.Message)
        End Try

    End Function

#End Region

#Region "マスタからの自動補完"

    ''' <summary>
    ''' マスタ(XMLファイル)自動補完処理
    ''' </summary>
    ''' <param name="setHash">更新用データ格納ハッシュテーブル</param>
    ''' <remarks></remarks>
    Private Sub MasterAutoCompleteFromXML(ByRef setHash As IT2EXHashTable)

        ' For each combo box named in COMBO_OBJECT_COLLECTION, reads up to three values from its
        ' XML master file and writes each into both ListDr and setHash, so the row and the update
        ' agree.
        Try
            Dim comboObjectCollection As String = scr.getExtraValueNonErr("COMBO_OBJECT_COLLECTION")
            Dim comboObjectList() As String = Nothing
            Dim xmlCls As IT2CommonLib.clsGeneralXml = Nothing
            Dim setCtrl As Control = Nothing
            Dim setCmb As IT2CommonLib.IT2EXCcmbBox = Nothing
            Dim masterFileName As String = String.Empty             '自動補完対象XMLファイル
            Dim getColumn As String = String.Empty                  'XMLファイルから値を取得するタグの名前
            Dim setColumn As String = String.Empty                  'XMLファイルから取得した値をセットするDBカラム
            Dim filedValue As String = String.Empty
            Dim countVal As Integer = 0

            'COMBO_OBJECT_COLLECTIONが設定されていない場合処理終了
            If comboObjectCollection.Equals(String.Empty) = False Then

                'COMBO_OBJECT_COLLECTIONの文字列(項目名)をカンマで分割
                comboObjectList = Split(comboObjectCollection, ",")

                '分割した項目すべてに対し処理を行う
                For i As Integer = 0 To comboObjectList.Length - 1

                    ' Names are split on commas without trimming, and only direct children of
                    ' grpList are found. An unknown name such as " cbo" with a leading space gives
                    ' Nothing and is skipped. A found control that is not an IT2EXCcmbBox makes
                    ' the DirectCast throw.
                    setCtrl = grpList.Controls.Item(comboObjectList(i))

                    'Nothingの場合、次のループに移る
                    If setCtrl Is Nothing Then
                        Continue For
                    End If

                    'コンボボックスへキャストし対応したXMLファイルを開く
                    setCmb = DirectCast(setCtrl, IT2CommonLib.IT2EXCcmbBox)

                    'XMLマスターファイル名の取得
                    masterFileName = scr.getExtraValue(setCmb.Name & "_MASTER_FILE")

                    'XMLファイルリード処理
                    xmlCls = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, masterFileName))

                    'XMLファイルの読み込みに失敗した場合
                    If xmlCls.initWriteXml() = False Then
                        ' A file that fails to load aborts completion for all remaining combo
                        ' boxes.
                        Throw New Exception("マスタファイルの読み込みに失敗しました" & vbCrLf & _
                                            "マスタファイル：" & masterFileName)
                    End If

                    'フィールドの名前、フィールドの値は空文字に初期化
                    getColumn = String.Empty
                    ' Reset for each combo box so values from the previous one cannot be reused.
                    setColumn = String.Empty
                    filedValue = String.Empty
                    countVal = 1

                    'データモードに対応した更新反映用フィールドの設定
                    Do
                        '更新反映用フィールドカウント
                        getColumn = scr.getExtraValueNonErr(setCmb.Name & "_SAVE_" & countVal.ToString)

                        'フィールド名が取得できなかった場合
                        If getColumn.Equals(String.Empty) = True Then

                            'フィールドは最大3つのため、3つ以上取得しようと
                            ' $001_SAVE_1：保存フィールド
                            ' $001_SAVE_2：保存フィールド
                            ' $001_SAVE_3：保存フィールド
                            'としておき、4つ目を探そうとした
                            '場合、$001_SAVE_4が存在しないので、次の処理に移る
                            Exit Do
                        End If

                        '更新対象カラム名の取得
                        setColumn = scr.getExtraValue(setCmb.Name & "_SAVE_" & countVal.ToString & "_COLUMN")


                        'フィールドの値を取得
                        filedValue = xmlCls.getValue(getColumn, setCmb.getSplitStringBf)


                        'フィールドの値取得に成功した場合、
                        ListDr.Item(setColumn) = filedValue

                        '更新情報セットメソッド
                        setHashTable(setHash, setColumn, filedValue)

                        ' Fields are read in order from _SAVE_1 to _SAVE_3, stopping at the first
                        ' missing one. With _SAVE_1 and _SAVE_3 but no _SAVE_2, only the first
                        ' field is used.
                        countVal += 1

                    Loop Until countVal > 3                                         'フィールド最大3つ

                    xmlCls = Nothing
                    setCmb = Nothing

                Next
            End If

        Catch ex As Exception
            Throw New Exception("マスタ(XMLファイル)自動補完処理にて例外エラー発生(MasterAutoCompleteFromXML)" & vbCrLf & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' マスタ(DB)自動補完
    ''' </summary>
    ''' <param name="setHash">更新用データ格納ハッシュテーブル</param>
    ''' <remarks></remarks>
    Private Sub MasterAutoCompleteFromDB(ByRef setHash As IT2EXHashTable)

        ' Makes two passes, first over the receiver mappings and then over the seller mappings.
        ' Each mapping reads a code from a ListDr column and writes the looked-up value to a
        ' target column in both setHash and ListDr.
        Try
            Dim dataObjAry() As DataRow = Nothing
            Dim propRcvName As String = "RECEIVER_MASTER"
            Dim propSelName As String = "SELLER_MASTER"
            Dim preFormat() As String = Nothing
            Dim getValue As String = String.Empty

            '受取人関連情報補完
            scr.getObjectPropertyAry(dataObjAry, propRcvName, DATA_MODE)

            ' No mappings in the current data mode means the pass is skipped.
            If IsNothing(dataObjAry) = False AndAlso _
               dataObjAry.Length <> 0 Then

                For Each objDR As DataRow In dataObjAry

                    '置換パラメータの吸出し
                    preFormat = Split(scr.getObjectPropertyValue(objDR), ":")

                    ' The value must have the form lookup:target. With no colon the mapping is
                    ' ignored, and for "A:B:C" only A and B are used.
                    If preFormat.Length > 1 Then

                        ' An empty source column leaves the target column and the hash untouched.
                        If (GetStringItem(ListDr(scr.getObjectPropertyName(objDR))).Equals(String.Empty) = False) Then

                            '文字が入っていたときだけ

                            '受取人情報への置換
                            getValue = getRecieverData(CStr(ListDr(scr.getObjectPropertyName(objDR))), preFormat(0))

                            'Hash作成
                            setHashTable(setHash, preFormat(1), getValue)

                            'データを埋める
                            ListDr.Item(preFormat(1)) = getValue
                        End If
                    End If
                Next

            End If

            ' The same array variable is refilled for the seller pass.
            scr.getObjectPropertyAry(dataObjAry, propSelName, DATA_MODE)

            If IsNothing(dataObjAry) = False AndAlso _
               dataObjAry.Length <> 0 Then

                For Each objDR As DataRow In dataObjAry

                    '置換パラメータの吸出し
                    preFormat = Split(scr.getObjectPropertyValue(objDR), ":")

                    If preFormat.Length > 1 Then

                        If (GetStringItem(ListDr(scr.getObjectPropertyName(objDR))).Equals(String.Empty) = False) Then
                            '文字が入っていたときだけ

                            '送り主情報への置換
                            getValue = getSellerData(CStr(ListDr(scr.getObjectPropertyName(objDR))), preFormat(0))

                            'Hash作成
                            setHashTable(setHash, preFormat(1), getValue)

                            'データを埋める
                            ListDr.Item(preFormat(1)) = getValue
                        End If
                    End If
                Next

            End If

        Catch ex As Exception
            Throw New Exception("マスタ(DB)自動補完処理にて例外エラー発生(MasterAutoCompleteFromDB)" & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

End Class
