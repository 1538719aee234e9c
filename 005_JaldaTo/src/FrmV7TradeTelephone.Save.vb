' Saves or deletes one header record and its detail lines for this trade entry screen inside a
' single database transaction. SaveAs checks the mode and the input, asks for confirmation where
' shipping is already confirmed, starts the transaction, and lets setData do the writes. It
' commits only when setData returns True and rolls back otherwise. setData deletes the stored rows
' in update and delete modes. In append and update modes it builds a column-to-value hash for the
' header through setListData and inserts it, then inserts one row for each checked detail line,
' with strIndex and strDateNow shared by all rows of one save.
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2InOutCtl
Imports CyveVex
Imports IT2Communication
Imports SelsaRex

Partial Public Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR

#Region "データ保存処理"
    ''' <summary>
    ''' SaveAsメソッドファンクション(トランザクション処理)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveAs()

        ' Any exception raised here reaches the caller as a new Exception that carries only the
        ' original message text.
        Try
            ' Column name of the detail quantity, read from the extra settings; the XMAS check
            ' below uses it.
            Dim strExtraShipQuant As String = scr.getExtraValue("SHIP_QUANT")
            'チェックOKならtransaction start
            Dim myEngine As IT2DBEngine.clsBaseEngine

            ' Delete mode skips every input check and only asks for confirmation when the data is
            ' marked as shipping-confirmed.
            If PROC_MODE = ActionMode.msDeleteMode Then
                If blnDataFixation = ConstSys.DiNoAction.DATAFIXATION_ON Then
                    If MsgBox("出荷確定済データの削除を行うには、出荷確定解除を行なう必要があります" & vbCrLf & _
                                "出荷確定解除を行い、削除しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        ' Answering No leaves the data untouched because no transaction has been
                        ' opened yet.
                        Exit Sub
                    End If
                End If
            Else
                ' blnDataChange is cleared after a successful save, so pressing save again with no
                ' edits stops here.
                If Not blnDataChange Then
                    MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                End If
                ' Header fields are validated first, so a header error stops the save before the
                ' grid is touched.
                If IsCheckInputError(ConstSys.DiNoAction.PARENT_DATA) Then
                    Exit Sub
                End If
                'MultiRowデータ存在チェック
                If GcMultiRow1.IsCurrentCellInEditMode Then
                    '現在のセルをコミット(書式設定/検証実行)してから編集抜け
                    'EndEditしたらCellValidatedイベントは発生する
                    GcMultiRow1.EndEdit()
                    ' EndEdit commits the cell being edited, so the detail check sees its value;
                    ' the user is then asked to confirm, because the save started during an edit.
                    If IsCheckInputError(ConstSys.DiNoAction.CHILD_DATA) Then Exit Sub
                    If MsgBox("取引明細情報の編集中に保存ボタンが押されました" & vbCrLf & _
                              "保存処理を続行してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then Exit Sub
                Else
                    '新規レコード行が存在している可能性を考慮し呼び出す
                    If IsCheckInputError(ConstSys.DiNoAction.CHILD_DATA) Then
                        ' This check also runs outside edit mode because a new-record row may
                        ' still be present in the grid.
                        Exit Sub
                    End If
                End If
                ' editMeisai must be set, meaning at least one detail line was entered; otherwise
                ' nothing is written.
                If Not editMeisai Then
                    ' データがありません
                    MsgBox("明細を入力してください", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    Exit Sub
                End If
                ' Update mode has the same shipping-confirmed prompt as delete mode.
                If blnDataFixation = ConstSys.DiNoAction.DATAFIXATION_ON Then
                    If MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & _
                                "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                ' Checks that depend on the chain: XMAS rejects zero quantities and TOBE requires
                ' an orderer.
                Select Case Info.CHAIN_MODE

                    Case ConstSys.DiChainMode.XMAS
                        '数量が0の場合、エラーとする
                        For Each dr As DataRow In DetailsDataDataRowAry
                            ' GetDecimalItem returns 0 as its fallback, so a quantity read as 0
                            ' blocks the whole save, not only that line.
                            If GetDecimalItem(dr(strExtraShipQuant), 0) = 0 Then
                                MsgBox("数量0の明細が存在します" & vbCrLf & _
                                        "数量を訂正してください", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                Exit Sub
                            End If
                        Next

                    Case ConstSys.DiChainMode.TOBE
                        If Info.CHAIN_MODE = ConstSys.DiChainMode.TOBE Then
                            ' Whitespace-only text counts as empty because of Trim.
                            If txtListColL.Text.Trim = String.Empty Then
                                MsgBox("発注者をリストから選択してください", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        End If
                End Select

            End If

            ' Without DBECTL no engine can be obtained, so the save stops before any transaction
            ' exists.
            If IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' The engine is looked up by the name of the main DB engine configured for grpList.
            myEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))
            If IsNothing(myEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            'トランザクション開始
            myEngine.engineTransStart()
            'ここでレコード書き込み
            If Not setData(myEngine) Then
                ' Rolling back undoes the deletes and any inserts already executed by setData, so
                ' a partial replacement is never kept.
                myEngine.engineTransRollBack()
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            'エラーが発生していなければコミット
            myEngine.engineTransCommit()
            ' The automatic number is committed only in append mode and only after the database
            ' commit succeeded.
            If PROC_MODE = ActionMode.msAppendMode Then
                ' 連番印字
                inOutAuto.CommitAutoNumber()
            End If
            ' Clearing the flag makes the next save without edits stop at the unchanged-data
            ' message.
            blnDataChange = False
            ' The completion message depends on the mode; NoDataShow then clears the screen in
            ' both cases.
            If PROC_MODE = ActionMode.msDeleteMode Then
                MsgBox("削除が完了しました", MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
            End If

            'クリア処理
            NoDataShow()
        Catch oExcept As Exception
            ' The new exception keeps the message but not the inner exception.
            Throw New Exception(oExcept.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Connection起動中に実行するプロシージャを入れる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        ' Returns True only when every SQL statement reported 0; any failure returns False so
        ' SaveAs rolls back.
        Try
            Dim SqlEdit As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit
            Dim insertDr As DataRow = Nothing
            Dim listWDs As DataSet = New DataSet
            Dim detailsDs As DataSet = New DataSet
            Dim strSQL As String = Nothing
            Dim listHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim detailHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            ' Running line number for detail rows, starting at 1 and passed to setDetailsData.
            Dim i As Integer = 1
            'データグリッドビューにあるチェックボックス
            Dim chkField As String = scr.getDBColInfoFromColNo(GRID_NAME, 1, 1, 0)
            ' The SQL ids come from extra settings; makeDataRowInsert uses them to prepare the
            ' insert row templates.
            Dim LIST_SQLID_INSERT As String = scr.getExtraValue("SQLID_LIST_INSERT")
            Dim DETAILS_SQLID_INSERT As String = scr.getExtraValue("SQLID_DETAILS_INSERT")

            ' Key for a new record: a 15-digit timestamp plus "00001", 20 characters in total.
            ' setListData uses it only in append modes.
            strIndex = Format(DateTime.Now, "yyMMddHHmmssfff") & "00001"
            ' One timestamp string is shared by the header and all detail rows of this save.
            strDateNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

            ' Exit Function returns the default False, so SaveAs rolls back the empty transaction.
            If IsNothing(ListDr) OrElse IsNothing(DetailsDataDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Function
            End If
            ' The datasets are loaded from the screen definitions; the delete SQL and
            ' setListData's update branch use them.
            Call scr.getSingleDBDataSet(listWDs, grpList.Name)
            Call scr.getGridDBDataSet(detailsDs, GRID_NAME, False)

            '更新処理(削除を含む)
            If PROC_MODE >= ActionMode.msUpdateMode Then
                ' The WHERE hash for the header gets the current detail key added, so the delete
                ' targets only this record.
                listHash = ListWHash
                Call scr.setSingleBindDBWhere(txtDetailKey.Name, txtDetailKey.Text, listHash)
                strSQL = SqlEdit.makeSelectDs2DeleteSQL(listWDs, listHash, "")
                ' A nonzero result from executeSQL is treated as failure.
                If MyEngine.executeSQL(strSQL) > 0 Then
                    Return False
                End If
                strSQL = Nothing
                ' Detail rows are deleted with DetailWHash, which is prepared elsewhere in this
                ' class, before any new rows are inserted.
                strSQL = SqlEdit.makeSelectDs2DeleteSQL(detailsDs, DetailWHash, "")
                If MyEngine.executeSQL(strSQL) > 0 Then
                    Return False
                End If
                strSQL = Nothing
            End If

            '新規追加及び更新処理の場合
            If PROC_MODE <= ActionMode.msUpdateMode Then
                'ヘッダー情報の集計をリアルタイムで行う
                AutoCalcTotalProc()

                'データ取得していた場合
                For intCnt As Integer = 0 To ListDr.Table.Columns.Count - 1
                    ' Formatメソッドは canNull に反応しない! SQLReplaceからの現象.（つづく）
                    ' (つづき）canNullに反応して、数値型→0（ESCも見てる）
                    If ListDr.Table.Columns(intCnt).DataType.FullName.ToUpper.IndexOf("INT32") > 0 OrElse _
                        ListDr.Table.Columns(intCnt).DataType.FullName.ToUpper.IndexOf("DOUBLE") > 0 Then
                        If ListDr(ListDr.Table.Columns(intCnt).ColumnName) Is DBNull.Value Then
                            ' Null Int32 or Double header values are stored as 0, because the SQL
                            ' formatting does not honour canNull for them.
                            detailHash.Add(ListDr.Table.Columns(intCnt).ColumnName, 0)
                        Else
                            detailHash.Add(ListDr.Table.Columns(intCnt).ColumnName, ListDr(ListDr.Table.Columns(intCnt).ColumnName))
                        End If
                    Else
                        ' Other types, including nulls, are copied unchanged.
                        detailHash.Add(ListDr.Table.Columns(intCnt).ColumnName, ListDr(ListDr.Table.Columns(intCnt).ColumnName))
                    End If
                Next

                '集約ＤＳにセットする(ユーザーが入力した値以外で自動で変わるもの)
                Call setListData(detailHash, listWDs, PROC_MODE, strDateNow, strIndex)
                ' 画面の部品が空の文字の列 (選ばない発注者など) は、setListData が NULL にした後で受信と同じく空文字にする
                Dim boxHash As IT2CommonLib.IT2EXHashTable = Nothing
                ' boxHash is read right after this call, so this call is what fills it with the
                ' screen values of grpList.
                scr.setSingleUpdateSet(Nothing, grpList, boxHash)
                For intCnt As Integer = 0 To boxHash.Count - 1
                    ' Only values that are empty on the screen and were turned into DBNull by
                    ' setListData go back to an empty string; everything else stays as setListData
                    ' left it.
                    If "".Equals(boxHash.getItem(intCnt)) AndAlso IsDBNull(detailHash(boxHash.getKey(intCnt))) Then detailHash(boxHash.getKey(intCnt)) = String.Empty
                Next

                'ヘッダ部書込処理
                MyEngine.makeDataRowInsert(insertDr, LIST_SQLID_INSERT)
                ' The header insert is built from the template row and the full detailHash.
                strSQL = SqlEdit.makeSQLInsert(insertDr, detailHash)
                ' A failure here returns before any detail row is written.
                If MyEngine.executeSQL(strSQL) > 0 Then Return False

                strSQL = Nothing
                'グリッドビューからデータ取得
                For Each ShipDtlDataRow As DataRow In DetailsDataDataRowAry
                    ' The same hash is reused for each detail row, so it is cleared and the
                    ' template row reset first.
                    detailHash.Clear()
                    insertDr = Nothing
                    'データ部書込処理
                    'チェックが入っているか･空行でないか
                    If ShipDtlDataRow.Table.Columns.Contains(chkField) AndAlso _
                        ShipDtlDataRow(chkField) IsNot DBNull.Value AndAlso _
                        Not String.IsNullOrEmpty(ShipDtlDataRow(chkField)) Then
                        ' Every grid column is copied first; setDetailsData then adds or overrides
                        ' the values that are derived.
                        For intCnt As Integer = 0 To ShipDtlDataRow.Table.Columns.Count - 1
                            detailHash.Add(ShipDtlDataRow.Table.Columns(intCnt).ColumnName, ShipDtlDataRow(ShipDtlDataRow.Table.Columns(intCnt).ColumnName))
                        Next
                        '明細追記専用データ
                        setDetailsData(detailHash, ShipDtlDataRow, ListDr, PROC_MODE, strDateNow, strIndex, i, listWDs)
                        ' Each detail row gets a fresh template from DETAILS_SQLID_INSERT.
                        MyEngine.makeDataRowInsert(insertDr, DETAILS_SQLID_INSERT)
                        strSQL = SqlEdit.makeSQLInsert(insertDr, detailHash)
                        ' Returning False leaves the header and earlier details for SaveAs to roll
                        ' back.
                        If MyEngine.executeSQL(strSQL) > 0 Then Return False

                        '明細行加算
                        i = i + 1
                    End If
                Next
            End If

            ' Cleared before commit; SaveAs clears it again after the commit.
            blnDataChange = False

            Return True

        Catch ex As Exception
            ' The message and stack trace are shown here; SaveAs then sees False, rolls back and
            ' shows its own DB error.
            MsgBox("保存処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 取引先情報を集約する
    ''' </summary>
    ''' <param name="setHash">呼び出し時に渡した値</param>
    ''' <param name="ListDs">中にSELECTの値が入っている</param>
    ''' <param name="PROC_MODE"></param>
    ''' <remarks></remarks>
    Private Sub setListData(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal ListDs As DataSet, _
                            ByVal PROC_MODE As Integer, ByVal strDateNow As String, ByVal strIndex As String)

        ' Fills setHash with the header values that are derived rather than typed by the user,
        ' keyed by column names from the screen bindings and extra settings.
        Try
            ' Column names bound to screen controls; the total columns are looked up but none is
            ' assigned in this method.
            Dim strDetailKeyCol As String = scr.getSingleBindDBColumnName("txtDetailKey")
            Dim strKeyNoCol As String = scr.getSingleBindDBColumnName("cboKeyNo")
            Dim strHTCheckCol As String = scr.getSingleBindDBColumnName("txtListColU")
            Dim strTotal1Col As String = scr.getSingleBindDBColumnName(txtTotal1.Name)
            Dim strTotal2Col As String = scr.getSingleBindDBColumnName(txtTotal2.Name)
            Dim strTotal3Col As String = scr.getSingleBindDBColumnName(txtTotal3.Name)

            ' Each extra value is a column name, not data; setHashTable writes the real value
            ' under that name.
            Dim strChainCd As String = scr.getExtraValue("CHAIN_CD")
            Dim strUserCd As String = scr.getExtraValue("USER_CD")
            '取引先・請求データ
            '請求者・支払者データ
            Dim strPayerGLN As String = scr.getExtraValue("PAYER_GLN")
            Dim strPayerName As String = scr.getExtraValue("PAYER_NAME")
            Dim strPayerKana As String = scr.getExtraValue("PAYER_KANA")
            Dim strBuyerGLN As String = scr.getExtraValue("BUYER_GLN")
            Dim strBuyerKana As String = scr.getExtraValue("BUYER_KANA")
            '直接納品先
            Dim strDirctDelvGLN As String = scr.getExtraValue("DIRCT_DELV_GLN")
            Dim strDirctDelvKana As String = scr.getExtraValue("DIRCT_DELV_KANA")
            '最終納品先
            Dim strFinalDelvGLN As String = scr.getExtraValue("FINL_DELV_GLN")
            Dim strFinalDelvKana As String = scr.getExtraValue("FINL_DELV_KANA")
            '出荷場所
            Dim strShipLocGLN As String = scr.getExtraValue("SHIPLOC_GLN")
            Dim strShipLocKana As String = scr.getExtraValue("SHIPLOC_KANA")
            'Claim:請求者
            Dim strClaimCd As String = scr.getExtraValue("CLAIM_CD")
            Dim strClaimGLN As String = scr.getExtraValue("CLAIM_GLN")
            Dim strClaimName As String = scr.getExtraValue("CLAIM_NAME")
            Dim strClaimKana As String = scr.getExtraValue("CLAIM_KANA")

            'Seller:売却者
            Dim strSellerGLN As String = scr.getExtraValue("SELLER_GLN")
            Dim strSellerKana As String = scr.getExtraValue("SELLER_KANA")

            ' Column for the record's origin, set to "1" below.
            Dim strSourceDiv As String = scr.getExtraValue("MAKING_ORIGIN")

            Dim strTelDate As String = scr.getExtraValue("TEL_DATE")
            Dim strPrintRecDate As String = scr.getExtraValue("PRINT_REC_DATE")
            Dim strPrintPickDate As String = scr.getExtraValue("PRINT_PICK_DATE")
            Dim strPrintOrderDate As String = scr.getExtraValue("PRINT_ORDER_DATE")
            Dim strShipfixDate As String = scr.getExtraValue("SHIPFIX_DATE")
            Dim strUpdate As String = scr.getExtraValue("UP_DATE")
            Dim strAddDate As String = scr.getExtraValue("ADD_DATE")
            ' 金額の集計は別口で行えば十分.".."以降は大半が空白.
            Dim TotalUnit As String = scr.getExtraValue("SHIP_UNITQUANT_TOTAL")
            Dim TotalWeight As String = scr.getExtraValue("SHIP_WEIGHT_TOTAL")
            Dim TotalTax As String = scr.getExtraValue("SHIP_TAX_TOTAL")
            '取引明細
            Dim strPrintTransListDate As String = scr.getExtraValue("PRINT_TRANSLIST_DATE")
            Dim strDelvDate As String = scr.getExtraValue("DIRCT_DELV_DATE")
            Dim strTaxRate As String = scr.getExtraValue("TAX_RATE")
            ' Column for the EOS code, set to "02" on every save.
            Dim wkEOSCode As String = scr.getExtraValue("EOS_CD")

            ' Chain and user codes come from Info; the claim code reuses the user code, so creator
            ' and checker are the same.
            Call setHashTable(setHash, strChainCd, Info.CHAIN_CODE)
            Call setHashTable(setHash, strUserCd, Info.USER_CODE)

            '作成者とチェック者は同じとする
            Call setHashTable(setHash, strClaimCd, Info.USER_CODE)

            Call setHashTable(setHash, strKeyNoCol, cboKeyNo.Text)
            Call setHashTable(setHash, strClaimName, Info.USER_NAME)
            Call setHashTable(setHash, strClaimKana, Info.USER_NAME_KANA)
            ' The delivery date copies the value already in setHash under the column bound to
            ' txtListColU, so it relies on setData having copied the header row into setHash
            ' first.
            Call setHashTable(setHash, strDelvDate, setHash.Item(strHTCheckCol))
            ' Print and shipping-confirm dates are set to DBNull on every save, in append and in
            ' update mode.
            Call setHashTable(setHash, strPrintRecDate, DBNull.Value)
            Call setHashTable(setHash, strPrintPickDate, DBNull.Value)
            Call setHashTable(setHash, strPrintOrderDate, DBNull.Value)
            Call setHashTable(setHash, strPrintTransListDate, DBNull.Value)
            Call setHashTable(setHash, strShipfixDate, DBNull.Value)
            Call setHashTable(setHash, strSourceDiv, "1")
            Call setHashTable(setHash, strUpdate, strDateNow)
            Call setHashTable(setHash, wkEOSCode, "02")
            ' Buyer and payer GLNs come from GetGLNValue over the XML lookup for the selected
            ' combo code, with the combo code also passed in.
            Call setHashTable(setHash, strBuyerGLN, GetGLNValue(gnXmlBuyer.getValue(scr.getExtraValue("CBO_BUYER_SAVECODE"), cboListColK.getSplitStringBf), cboListColK.getSplitStringBf))
            Call setHashTable(setHash, strBuyerKana, gnXmlBuyer.getValue(scr.getExtraValue("CBO_BUYER_SAVENAME"), cboListColK.getSplitStringBf))
            Call setHashTable(setHash, strPayerGLN, GetGLNValue(gnXmlPayer.getValue(scr.getExtraValue("CBO_PAYER_SAVECODE"), cboListColM.getSplitStringBf), cboListColM.getSplitStringBf))
            Call setHashTable(setHash, strPayerName, gnXmlPayer.getValue(scr.getExtraValue("CBO_PAYER_KEY_SPLIT"), cboListColM.getSplitStringBf))
            Call setHashTable(setHash, strPayerKana, gnXmlPayer.getValue(scr.getExtraValue("CBO_PAYER_SAVENAME"), cboListColM.getSplitStringBf))
            ' Receiver GLNs and kana use getRecieverData with index 0 for the GLN and index 1 for
            ' the kana.
            Call setHashTable(setHash, strDirctDelvGLN, GetGLNValue(getRecieverData(cboListColC.getSplitStringBf, 0), cboListColC.getSplitStringBf))
            Call setHashTable(setHash, strFinalDelvGLN, GetGLNValue(getRecieverData(cboListColA.getSplitStringBf, 0), cboListColA.getSplitStringBf))
            Call setHashTable(setHash, strFinalDelvKana, getRecieverData(cboListColA.getSplitStringBf, 1))
            Call setHashTable(setHash, strShipLocGLN, GetGLNValue(getRecieverData(cboListColE.getSplitStringBf, 0), cboListColE.getSplitStringBf))
            Call setHashTable(setHash, strShipLocKana, getRecieverData(cboListColE.getSplitStringBf, 1))
            '売り手データ
            Call setHashTable(setHash, strSellerGLN, GetGLNValue(getSellerData(cboListColO.getSplitStringBf, 0), cboListColO.getSplitStringBf))
            Call setHashTable(setHash, strSellerKana, getSellerData(cboListColO.getSplitStringBf, 1))
            ' The claim GLN takes index 10 of the seller data for the same seller combo.
            Call setHashTable(setHash, strClaimGLN, GetGLNValue(getSellerData(cboListColO.getSplitStringBf, 10), cboListColO.getSplitStringBf))

            ' Per chain: XMAS fixes the ship location fields, and TOBE, METRO and BELNERIX set
            ' OL_TAX_RATE and drop OL_NAME_SPACE.
            Select Case Info.CHAIN_MODE

                Case ConstSys.DiChainMode.XMAS
                    ' Only this one chain code skips SUB_MAJOR_CATEG and FREE_KANA and sets
                    ' SHIP_NOTIFI_REQ_CD instead.
                    If Info.CHAIN_CODE = "7000000000003" Then
                        Call setHashTable(setHash, scr.getExtraValue("TRADETYPE_CD"), "00")
                        Call setHashTable(setHash, scr.getExtraValue("SHIP_NOTIFI_REQ_CD"), "01")

                        ' The ship location fields are overwritten from the final delivery combo
                        ' (A), replacing the values from combo E set above.
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_CD"), cboListColA.getSplitStringBf)
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_GLN"), GetGLNValue(getRecieverData(cboListColA.getSplitStringBf, 0), cboListColA.getSplitStringBf))
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_NAME"), txtListColB.Text)
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_KANA"), getRecieverData(cboListColA.getSplitStringBf, 1))
                    Else
                        Call setHashTable(setHash, scr.getExtraValue("SUB_MAJOR_CATEG"), "0")
                        Call setHashTable(setHash, scr.getExtraValue("TRADETYPE_CD"), "00")
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_CD"), cboListColA.getSplitStringBf)
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_GLN"), GetGLNValue(getRecieverData(cboListColA.getSplitStringBf, 0), cboListColA.getSplitStringBf))
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_NAME"), txtListColB.Text)
                        Call setHashTable(setHash, scr.getExtraValue("SHIPLOC_KANA"), getRecieverData(cboListColA.getSplitStringBf, 1))
                        ' getExtraValueNonErr is used because FREE_KANA may not be configured for
                        ' every screen.
                        Call setHashTable(setHash, scr.getExtraValueNonErr("FREE_KANA"), "DE")
                    End If

                Case ConstSys.DiChainMode.TOBE

                    ' TOBE fixes the buyer code to "3006" and the buyer GLN to "0", whatever the
                    ' buyer combo selected above.
                    Call setHashTable(setHash, scr.getSingleBindDBColumnName("cboListColK"), "3006")
                    Call setHashTable(setHash, scr.getExtraValueNonErr("BUYER_GLN"), "0")
                    Call setHashTable(setHash, scr.getSingleBindDBColumnName("txtListColL"), txtListColL.Text)

                    Call setHashTable(setHash, scr.getExtraValueNonErr("L_TRADE_NUMBER_CD"), "22")
                    Call setHashTable(setHash, scr.getExtraValueNonErr("L_TRADE_NUMBER"), "0")
                    Call setHashTable(setHash, scr.getExtraValueNonErr("EXTRA_NUM_1"), DBNull.Value)
                    Dim decTaxRateTF As Decimal = Decimal.Parse(txtListCol2.Text.ToString)
                    Call setHashTable(setHash, "OL_TAX_RATE", decTaxRateTF)

                    ' Removing the key keeps OL_NAME_SPACE out of the values handed to
                    ' makeSQLInsert.
                    setHash.Remove("OL_NAME_SPACE")

                Case ConstSys.DiChainMode.METRO

                    ' METRO allows an empty tax rate and stores DBNull for it instead of parsing.
                    If Not String.IsNullOrEmpty(txtListCol2.Text.ToString) Then
                        Dim decTaxRateMe As Decimal = Decimal.Parse(txtListCol2.Text.ToString)
                        Call setHashTable(setHash, "OL_TAX_RATE", decTaxRateMe)
                    Else
                        Call setHashTable(setHash, "OL_TAX_RATE", DBNull.Value)
                    End If
                    setHash.Remove("OL_NAME_SPACE")
                    Call setHashTable(setHash, strDirctDelvKana, getRecieverData(cboListColC.getSplitStringBf, 1))

                Case ConstSys.DiChainMode.BELNERIX
                    ' BELNERIX reads the tax rate from txtListColR and parses it without an empty
                    ' check.
                    Dim decTaxRateEd As Decimal = Decimal.Parse(txtListColR.Text.ToString)
                    Call setHashTable(setHash, "OL_TAX_RATE", decTaxRateEd)
                    setHash.Remove("OL_NAME_SPACE")
                    Call setHashTable(setHash, strDirctDelvKana, getRecieverData(cboListColC.getSplitStringBf, 1))

                ' The direct delivery kana is set in every branch except XMAS and TOBE.
                Case Else
                    'Extraで取得したカラム名を入れる
                    Call setHashTable(setHash, strDirctDelvKana, getRecieverData(cboListColC.getSplitStringBf, 1))
            End Select

            Select Case PROC_MODE

                ' New and imported records get the new strIndex as key and the current time as
                ' phone and add date.
                Case ActionMode.msAppendMode, ActionMode.msCustomAppendMode '新規追記,インポート追記
                    Call setHashTable(setHash, strDetailKeyCol, strIndex)
                    Call setHashTable(setHash, strTelDate, strDateNow)
                    Call setHashTable(setHash, strAddDate, strDateNow)

                Case ActionMode.msUpdateMode '更新
                    ' Update keeps the key, phone date and add date of the first loaded header
                    ' row, so the row inserted after the delete has the same identity. The table
                    ' must have a row.
                    Call setHashTable(setHash, strDetailKeyCol, ListDs.Tables(0).Rows(0)(strDetailKeyCol))
                    Call setHashTable(setHash, strTelDate, ListDs.Tables(0).Rows(0)(strTelDate))
                    Call setHashTable(setHash, strAddDate, ListDs.Tables(0).Rows(0)(strAddDate))
            End Select

            ' Final pass: every empty string becomes DBNull, for example "" but not " ". Assigning
            ' by key keeps Count unchanged during the loop.
            For i As Integer = 0 To setHash.Count() - 1
                If Not setHash.getItem(i) Is DBNull.Value AndAlso setHash.getItem(i).ToString = String.Empty Then
                    setHash.Item(setHash.getKey(i)) = DBNull.Value
                End If
            Next

        Catch oExcept As Exception
            ' Passes any failure up to setData's handler, which shows it and returns False.
            Throw oExcept
        End Try

    End Sub

#End Region

End Class
