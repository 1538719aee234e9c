' Saves or deletes one telephone-order slip and resets the form afterwards. The update-button
' handler validates the input, drops detail rows that have no key, and runs setData inside a
' transaction on the grpList engine. After the commit it may update the auto-number table through
' a second engine. setData works in two phases: modes at MODE_UPDATE or above delete the existing
' header and detail rows, and modes at MODE_UPDATE or below fill and insert them again.
' setDataList fills the header row ListDr. setNewDataDetail, setDataDetail and TaxCalculation fill
' each row of LocalDs.Tables(0).
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2DBEngine.clsBaseEngine
Imports IT2DBEngine.clsSQLEdit
Imports System.Math
Imports SelsaRex
Imports IT2Communication.clsEOS
Imports IT2Communication.clsEOSData

Partial Public Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails

    '個別更新ボタン処理
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick

        Dim Getdata As ArrayList
        Dim MyEngine As IT2DBEngine.clsBaseEngine

        Try
            ' blnDataChange is the form's dirty flag; nothing is written to the database unless it
            ' is set.
            If blnDataChange = False Then
                MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' A value of 1 marks a slip that is already shipment-confirmed; answering Yes lets the
            ' save go on, and the confirmation is cleared by the rewrite.
            If blnDataFixation = 1 Then
                If MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & _
                            "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            'チェック処理
            Getdata = scr.checkInputMustBe(grpList.Controls)
            ' checkInputMustBe returns one message per missing required input; only the first one
            ' is shown, and the save stops there.
            If Getdata.Count <> 0 Then
                MsgBox(Getdata(0), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If Not itemCheck() Then
                Exit Sub
            End If

            '伝票番号に紐づかない行があったら削除する
            For i As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                ' The loop bound is evaluated once, so after a removal this guard stops the index
                ' from running past the shrunken row count.
                If LocalDs.Tables(0).Rows.Count - 1 >= i Then
                    If LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("cboDetailA")) Is System.DBNull.Value Then
                        LocalDs.Tables(0).Rows.RemoveAt(i)
                        ' Stepping back one makes the next pass re-examine the row that slid into
                        ' the removed slot; without it, two consecutive empty rows would leave the
                        ' second one in place.
                        i = i - 1
                    End If
                End If
            Next


            'Tran開始
            '事前に実施しておくべきチェック処理

            If IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' The engine is chosen by the name registered for grpList; the same engine is passed
            ' to setData, so every delete and insert runs in this one transaction.
            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))
            If IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            MyEngine.engineTransStart()

            '関連テーブルに書き込む

            'Base
            If Not setData(MyEngine) Then
                MyEngine.engineTransRollBack()

                ' setData clears blnDataChange on the empty-key path, where it has already closed
                ' the form; checking the flag here keeps a second error box from appearing in that
                ' case.
                If blnDataChange = True Then
                    MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                End If
                MyEngine = Nothing

                Exit Sub
            End If

            'Tran終了
            MyEngine.engineTransCommit()
            '後処理

            MyEngine = Nothing

            ' The auto-number table is written through a separate engine after the commit, so a
            ' failure here leaves the slip saved without the counter moving.
            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S("grpAutoNum"))
            If IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' That engine is started only if it is not already running.
            If MyEngine.engineStatus = False Then
                MyEngine.engineStart(True)
            End If

            If strFlg_AutoNum = 1 Then
                ' The flag is cleared before the update is attempted, so it stays cleared even
                ' when updateAutoTradeNo fails.
                strFlg_AutoNum = 0
                If updateAutoTradeNo(MyEngine) = False Then
                    MsgBox("自動採番マスタの更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            'メッセージ
            Select Case PROC_MODE
                Case Is = MODE_ADD, MODE_UPDATE
                    MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
                Case Is = MODE_DEL
                    MsgBox("削除が完了しました", MsgBoxStyle.Information, Me.Text)
            End Select
            '画面クリア
            DispClear()

            ' The key-number list is rebuilt after the save so that a newly added slip number
            ' appears and a deleted one disappears.
            cboKeyNo.Items.Clear()
            setComboMakeDataRowAry()
            CboSort()

        Catch ex As Exception
            MsgBox("更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '取消ボタン処理
    Private Sub toolbtnCancel_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnCancel.ButtonClick

        ' Cancel throws away the unsaved edits without touching the database.
        DispClear()
    End Sub

    ''' <summary>
    ''' Returns the form to its search state: the list and detail groups are locked, the key combo
    ''' and search group are re-enabled, the first three toolbar buttons are enabled, and the
    ''' shipment-confirmed flag goes back to 0.
    ''' </summary>
    Private Sub DispClear()

        Try
            '画面ハンドルを外す
            setHandleOff()
            '画面クリア
            DisplayInit()
            NoDataShow()
            grpList.Enabled = False
            grpDetails.Enabled = False
            cboKeyNo.Text = Nothing
            cboKeyNo.Enabled = True
            grpWhere.Enabled = True

            ToolBar1.Buttons(0).Enabled = True
            ToolBar1.Buttons(1).Enabled = True
            ToolBar1.Buttons(2).Enabled = True

            setPfixVisible(False)
            blnDataFixation = 0

            'ScrollBar処理
            setScrollBarVisibleEvent(False)
            ' The scrollbar is reset to 1 and hidden because no detail rows are loaded any more.
            ScrollBar.Value = 1
            ScrollBar.Visible = False

        Catch ex As Exception
            MsgBox("取消処初期化処理に失敗しました" _
                       & vbCrLf & ex.Message _
                       & vbCrLf & ex.StackTrace _
                       , MsgBoxStyle.Exclamation _
                       , Me.Text)
        End Try

    End Sub


    ''' <summary>
    ''' データの書込み
    ''' </summary>
    Private Function setData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Dim sqlEditor As New IT2DBEngine.clsSQLEdit
        Dim strSQLSTMT As String
        Dim DSList As New DataSet
        Dim DSDetail As New DataSet
        Dim strAddDate As String
        Dim strUpDate As String
        Dim blnUpDateFlg As Boolean

        Try
            '更新日時格納
            strIndex = Format(Date.Now, "yyMMddHHmmssfff")
            ' Date.Now is read twice, so the index and this display timestamp can differ by a few
            ' milliseconds.
            strDateNow = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")

            '検索
            '一覧
            scr.getSingleDBDataSet(DSList, grpList.Name)
            '明細
            scr.getGroupDBDataSet(DSDetail, grpDetails.Name)

            '更新・削除処理時
            '一度削除してから新規追加
            If PROC_MODE >= MODE_UPDATE Then
                ' An update first deletes the current header and details, built from the DataSets
                ' just read, and then falls into the insert branch below.
                DataChangeFlg = True

                'データが正しく取れていない
                If IsNothing(DSList) And IsNothing(DSDetail) Then
                    MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                '既存の追加日時を保持
                strAddDate = ListDr(scr.getExtraValue("ADD_DATE"))

                '一覧・明細
                strSQLSTMT = Nothing
                ' This adds a TEL_DATE IS NOT NULL style condition to the header's delete filter.
                ListWHash.Add(scr.getExtraValue("TEL_DATE"), DBNull.Value, "NOT")
                strSQLSTMT = sqlEditor.makeSelectDs2DeleteSQL(DSList, ListWHash, "")

                ' executeSQL returning more than zero is treated as failure; returning False makes
                ' the caller roll back.
                If MyEngine.executeSQL(strSQLSTMT) > 0 Then
                    Return False
                End If

                strSQLSTMT = Nothing
                strSQLSTMT = sqlEditor.makeSelectDs2DeleteSQL(DSDetail, DetailWHash, "")

                If MyEngine.executeSQL(strSQLSTMT) > 0 Then
                    Return False
                End If

            End If

            '登録処理
            If PROC_MODE <= MODE_UPDATE Then
                strSQLSTMT = Nothing

                '更新フラグをセット
                ListDr.AcceptChanges()

                'ListText設定
                Select Case PROC_MODE
                    ' Adding stores the current time as the registration date and leaves UP_DATE
                    ' unset; updating keeps the registration date read above and stamps UP_DATE.
                    Case Is = MODE_ADD
                        strUpDate = strDateNow
                        blnUpDateFlg = False '追加時は更新しない
                    Case Is = MODE_UPDATE
                        strUpDate = strAddDate
                        blnUpDateFlg = True
                End Select

                ' The slip number is the key. Without it the form is closed rather than writing a
                ' keyless row, and blnDataChange is cleared so that closing does not treat the
                ' form as dirty.
                If Not (cboKeyNo.Text.Trim = String.Empty) Then
                    setDataList(strIndex, strDateNow, strUpDate, blnUpDateFlg)
                Else
                    'キー項目未設定
                    MsgBox("不正なデータのため、画面を終了します。", MsgBoxStyle.Exclamation, Me.Text)
                    blnDataChange = False
                    Me.Close()
                    Return False
                End If

                '参照用ローカルデータセット にてのデータ計算
                For ix As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                    TaxCalculation(ix)
                Next
                TaxSumCalculation()

                'ListText設定
                Select Case PROC_MODE
                    Case Is = MODE_ADD
                        ' An add inserts row 0 of tmpListDs, while an update inserts row 0 of the
                        ' DataSet that owns ListDr.
                        strSQLSTMT = sqlEditor.makeSelectDs2InsertSQL(tmpListDs, 0)
                    Case Is = MODE_UPDATE
                        strSQLSTMT = sqlEditor.makeSelectDs2InsertSQL(ListDr.Table.DataSet, 0)
                End Select
                If MyEngine.executeSQL(strSQLSTMT) > 0 Then
                    Return False
                End If

                strSQLSTMT = Nothing
                ' For each detail row, setNewDataDetail must run before setDataDetail, because
                ' setDataDetail reads the D_ORDER_UNIT_QUANT that setNewDataDetail computes. Each
                ' row is inserted on its own, and the first failure aborts the save.
                For ix As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                    '関連明細情報セット
                    setNewDataDetail(ix)
                    '関連明細情報セット
                    setDataDetail(ix, strIndex, strDateNow, strUpDate)

                    strSQLSTMT = sqlEditor.makeSelectDs2InsertSQL(LocalDs, ix)
                    If MyEngine.executeSQL(strSQLSTMT) > 0 Then
                        Return False
                    End If
                Next
            End If

            ' Clearing the dirty flag only on success means a failed save still counts as unsaved.
            blnDataChange = False

            Return True

        Catch ex As Exception
            MsgBox("更新処理に失敗しました" _
                    & vbCrLf & ex.Message _
                    & vbCrLf & ex.StackTrace _
                    , MsgBoxStyle.Exclamation _
                    , Me.Text)
            Return False

        End Try


    End Function

    ''' <summary>
    ''' strAddDate receives setData's strUpDate, so ADD_DATE is the current time on an add and the
    ''' original registration time on an update. strUpFlg decides whether UP_DATE is stamped.
    ''' </summary>
    Private Sub setDataList(ByVal strIndex As String, ByVal strDateNow As String, ByVal strAddDate As String, ByVal strUpFlg As Boolean)

        ListDr(scr.getExtraValue("CHAIN_CD")) = Info.CHAIN_CODE
        ListDr(scr.getExtraValue("CLAIM_CD")) = Info.USER_CODE
        ListDr(scr.getExtraValue("CLAIM_KANA")) = Info.USER_NAME_KANA

        ListDr(scr.getSingleBindDBColumnName("cboKeyNo")) = cboKeyNo.Text
        ' The header's bound column for grpWhere receives the shared index, which setDataDetail
        ' writes into the matching column of every detail row.
        ListDr(scr.getSingleBindDBColumnName("grpWhere")) = strIndex
        ListDr(scr.getExtraValue("ADD_DATE")) = strAddDate
        ListDr(scr.getExtraValue("TEL_DATE")) = strDateNow
        ListDr(scr.getExtraValue("EOS_CD")) = "02"    'EOS区分 "02" = "通常EOS"

        If strUpFlg = True Then
            ListDr(scr.getExtraValue("UP_DATE")) = strDateNow
        End If

        ListDr(scr.getExtraValue("CLAIM_NAME")) = Info.USER_NAME

        ListDr(scr.getExtraValue("PRINT_PICK_DATE")) = DBNull.Value
        ListDr(scr.getExtraValue("PRINT_ORDER_DATE")) = DBNull.Value
        ListDr(scr.getExtraValue("PRINT_STOCKOUT_DATE")) = DBNull.Value
        ListDr(scr.getExtraValue("PRINT_TRANSLIST_DATE")) = DBNull.Value
        ' The direct-delivery date is copied from the column bound to txtListColU.
        ListDr(scr.getExtraValue("DIRCT_DELV_DATE")) = ListDr(scr.getSingleBindDBColumnName("txtListColU"))

        ListDr(scr.getExtraValue("SHIPFIX_DATE")) = DBNull.Value
        ' Every location code is reset to "0". Only the direct-delivery one is changed back to
        ' null below, and only when its code is missing.
        ListDr(scr.getExtraValue("L_PAYER_GLN")) = "0"
        ListDr(scr.getExtraValue("L_BUYER_GLN")) = "0"
        ListDr(scr.getExtraValue("L_DIRCT_DELV_GLN")) = "0"
        ListDr(scr.getExtraValue("L_FINL_DELV_GLN")) = "0"
        ListDr(scr.getExtraValue("L_SHIPLOC_GLN")) = "0"
        ListDr(scr.getExtraValue("L_CLAIM_GLN")) = "0"
        ListDr(scr.getExtraValue("L_SELLER_GLN")) = "0"

        '直接納品先GLN取得　（追加20111206）
        If IsDBNull(ListDr(scr.getExtraValue("L_DIRCT_DELV_CD"))) Then
            ListDr(scr.getExtraValue("L_DIRCT_DELV_GLN")) = DBNull.Value
        ElseIf ListDr(scr.getExtraValue("L_DIRCT_DELV_CD")) = String.Empty Then
            ListDr(scr.getExtraValue("L_DIRCT_DELV_GLN")) = DBNull.Value
        End If

        ' 与信区分が目視の場合には与信入力起因日付は空
        If Info.CREDITSALE_MODE = 1 Then
            ListDr(scr.getExtraValue("CREDITSALE_DATE")) = DBNull.Value
        End If

        ' 推奨伝票番号に関する情報
        ' 同じか否かは、画面のコンボボックスの選択項目で判定
        If String.Equals(cboListColC.Text.Trim(), String.Empty) Then
            ListDr(scr.getSingleBindDBColumnName("cboListColC")) = DBNull.Value
        End If
        If String.Equals(cboListColD.Text.Trim(), String.Empty) Then
            ListDr(scr.getSingleBindDBColumnName("cboListColD")) = DBNull.Value
        End If

        '取引先名称カナ　（追加20111206）
        If sellerInfo.ContainsKey(CodeListValue_String(cboListColA.Text)) = True Then
            If Not IsDBNull(sellerInfo(CodeListValue_String(cboListColA.Text))) Then
                ListDr(scr.getExtraValue("L_SELLER_KANA")) = sellerInfo(CodeListValue_String(cboListColA.Text))
            Else
                ListDr(scr.getExtraValue("L_SELLER_KANA")) = DBNull.Value
                MsgBox("取引先管理マスタメンテに取引先名称カナが登録されていなかったため、取引先名称カナは空で保存します。" & vbCrLf & _
                "※取引先名称カナが空の場合、ターンアラウンド伝票の取引先名欄に印字されません。" & vbCrLf & vbCrLf & _
                "取引先名称カナを保存するには、マスタで取引先名称カナを保存する必要があります。" & vbCrLf & _
                "マスタに登録後、当画面を再度開き再保存を行ってください。" & vbCrLf & _
                "※再保存を行うには、最終納品先コードを選択し直してください。", MsgBoxStyle.Exclamation, "取引先名称カナ保存")
            End If
        Else
            ListDr(scr.getExtraValue("L_SELLER_KANA")) = DBNull.Value
            MsgBox("取引先管理マスタメンテに取引先名称カナが登録されていなかったため、取引先名称カナは空で保存します。" & vbCrLf & _
        "※取引先名称カナが空の場合、ターンアラウンド伝票の取引先名欄に印字されません。" & vbCrLf & vbCrLf & _
        "取引先名称カナを保存するには、マスタで取引先名称カナを保存する必要があります。" & vbCrLf & _
        "マスタに登録後、当画面を再度開き再保存を行ってください。" & vbCrLf & _
        "※再保存を行うには、最終納品先コードを選択し直してください。", MsgBoxStyle.Exclamation, "取引先名称カナ保存")
        End If

        If storeInfo.ContainsKey(CodeListValue_String(cboListColK.Text)) = True Then
            If Not IsDBNull(storeInfo(CodeListValue_String(cboListColK.Text))) Then
                ListDr(scr.getExtraValue("L_FINL_DELV_KANA")) = storeInfo(CodeListValue_String(cboListColK.Text))
            Else
                ListDr(scr.getExtraValue("L_FINL_DELV_KANA")) = DBNull.Value
                MsgBox("納品先マスタメンテに店舗／センター（カナ）が登録されていなかったため、最終納品先名称カナは空で保存します。" & vbCrLf & _
                "※最終納品先名称カナが空の場合、ターンアラウンド伝票の店名欄に印字されません。" & vbCrLf & vbCrLf & _
                "最終納品先名称カナを保存するには、マスタで店舗／センター（カナ）を保存する必要があります。" & vbCrLf & _
                "マスタに登録後、当画面を再度開き再保存を行ってください。" & vbCrLf & _
                "※再保存を行うには、最終納品先コードを選択し直してください。", MsgBoxStyle.Exclamation, "最終納品先名称カナ保存")
            End If
        Else
            ListDr(scr.getExtraValue("L_FINL_DELV_KANA")) = DBNull.Value
            MsgBox("納品先マスタメンテに店舗／センター（カナ）が登録されていなかったため、最終納品先名称カナは空で保存します。" & vbCrLf & _
                            "※最終納品先名称カナが空の場合、ターンアラウンド伝票の店名欄に印字されません。" & vbCrLf & vbCrLf & _
                            "最終納品先名称カナを保存するには、マスタで店舗／センター（カナ）を保存する必要があります。" & vbCrLf & _
                            "マスタに登録後、当画面を再度開き再保存を行ってください。" & vbCrLf & _
                            "※再保存を行うには、最終納品先コードを選択し直してください。", MsgBoxStyle.Exclamation, "最終納品先名称カナ保存")
        End If

        '請求先名称カナ　（追加20111206）
        If buyerInfo.ContainsKey(CodeListValue_String(cboListColE.Text)) = True Then
            If Not IsDBNull(buyerInfo(CodeListValue_String(cboListColE.Text))) Then
                ListDr(scr.getExtraValue("L_BUYER_KANA")) = buyerInfo(CodeListValue_String(cboListColE.Text))
            Else
                ListDr(scr.getExtraValue("L_BUYER_KANA")) = DBNull.Value
            End If
        Else
            ListDr(scr.getExtraValue("L_BUYER_KANA")) = DBNull.Value
        End If

    End Sub

    ''' <summary>
    ''' Copies the header's chain, user, slip number, index, party codes and dates onto detail row
    ''' i. It then numbers the line and derives the two shortage quantities.
    ''' </summary>
    Private Sub setDataDetail(ByVal i As Integer, ByVal strIndex As String, ByVal strDateNow As String, ByVal strAddDate As String)

        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_CHAIN_CD")) = Info.CHAIN_CODE
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_CLAIM_CD")) = Info.USER_CODE
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_TRADE_NUMBER")) = cboKeyNo.Text
        LocalDs.Tables(0).Rows(i)(scr.getSingleBindDBColumnName("grpDetails")) = strIndex
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_BUYER_CD")) = CodeListValue_String(cboListColE.Text)
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_PAYER_CD")) = CodeListValue_String(cboListColG.Text)
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_FINL_DELV_CD")) = CodeListValue_String(cboListColK.Text)
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_SELLER_CD")) = CodeListValue_String(cboListColA.Text)

        '最終納品先納品日
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_FINL_DELV_DATE")) = txtListColV.Text

        ' This parameter receives setData's strUpDate, so detail rows get the same registration
        ' date as the header.
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ADD_DATE")) = strAddDate
        '元の出荷数を移送数に保持（CHAIN_MODE 15001 の伝票訂正が数量の減りをこれと比べる）
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("EXTRA_NUM1")) = LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailL"))

        ' A blank seller-branch or ship combo is stored as null, matching what setDataList does
        ' for the header.
        If String.Equals(cboListColC.Text.Trim(), String.Empty) Then
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_SELLER_BRANCH")) = DBNull.Value
        Else
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_SELLER_BRANCH")) = cboListColC.Text
        End If

        If String.Equals(cboListColD.Text.Trim(), String.Empty) Then
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_SHIP_CD")) = DBNull.Value
        Else
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_SHIP_CD")) = cboListColD.Text
        End If

        ' When checkTxtNo accepts the current value, the line number becomes the one-based row
        ' position padded to two digits: row 0 becomes "01", row 9 becomes "10" and row 99 becomes
        ' "100".
        If checkTxtNo(LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtNo"))) Then
            If i + 1 < 10 Then
                LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtNo")) = "0" & i + 1
            Else
                LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtNo")) = CStr(i + 1)
            End If
        End If

        ' A null order-unit quantity is set to 0 so that the StockOutU subtraction below has a
        ' number to work with.
        If LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) Is DBNull.Value Then
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) = 0
        End If

        ' StockOutQ is txtDetailK minus txtDetailL after RoundMath, floored at zero. For example,
        ' 10 and 7 give 3, while 5 and 8 give 0.
        If RoundMath(LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailK")) - LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailL")), 2, 1) < 0 Then
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("StockOutQ")) = 0
        Else
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("StockOutQ")) = RoundMath(LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailK")) - LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailL")), 2, 1)
        End If

        ' StockOutU is the order-unit quantity minus txtDetailJ, also floored at zero. Exit Sub
        ' only ends the method early, because this is its last step.
        If RoundMath(LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) - LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailJ")), 0, 2) < 0 Then
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("StockOutU")) = 0
            Exit Sub
        Else
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("StockOutU")) = RoundMath(LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) - LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailJ")), 0, 2)
        End If

    End Sub

    ''' <summary>
    ''' Fills the price columns of detail row i from the bound price fields. It derives the
    ''' order-unit quantity as txtDetailK divided by txtDetailI, and copies txtDetailI into
    ''' D_ORDER_UNIT.
    ''' </summary>
    Private Sub setNewDataDetail(ByVal i As Integer)

        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORIGNL_PRICE")) = LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailM"))
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_SELL_PRICE")) = LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailN"))

        ' A txtDetailI of zero skips the division and stores 0, which avoids a division by zero.
        If Not LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailI")) = 0 Then
            Select Case Info.CHAIN_MODE
                ' When Info.CHAIN_MODE is 14002, both operands are passed through RoundMath before
                ' dividing; every other mode divides the raw values. For example, 24 divided by 6
                ' gives 4 in either branch.
                Case 14002
                    LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) = RoundMath(RoundMath(LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailK")), 0, 2) / RoundMath(LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailI")), 0, 2), 0, 2)
                Case Else
                    LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) = RoundMath(LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailK")) / LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailI")), 0, 3)
            End Select

        Else
            LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT_QUANT")) = 0
        End If

        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORIGNL_PRICE")) = LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailM"))
        LocalDs.Tables(0).Rows(i)(scr.getExtraValue("D_ORDER_UNIT")) = LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("txtDetailI"))

    End Sub

    ''' <summary>
    ''' Sets the item tax from txtDetailQ and the shipping item tax from txtDetailO through
    ''' getTaxCal; a null value gives 0. Any error is rethrown, so it ends up in setData's handler
    ''' and the save is rolled back.
    ''' </summary>
    Private Sub TaxCalculation(ByVal Row As Integer)
        Try
            ' 単価欄が空の場合は0円で計算
            With LocalDs.Tables(0).Rows
                If (.Item(Row)(scr.getGroupBindDBColumnName("txtDetailQ")) Is DBNull.Value) Then
                    .Item(Row)(scr.getExtraValue("D_ITEM_TAX")) = 0
                Else
                    .Item(Row)(scr.getExtraValue("D_ITEM_TAX")) = getTaxCal(.Item(Row)(scr.getGroupBindDBColumnName("txtDetailQ")), 0)
                End If

                ' 出荷単価欄が空の場合は0円で計算
                If (.Item(Row)(scr.getGroupBindDBColumnName("txtDetailO")) Is DBNull.Value) Then
                    .Item(Row)(scr.getExtraValue("D_SHIP_ITEM_TAX")) = 0
                Else
                    .Item(Row)(scr.getExtraValue("D_SHIP_ITEM_TAX")) = getTaxCal(.Item(Row)(scr.getGroupBindDBColumnName("txtDetailO")), 0)
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
