' Writes a corrected order back to the database and keeps the picking-list (集計表) tables in step
' with it. The order is the header row ListDr and the detail rows DetailDrAry. UpdateOnlineData
' stamps strDateNow and checks that rows are loaded. It then updates the header through
' UpdateListData and, when FlagDetailChange is set, the edited details through UpdateDetailData;
' these also update picking header, detail and store rows and pack-style rows when their flags
' allow. The setPicking… and setStoreInfoData functions fill hash tables for new picking rows, and
' getFinlDelvStoreInfo and getPickingTotalListDr reuse store rows held in hFinlDelvStoreInfo while
' the details they came from are unchanged. Expected failures show a message box and return False;
' exceptions are rethrown with each method's name prefixed.
Option Strict Off
Option Explicit On

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

#Region " 変数領域 "
    ' 店別の無い明細に保存が作った店舗行（getPickingData が集計表データから除いて控える）：明細番号 → {店舗行, 読んだ時の明細の値 (ItemArray)}
    Private hFinlDelvStoreInfo As New Hashtable
#End Region

#Region "集計表テーブル情報設定処理"

    ''' <summary>
    ''' 集計表テーブル情報設定処理
    ''' </summary>
    ''' <param name="setHash">設定ハッシュテーブル</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function setPickingListData(ByRef setHash As IT2CommonLib.IT2EXHashTable) As Boolean

        ' Fills the hash for a new picking header row: key, chain and user first, then three
        ' timestamps, all taken from the strDateNow field, which must already hold the save time.
        ' Header values come from getPickingTotalListDr rather than ListDr directly, and the
        ' SAVE_NEW_FIX fixed items are added last.
        Try

            ' INDEXキー情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("P_INDEX"), KeyIndexPickList)

            ' チェーンコード情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("P_CHAIN_CD"), Info.CHAIN_CODE)

            ' ユーザーコード情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("P_USER_CD"), Info.USER_CODE)

            ' 連携日時情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("P_TEL_DATE"), strDateNow)

            ' 更新日時情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("P_UP_DATE"), strDateNow)

            ' 追加日時情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("P_ADD_DATE"), strDateNow)

            ' データ項目設定処理（取引情報）：出荷の合計は集計表に載る明細の合計
            Call setHashDataSetting(setHash, "SAVE_NEW_LIST_LINK", "SAVE_PIK_LIST", getPickingTotalListDr())

            ' 固定値項目設定処理
            Call setHashFixDataSetting(setHash, "SAVE_NEW_FIX", "SAVE_PIK_LIST")

        Catch Exp As Exception
            ' The message is this method's name, a line break, then the inner message; callers
            ' wrap it again, so the final text lists methods from outermost to innermost.
            Throw New Exception("集計表取引情報設定処理にて例外エラー発生(setPickingListData)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

#Region "集計表テーブル明細情報設定処理"

    ''' <summary>
    ''' 集計表テーブル明細情報設定処理
    ''' </summary>
    ''' <param name="setHash">設定ハッシュテーブル</param>
    ''' <param name="dr">データロウ</param>
    ''' <param name="strRowCount">行数</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function setPickingDetailData(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal dr As DataRow, ByVal strRowCount As String) As Boolean

        ' Builds the insert hash for one picking detail row. Header values from ListDr go in
        ' before the detail values from dr under the same SAVE_PIK_DETAIL mode, so where both
        ' links name the same target the detail's value is the one put in last.
        Try

            ' 集計表ヘッダレコード情報の設定処理
            ' INDEXキー情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("PD_INDEX"), KeyIndexPickList)

            ' チェーンコード情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("PD_CHAIN_CD"), Info.CHAIN_CODE)

            ' ユーザーコード情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("PD_USER_CD"), Info.USER_CODE)

            ' 更新日付情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("PD_UP_DATE"), strDateNow)

            ' 追加日時情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("PD_ADD_DATE"), strDateNow)

            '*****************************
            ' データ項目設定処理（取引情報）
            '*****************************
            Call setHashDataSetting(setHash, "SAVE_NEW_LIST_LINK", "SAVE_PIK_DETAIL", ListDr)

            '***************************************
            ' データ項目設定処理（取引明細情報）
            '***************************************
            Call setHashDataSetting(setHash, "SAVE_NEW_DETAIL_LINK", "SAVE_PIK_DETAIL", dr)

            '******************
            ' 固定値項目設定処理
            '******************
            Call setHashFixDataSetting(setHash, "SAVE_NEW_FIX", "SAVE_PIK_DETAIL")

        Catch Exp As Exception
            ' Same wrapping as the other setters: the caller sees this method's name followed by
            ' the original message.
            Throw New Exception("集計表取引明細情報設定処理にて例外エラー発生(setPickingDetailData)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

#Region "店舗情報設定処理"

    ''' <summary>
    ''' 店舗情報設定処理
    ''' </summary>
    ''' <param name="setHash">設定ハッシュテーブル</param>
    ''' <param name="dr">データロウ</param>
    ''' <param name="drStoreInfo">データロウ(小売り時StoreInfoテーブル)</param>
    ''' <param name="strRowCount">行数</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function setStoreInfoData(ByRef setHash As IT2CommonLib.IT2EXHashTable, _
                                        ByVal dr As DataRow, _
                                        ByVal drStoreInfo As DataRow, _
                                        ByVal strRowCount As String, _
                                        ByRef pickChildIndex As Integer) As Boolean

        ' pickChildIndex becomes a five-digit zero-padded child key, so 7 gives "00007"; it is
        ' only read here, although it is passed ByRef.
        Try

            ' 集計表ヘッダーキー情報設定処理
            Dim pickIndexChild As String = pickChildIndex.ToString.PadLeft(5, "0"c)

            ' 保持用キー文字列
            Dim strOrderBy As String = scr.getExtraValue("SORT_KEY") & "_INT"

            ' 集計表ヘッダキー項目情報設定処理
            Call setHashTable(setHash, scr.getExtraValue("PD_INDEX_CHILD"), pickIndexChild)


            '************************************
            ' データ項目設定処理（集計表用の情報取得処理）
            '************************************
            ' StoreInfoテーブル用情報の設定処理
            For i As Integer = 0 To drStoreInfo.Table.Columns.Count - 1
                ' Copies store-row columns into the hash under their own column names. It skips
                ' DBNull, values whose string form is empty, and the SORT_KEY_INT helper column
                ' that getTargetStoreInfo adds to the picking table for numeric sorting, so that
                ' helper is never written.
                If drStoreInfo(drStoreInfo.Table.Columns(i).ColumnName) IsNot DBNull.Value AndAlso drStoreInfo.Table.Columns(i).ColumnName <> strOrderBy AndAlso Not GetStringItem(drStoreInfo(drStoreInfo.Table.Columns(i).ColumnName)).Equals(String.Empty) Then
                    '2019/8/1 ハッシュに普通に追加だったのを消去し、ItemArray内のデータがemptyかどうかでスキップorハッシュに追加
                    Call setHashTable(setHash, drStoreInfo.Table.Columns(i).ColumnName, drStoreInfo(drStoreInfo.Table.Columns(i).ColumnName))
                End If
            Next

            '******************************
            ' データ項目設定処理（取引情報）
            '******************************
            Call setHashDataSetting(setHash, "SAVE_NEW_LIST_LINK", "SAVE_STORE_INFO", ListDr)


            '**************************************
            ' データ項目設定処理（取引明細情報）
            '**************************************
            ' 控えた店舗行（getFinlDelvStoreInfo：明細は読んだ時のまま）は集計表取引番号別数量訂正が書いた明細の出荷・欠品・金額ごと残すので、明細の値を入れ直さない
            If drStoreInfo.Table Is dsPickingData.Tables(0) Then Call setHashDataSetting(setHash, "SAVE_NEW_DETAIL_LINK", "SAVE_STORE_INFO", dr)


            '*************************************
            ' データ項目設定処理（集計表店舗情報）
            '*************************************
            Call setHashDataSetting(setHash, "SAVE_NEW_STORE_INFO_LINK", "SAVE_STORE_INFO", drStoreInfo)


            '******************
            ' 固定値項目設定処理
            '******************
            Call setHashFixDataSetting(setHash, "SAVE_NEW_FIX", "SAVE_STORE_INFO")

        Catch Exp As Exception
            ' Wraps any failure with this method's name, as the other setters do.
            Throw New Exception("店舗情報設定処理にて例外エラー発生(setStoreInfoData)" & vbCrLf & Exp.Message)
        End Try
    End Function

    ''' <summary>
    ''' 店舗単価・金額設定処理
    ''' 店ごとの単価を持たない定義（PD_DELV_SELL_PRICE のあるもの）は、店舗行の売単価・出荷売単価を明細の売単価にし、
    ''' 納品売価金額・納品出荷売価金額を店の発注・出荷数量 × それで出し直す（明細の売単価を変えた後も店別が揃う）
    ''' </summary>
    ''' <param name="dr">データロウ</param>
    ''' <param name="drStoreInfo">データロウ(集計表の店舗行)</param>
    Private Sub setStorePriceData(ByVal dr As DataRow, ByVal drStoreInfo As DataRow)
        ' An empty result from getExtraValueNonErr means the PD_DELV_SELL_PRICE key is not set up,
        ' and the store row is then left untouched.
        If scr.getExtraValueNonErr("PD_DELV_SELL_PRICE") = String.Empty Then Exit Sub
        ' The detail's shipping sell price is the single price written into both store price
        ' columns, so a price edited on the detail reaches the store row passed in.
        Dim sellPrice As Decimal = GetDecimalItem(dr(scr.getExtraValue("SHIP_SELL_PRICE")), 0)
        drStoreInfo(scr.getExtraValue("PD_DELV_SELL_PRICE")) = sellPrice
        drStoreInfo(scr.getExtraValue("PD_DELV_SHIP_SELL_PRICE")) = sellPrice
        ' Amounts are rebuilt from the store's own quantities: the ordered quantity for the
        ' ordered amount and the shipped quantity for the shipped amount. Each is passed with the
        ' chain's sell-price calculation setting and maximum amount to calc.GetMoneyOfSalePrice,
        ' so the amounts follow the new price.
        drStoreInfo(scr.getExtraValue("PD_DELV_AMOUNT_SELL_PRICE")) = calc.GetMoneyOfSalePrice(GetDecimalItem(drStoreInfo(scr.getExtraValue("PD_DELV_ORDER_QUANT")), 0), sellPrice, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
        drStoreInfo(scr.getExtraValue("PD_DELV_SHIP_AMOUNT_SELL_PRICE")) = calc.GetMoneyOfSalePrice(GetDecimalItem(drStoreInfo(scr.getExtraValue("PD_DELV_SHIP_QUANT")), 0), sellPrice, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
    End Sub

    ''' <summary>
    ''' 最終納品先店舗情報作成処理
    ''' 店別情報の無い明細の店舗行（集計表データには加えない）：店舗は伝票の最終納品先、店の数量は明細の数量。
    ''' 最終納品先も、店舗行が明細から取る値 (SAVE_NEW_DETAIL_LINK) も読んだ時のままなら、控えた店舗行（集計表取引番号別数量訂正の出荷・欠品を持つ）をそのまま使う（明細番号は振り直す）
    ''' </summary>
    ''' <param name="dr">データロウ</param>
    ''' <returns>店舗行</returns>
    Private Function getFinlDelvStoreInfo(ByVal dr As DataRow) As DataRow
        ' hFinlDelvStoreInfo is keyed by the detail's line number as a string, and a missing key
        ' yields Nothing, which leads straight to building a new row. Otherwise held(0) is the
        ' held store row and held(1) the detail's ItemArray as it was read.
        Dim held() As Object = hFinlDelvStoreInfo(GetStringItem(dr(colLineNo)))
        Dim linkAry() As DataRow = Nothing
        ' Each link row maps a store-row column (its property name) to the detail column it is
        ' filled from (its property value).
        scr.getObjectPropertyAry(linkAry, "SAVE_NEW_DETAIL_LINK", "SAVE_STORE_INFO")
        ' The held row is dropped when the slip's final delivery code or name now differs from the
        ' one the held row carries.
        If held IsNot Nothing AndAlso (GetStringItem(held(0)("POD_FINL_DELV_CD")) <> GetStringItem(ListDr("OL_FINL_DELV_CD")) OrElse GetStringItem(held(0)("POD_FINL_DELV_NAME")) <> GetStringItem(ListDr("OL_FINL_DELV_NAME"))) Then held = Nothing
        For Each link As DataRow In linkAry
            ' The held row is also dropped when any linked detail column now differs from its
            ' value when read, looked up by ordinal in the saved ItemArray. Object.Equals treats
            ' two DBNull values as equal. A linked quantity changed from 10 to 12 discards the
            ' held row, while an edit to a column outside the links keeps it.
            If held IsNot Nothing AndAlso Not Object.Equals(dr(scr.getObjectPropertyValue(link)), held(1)(dr.Table.Columns(scr.getObjectPropertyValue(link)).Ordinal)) Then held = Nothing
        Next
        ' The child number is cleared so the reused row does not carry its old number. The row
        ' keeps the shipped, stockout and amount values it already holds.
        If held IsNot Nothing Then
            held(0)(scr.getExtraValue("PD_INDEX_CHILD")) = DBNull.Value
            Return held(0)
        End If
        ' NewRow gives a row with the picking table's schema without adding it to the table, so
        ' the picking data is unchanged. Callers tell this row from a held one by comparing its
        ' Table.
        Dim drStoreInfo As DataRow = dsPickingData.Tables(0).NewRow
        ' The sort key is "1" left-padded to LINE_NO_LENGTH, so a length of 5 gives "00001".
        drStoreInfo(scr.getExtraValue("SORT_KEY")) = "1".PadLeft(GetIntegerItem(scr.getExtraValue("LINE_NO_LENGTH")), "0"c)
        ' The code is passed through GetStringItem, while the name is copied as the raw value, so
        ' a DBNull name stays DBNull.
        drStoreInfo("POD_FINL_DELV_CD") = GetStringItem(ListDr("OL_FINL_DELV_CD"))
        drStoreInfo("POD_FINL_DELV_NAME") = ListDr("OL_FINL_DELV_NAME")
        ' Order, shipped and stockout quantities, in both piece and unit forms, are copied from
        ' the detail unchanged, so the one store carries the whole detail quantity.
        drStoreInfo("POD_DELV_ORDER_QUANT") = dr("OD_ORDER_QUANT")
        drStoreInfo("POD_DELV_ORDER_UNIT_QUANT") = dr("OD_ORDER_UNIT_QUANT")
        drStoreInfo("POD_DELV_SHIP_QUANT") = dr("OD_SHIP_QUANT")
        drStoreInfo("POD_DELV_SHIP_UNIT_QUANT") = dr("OD_SHIP_UNIT_QUANT")
        drStoreInfo("POD_DELV_STOCKOUT_QUANT") = dr("OD_STOCKOUT_QUANT")
        drStoreInfo("POD_DELV_STOCKOUT_UNIT_QUANT") = dr("OD_STOCKOUT_UNIT_QUANT")
        Return drStoreInfo
    End Function

    ''' <summary>
    ''' 集計表取引情報の行：伝票の行の写しで、合計は集計表に載る明細の値で出す（伝票の合計と同じ AutoCalcTotalProc）。
    ''' 控えた店舗行を使う明細 (getFinlDelvStoreInfo) は、その行が持つ明細の値（集計表取引番号別数量訂正の出荷・欠品・金額）で数える。そのような明細が無ければ伝票の行
    ''' </summary>
    ''' <returns>集計表取引情報に写す行</returns>
    Private Function getPickingTotalListDr() As DataRow
        ' Returns the live ListDr when nothing is held or no picking table exists, so in the usual
        ' case no copy is made.
        If hFinlDelvStoreInfo.Count = 0 OrElse dsPickingData.Tables.Count = 0 Then Return ListDr
        Dim linkAry() As DataRow = Nothing
        scr.getObjectPropertyAry(linkAry, "SAVE_NEW_DETAIL_LINK", "SAVE_STORE_INFO")
        ' Clone copies only the schema, and ImportRow then adds a copy of the header, so totals
        ' can be recalculated without touching the form's row.
        Dim dtList As DataTable = ListDr.Table.Clone
        dtList.ImportRow(ListDr)
        Dim dtDetail As DataTable = Nothing
        Dim blnHeld As Boolean = False
        ' All details are copied, including those left as read, because the totals must cover the
        ' whole slip.
        For Each dr As DataRow In DetailDrAry
            If dtDetail Is Nothing Then dtDetail = dr.Table.Clone
            dtDetail.ImportRow(dr)
            Dim drStoreInfoAry() As DataRow = Nothing
            ' Details that already have store rows in the picking data keep their own values. The
            ' call also rebuilds the SORT_KEY_INT helper column as a side effect.
            If getTargetStoreInfo(dr, drStoreInfoAry) Then Continue For
            Dim drStoreInfo As DataRow = getFinlDelvStoreInfo(dr)
            ' A freshly built row means the detail changed or nothing was held for it, so the
            ' detail's own values stand.
            If drStoreInfo.Table Is dsPickingData.Tables(0) Then Continue For
            For Each link As DataRow In linkAry
                ' The copied detail takes the held row's value for each linked column, which
                ' carries the shipped, stockout and amount figures from the per-slip quantity
                ' correction.
                dtDetail.Rows(dtDetail.Rows.Count - 1)(scr.getObjectPropertyValue(link)) = drStoreInfo(scr.getObjectPropertyName(link))
            Next
            blnHeld = True
        Next
        ' With no held row actually used, the live header is returned as is.
        If Not blnHeld Then Return ListDr
        Dim drList As DataRow = ListDr
        Dim drDetailAry() As DataRow = DetailDrAry
        ' ListDr and DetailDrAry are pointed at the copies so AutoCalcTotalProc recalculates the
        ' copy header from the adjusted details. Finally restores the real rows and runs
        ' AutoCalcTotalProc again, so the form's totals match its real details even if the first
        ' run throws.
        Try
            ListDr = dtList.Rows(0)
            DetailDrAry = dtDetail.Select()
            Call AutoCalcTotalProc()
        Finally
            ListDr = drList
            DetailDrAry = drDetailAry
            Call AutoCalcTotalProc()
        End Try
        ' The detached copy row is returned only to fill the picking header hash.
        Return dtList.Rows(0)
    End Function

#End Region

#Region "オンライン情報更新処理"

    ''' <summary>
    ''' オンライン情報（明細）更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdateOnlineData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' One timestamp is taken here and reused by the methods below for the dates they write, so
        ' header, detail and picking rows saved together share it.
        Try

            ' 更新日時（アプリ日付）の設定
            strDateNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

            ' データロウがない場合、制御終了
            If IsNothing(ListDr) Then
                ' A missing header row stops the save before any SQL is built.
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' データロウがない場合、制御終了
            If IsNothing(DetailDrAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '***************************
            ' 取引情報更新処理
            '***************************
            If UpdateListData(MyEngine) = False Then
                ' The header is updated first, and a False here stops before any detail row is
                ' written.
                Return False
            End If

            '***************************
            ' 取引明細情報更新処理
            '***************************
            If FlagDetailChange Then
                ' Without FlagDetailChange only the header and its picking header are updated.
                If UpdateDetailData(MyEngine) = False Then
                    Return False
                End If
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            ' Rethrown with this method's name, as the outermost layer of the message chain.
            Throw New Exception("オンラインデータ更新処理にて例外エラー発生(UpdateOnlineData)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

#Region "オンライン取引情報更新処理"

    ''' <summary>
    ''' オンライン取引情報更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdateListData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Builds one UPDATE for the header row and, when allowed, one for the picking header.
        Try

            '*************************************
            ' 取引情報の片方向データのSQL更新処理
            '*************************************
            ' 変数の初期化処理
            Dim setHash As IT2CommonLib.IT2EXHashTable = Nothing
            Dim SetDBEdit As New IT2DBEngine.clsSQLEdit
            Dim dr As DataRow = Nothing
            Dim strSQL As String = String.Empty
            Dim selChild As IT2CommonLib.IT2EXHashTable = Nothing
            ' selHash holds the WHERE keys: the detail key text box's bound column and text, then
            ' chain and user codes. setHash starts as Nothing and is passed to setSingleUpdateSet
            ' to be built from ListDr and the controls in grpList.
            Dim selHash As New IT2CommonLib.IT2EXHashTable

            '更新キー情報設定処理
            Call scr.setSingleBindDBWhere(txtDetailKey.Name, txtDetailKey.Text, selHash)

            ' チェーンコードの設定
            selHash.Add(scr.getExtraValue("CHAIN_CD"), Info.CHAIN_CODE)

            ' ユーザーコードの設定
            selHash.Add(scr.getExtraValue("USER_CD"), Info.USER_CODE)

            ' UpdateSET文の作成
            Call scr.setSingleUpdateSet(ListDr, grpList, setHash)

            ' 更新日時の設定
            Call setHashTable(setHash, scr.getExtraValue("UP_DATE"), strDateNow)

            ' 自動計算項目チェック処理
            Call AutoCalcTotalProc()

            ' マスタコード連携チェック処理（XML）
            Call MasterAutoCompleteFromXML(setHash)

            ' マスタコード連携チェック処理
            Call MasterAutoCompleteFromDB(setHash)

            ' 会計方式：22001 の場合
            If Info.CHAIN_MODE = 22001 Then
                ' 取引情報の出荷伝票日付が空白ではない場合
                If IsDBNull(ListDr("OL_SHIPTRANS_DATE")) = False Then
                    ' 取引情報の棚卸日に出荷伝票日付を設定する
                    Call setHashTable(setHash, "OL_EXTRA_DATE1", ListDr("OL_SHIPTRANS_DATE"))
                End If
            End If
            ' 会計方式：25001 の場合
            If Info.CHAIN_MODE = 25001 Then
                ' 取引情報の出荷伝票日付が空白ではない場合
                If IsDBNull(ListDr("OL_SHIPTRANS_DATE")) = False Then
                    ' 取引情報の棚卸日に出荷伝票日付を設定する
                    Call setHashTable(setHash, "OL_EXTRA_DATE1", ListDr("OL_SHIPTRANS_DATE"))
                End If
            End If

            '***********************************************************
            ' データ項目設定処理（取引情報の片方向データへの固定値項目設定処理）
            '***********************************************************
            ' チェーンにより取得するDataSetPathが変わるため（初期表示とは異なる）
            ' 画面初期表示に使用されるDataSetPathは「Package.xmlの「LoadMultiData_FROM」１箇所である
            ' 更新処理に使用されるDataSetPathはTableタグのpropの「DataSetPath」の属性（"DataSetPath"）である
            '   「LOAD_LIST（主にヘッダーデータのデータ取得）」
            ' LOAD_LISTのチェーンポイントを使用している

            Call setHashDataSetting(setHash, "SAVE_UPD_LIST", DATA_MODE, ListDr)

            '******************
            ' 固定値項目設定処理
            '******************
            Call setHashFixDataSetting(setHash, "SAVE_UPD_FIX_LIST", DATA_MODE)

            ' 会計方式：22001 の場合
            If Info.CHAIN_MODE = 22001 Then
                ' For 22001 a fixed-width label is built from three parts: OL_EXTRA_TEXT1 as it
                ' stands, the combo text padded with spaces to 20, and trimmed OL_EXTRA_TEXT3
                ' padded to 20. With "A1", "XYZ" and an empty third part the label is "A1", "XYZ"
                ' with 17 spaces, then 20 spaces: 42 characters.
                Dim keitaiLabel As String = String.Empty
                Dim stnkbetu As String = GetStringItem(ListDr("OL_EXTRA_TEXT1"))
                ' The combo text is padded untrimmed here but stored trimmed in OL_EXTRA_TEXT2
                ' below.
                Dim moyouhin As String = cboListCol29.Text
                Dim uranakopoint As String = GetStringItem(ListDr("OL_EXTRA_TEXT3")).Trim
                keitaiLabel += stnkbetu
                If (moyouhin = String.Empty) Then
                    keitaiLabel += "                    "
                Else
                    ' Substring(0, 20 - Length) needs the text to be at most 20 characters. A
                    ' longer one makes Substring throw, and the Catch reports it as this method's
                    ' exception.
                    keitaiLabel += moyouhin + "                    ".Substring(0, 20 - moyouhin.Length)
                End If
                If (uranakopoint = String.Empty) Then
                    keitaiLabel += "                    "
                Else
                    keitaiLabel += uranakopoint + "                    ".Substring(0, 20 - uranakopoint.Length)
                End If
                ' Set after the configured data and fixed items, so these are the last values put
                ' in for their keys.
                Call setHashTable(setHash, "OL_LABEL_FREE_KANA", keitaiLabel)
                Call setHashTable(setHash, "OL_EXTRA_TEXT2", cboListCol29.Text.Trim)
            End If

            ' 会計方式：29001 の場合
            If Info.CHAIN_MODE = 29001 Then
                ' For 29001 a 16-character code is built from four parts. Characters 1–2 and 3–4
                ' of OL_FREE_KANA are each padded to 2, the trimmed text box is padded to 11, and
                ' character 16 is added, or a space when it is absent.
                Dim shkbkbn As String = String.Empty
                ' Mid returns an empty or shorter string when OL_FREE_KANA is short, so "AB" gives
                ' zenhan "AB" and empty nouki and jimoto.
                Dim zenhan As String = Mid(GetStringItem(ListDr("OL_FREE_KANA")), 1, 2)
                Dim nouki As String = Mid(GetStringItem(ListDr("OL_FREE_KANA")), 3, 2)
                Dim jhnnum As String = txtListCol24.Text.Trim
                Dim jimoto As String = Mid(GetStringItem(ListDr("OL_FREE_KANA")), 16, 1)
                If zenhan.Equals(String.Empty) Then
                    shkbkbn = shkbkbn + "  "
                Else
                    shkbkbn = shkbkbn + zenhan + "  ".Substring(0, 2 - zenhan.Length)
                End If
                If nouki.Equals(String.Empty) Then
                    shkbkbn = shkbkbn + "  "
                Else
                    shkbkbn = shkbkbn + nouki + "  ".Substring(0, 2 - nouki.Length)
                End If
                If jhnnum.Equals(String.Empty) Then
                    shkbkbn = shkbkbn + "           "
                Else
                    ' With jhnnum "123" and OL_FREE_KANA "AB", the value is "AB", two spaces,
                    ' "123" and eight spaces, then one space. A number longer than 11 characters
                    ' makes Substring throw.
                    shkbkbn = shkbkbn + jhnnum + "           ".Substring(0, 11 - jhnnum.Length)
                End If
                If jimoto.Equals(String.Empty) Then
                    shkbkbn = shkbkbn + " "
                Else
                    shkbkbn = shkbkbn + jimoto
                End If
                Call setHashTable(setHash, "OL_EXTRA_TEXT2", shkbkbn)
                ' The bare trimmed number also goes to OL_EXTRA_TEXT1.
                Call setHashTable(setHash, "OL_EXTRA_TEXT1", jhnnum)
            End If

            '******************
            ' SQL文を作成する
            '******************
            ' DataRow作成処理
            MyEngine.makeDataRowUpdate(dr, "ORDERSHIP_LIST_UPDATE")

            ' SQL文作成処理
            strSQL = SetDBEdit.makeSQLUpdate(dr, setHash, selHash, selChild)

            '**************************************
            ' SQLを実行する
            '**************************************
            If MyEngine.executeSQL(strSQL) > 0 Then
                ' A positive result from executeSQL is taken as failure: ERR_MSG is shown and
                ' False returned before the picking header is touched.
                MsgBox("取引情報更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' The picking header is updated only when picking data is in use and the chain is not
            ' 24001 in store mode.
            If flagPickDataUse Then

                '******************************************************************
                ' 集計表テーブル更新処理（小売り店舗以外で削除時は行わない）
                '******************************************************************
                If Not ((Info.CHAIN_MODE = 24001) AndAlso (DATA_MODE = DATA_MODE_STORE)) Then

                    ' 集計表テーブル更新処理
                    If UpdatePickListData(MyEngine) = False Then
                        Return False
                    End If
                End If
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            ' Rethrown with this method's name; UpdateOnlineData adds its own prefix above it.
            Throw New Exception("取引情報更新設定処理にて例外エラー発生(UpdateListData)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

#Region "オンライン取引明細情報更新処理"

    ''' <summary>
    ''' オンライン取引明細情報更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdateDetailData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Writes one UPDATE per edited detail, then that detail's picking rows and pack-style
        ' rows, before moving to the next detail.
        Try

            '*************************************
            ' 取引明細情報の片方向データのSQL更新処理
            '*************************************
            ' 変数の初期化処理
            Dim setHash As New IT2CommonLib.IT2EXHashTable
            Dim SetDBEdit As New IT2DBEngine.clsSQLEdit
            Dim strSQL As String = String.Empty
            Dim selChild As New IT2CommonLib.IT2EXHashTable
            Dim selHash As New IT2CommonLib.IT2EXHashTable
            Dim strPickIndexChild As String = String.Empty
            ' Only details whose line number is in EditIndexAry are written; the rest are skipped
            ' along with their picking and pack-style rows.
            Dim dr As DataRow = Nothing

            '更新キー情報設定処理
            selHash = DetailWHash
            ' D_INDEX_CHILD names the detail child key column, added per row to the shared WHERE
            ' keys so each UPDATE targets one detail.
            strPickIndexChild = scr.getExtraValue("D_INDEX_CHILD")

            '各行のタグ内容を取得する
            For Each drDetail As DataRow In DetailDrAry

                '更新課後の行か確認する
                If EditIndexAry.Contains(drDetail(colLineNo)) Then

                    'Tagの初期化
                    setHash = New IT2CommonLib.IT2EXHashTable

                    ' 更新日時の設定
                    setHash.Add(scr.getExtraValue("D_UP_DATE"), strDateNow)

                    '***************************************
                    ' データ項目設定処理（取引明細情報への固定値項目設定処理）
                    '***************************************
                    Call setHashDataSetting(setHash, "SAVE_UPD_DETAIL", DATA_MODE, drDetail)

                    '******************
                    ' 固定値項目設定処理
                    '******************
                    Call setHashFixDataSetting(setHash, "SAVE_UPD_FIX_DETAIL", DATA_MODE)

                    '更新キー情報設定処理
                    If selHash.Contains(strPickIndexChild) Then
                        ' The previous row's child key is removed first, so after the Add the
                        ' WHERE keys hold only this row's value.
                        selHash.Remove(strPickIndexChild)
                    End If
                    ' The key comes from the detail row itself, so the value shown on the row
                    ' decides which database detail is updated.
                    selHash.Add(strPickIndexChild, drDetail(strPickIndexChild))

                    '******************
                    ' SQL文を作成する
                    '******************
                    ' DataRow作成処理
                    MyEngine.makeDataRowUpdate(dr, "ORDERSHIP_DETAILS_UPDATE")

                    ' SQL文作成処理
                    strSQL = SetDBEdit.makeSQLUpdate(dr, setHash, selHash, selChild)

                    '**************************************
                    ' SQLを実行する
                    '**************************************
                    If MyEngine.executeSQL(strSQL) > 0 Then
                        ' The first failing detail stops the loop; statements for earlier details
                        ' have already been executed by then.
                        MsgBox("取引明細情報更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                    '**********************************************************
                    ' 集計表情報明細更新処理
                    '**********************************************************
                    If flagPickDataUse Then

                        ' 小売り店舗以外で削除時は行わない
                        If Not ((Info.CHAIN_MODE = 24001) AndAlso (DATA_MODE = DATA_MODE_STORE)) Then

                            ' 集計表明細情報更新処理
                            If UpdatePickData(MyEngine, drDetail) = False Then
                                ' Picking detail and store rows follow the same 24001 store-mode
                                ' rule as the picking header.
                                Return False
                            End If
                        End If
                    End If

                    '*******************************
                    ' 荷姿情報の登録
                    '*******************************
                    If flagPackStyleUse Then

                        ' 既存荷姿情報の削除用条件の設定処理
                        Dim setChildHash As New IT2CommonLib.IT2EXHashTable

                        ' 条件の設定
                        setChildHash.Add(scr.getExtraValue("PACK_D_INDEX"), KeyIndex)
                        ' The delete condition names the slip index, chain, user and this detail's
                        ' child key, so only this detail's pack-style rows are removed.
                        setChildHash.Add(scr.getExtraValue("PACK_CHAIN_CD"), Info.CHAIN_CODE)
                        setChildHash.Add(scr.getExtraValue("PACK_USER_CD"), Info.USER_CODE)
                        setChildHash.Add(scr.getExtraValue("PACK_D_INDEX_CHILD"), GetStringItem(drDetail(scr.getExtraValue("D_INDEX_CHILD"))))

                        ' 削除SQL文の作成
                        strSQL = SetDBEdit.makeSelectDs2DeleteSQL(dsPackStyle, setChildHash)

                        ' SQL文を実行（削除処理）
                        If MyEngine.executeSQL(strSQL) > 0 Then
                            ' The delete comes before the insert, so a re-save replaces this
                            ' detail's pack-style rows rather than adding to them.
                            MsgBox("既存荷姿情報の削除に失敗しました" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                            Return False
                        End If

                        ' 登録処理
                        If dsExistData(dsPackStyle) Then
                            ' When dsPackStyle holds no data nothing is inserted, and the detail
                            ' is left with no pack-style rows after the delete.
                            If setPackageStyleData(MyEngine, drDetail) = False Then Return False
                        End If

                    End If

                End If

            Next

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            Throw New Exception("取引明細情報更新設定処理にて例外エラー発生(UpdateDetailData)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

#Region "集計表（取引情報・取引明細情報）更新処理"

    ''' <summary>
    ''' 集計表（取引情報・取引明細情報）更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdatePickData(ByRef MyEngine As IT2DBEngine.clsBaseEngine, ByVal drDetail As DataRow) As Boolean

        ' Updates the picking rows for one detail by delegating to UpdatePickDetailData once the
        ' picking dataset is confirmed.
        Try

            '*******************************************************
            ' 集計表用取引情報テーブルの有無チェック
            '*******************************************************
            If dsExistData(dsPickingData) = False Then
                ' A missing picking dataset raises an exception rather than returning False. The
                ' message passes up through UpdateDetailData and UpdateOnlineData, so the user
                ' sees the UpdateOnlineData, UpdateDetailData and UpdatePickData prefixes, then
                ' 店舗情報が存在しません, each on its own line.
                Throw New Exception("店舗情報が存在しません")
            End If

            '***************************************
            ' データ項目設定処理（集計表明細情報への固定値項目設定処理）
            '***************************************
            ' ひとまず集計表テーブルの更新は、現在の取引情報テーブルの取引明細がｎ行目だったデータが存在し
            ' 2行以上存在する場合は以降のロジックを考えることとする（取引明細に対しての集計表テーブルが1対多の場合の対応未）
            ' 今回取引明細の行数に対して、集計表テーブルの行数は2行以上だった事象をきっかけとして対応を進める

            '集計表内のデータを更新する処理
            If UpdatePickDetailData(MyEngine, drDetail) = False Then
                Return False
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            ' Wraps with this method's name, adding one more line to the chain.
            Throw New Exception("集計表情報更新処理にて例外エラー発生(UpdatePickData)" & vbCrLf & Exp.Message)
        End Try

    End Function

    ''' <summary>
    ''' 集計表（取引情報）更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdatePickListData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' The picking header is keyed by KeyIndexPickList with chain and user, the same key
        ' setPickingListData writes. Its values come from ListDr with an empty mode.
        Try

            ' 変数の初期化処理
            Dim setHash As New IT2CommonLib.IT2EXHashTable
            Dim SetDBEdit As New IT2DBEngine.clsSQLEdit
            Dim dr As DataRow = Nothing
            Dim strSQL As String = String.Empty
            Dim selChild As New IT2CommonLib.IT2EXHashTable
            Dim selHash As New IT2CommonLib.IT2EXHashTable

            ' 更新キー情報設定処理
            selHash = New IT2CommonLib.IT2EXHashTable

            ' 集計表キー用INDEXキーの設定
            selHash.Add(scr.getExtraValue("P_INDEX"), KeyIndexPickList)

            ' チェーンコードの設定
            selHash.Add(scr.getExtraValue("P_CHAIN_CD"), Info.CHAIN_CODE)

            ' ユーザーコードの設定
            selHash.Add(scr.getExtraValue("P_USER_CD"), Info.USER_CODE)

            ' 更新日時の設定
            Call setHashTable(setHash, scr.getExtraValue("P_UP_DATE"), strDateNow)

            '*********************************************************
            ' データ項目設定処理（集計表テーブルへの固定値項目設定処理）
            '*********************************************************
            ' DataSetPathプロパティの値を取得する
            ' 集計表取引情報の設定をする
            ' チェーンにより取得するDataSetPathが変わるため（初期表示とは異なる）
            ' 画面初期表示に使用されるDataSetPathは「Package.xmlの「LoadMultiData_FROM」１箇所である
            ' 更新処理に使用されるDataSetPathはTableタグのpropの「DataSetPath」の属性（"DataSetPath"）である
            '   「LOAD_LIST（主にヘッダーデータのデータ取得）」
            '     LOAD_LISTのチェーンポイントを使用している

            ' データ項目設定処理（取引情報）
            Call setHashDataSetting(setHash, "SAVE_UPD_PICK_LIST", "", ListDr)

            '******************
            ' 固定値項目設定処理
            '******************
            Call setHashFixDataSetting(setHash, "SAVE_UPD_FIX_PICK_LIST", "")

            '******************
            ' SQL文を作成する
            '******************
            ' DataRow作成処理
            MyEngine.makeDataRowUpdate(dr, "PICKING_ORDERSHIP_LIST_UPDATE")

            ' SQL文作成処理
            strSQL = SetDBEdit.makeSQLUpdate(dr, setHash, selHash, selChild)

            '**************************************
            ' SQLを実行する
            '**************************************
            If MyEngine.executeSQL(strSQL) > 0 Then
                ' Failure is reported with the engine's ERR_MSG, and False is passed back to
                ' UpdateListData.
                MsgBox("集計表ヘッダ情報更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            Throw New Exception("集計表取引情報更新設定処理にて例外エラー発生(UpdatePickListData)" & vbCrLf & Exp.Message)
        End Try

    End Function

    ''' <summary>
    ''' 集計表（取引明細情報）更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdatePickDetailData(ByRef MyEngine As IT2DBEngine.clsBaseEngine, ByVal drDetail As DataRow) As Boolean

        ' Updates the picking detail row for one detail first, then the store rows recorded as
        ' edited for it.
        Try

            '=======================================================================
            ' 集計表テーブル（取引明細情報）の更新データの設定をする
            '=======================================================================
            ' 変数の初期化処理
            Dim setHash As New IT2CommonLib.IT2EXHashTable
            Dim SetDBEdit As New IT2DBEngine.clsSQLEdit
            Dim dr As DataRow = Nothing
            Dim strSQL As String = String.Empty
            Dim selChild As New IT2CommonLib.IT2EXHashTable
            Dim selHash As New IT2CommonLib.IT2EXHashTable
            Dim selStoreHash As New IT2CommonLib.IT2EXHashTable
            Dim drStoreInfoAry() As DataRow = Nothing
            ' UpKey1 and UpKey2 are empty when not configured. They decide below which store rows
            ' are updated and how those rows are keyed.
            Dim UpKey1 = scr.getExtraValueNonErr("UPDATE_KEY_1")
            Dim UpKey2 = scr.getExtraValueNonErr("UPDATE_KEY_2")

            ' ハッシュのキーの取得処理
            Dim strKey As String = GetStringItem(drDetail(colLineNo))

            ' 店舗情報編集ハッシュの初期化
            Dim hStoreEdit As New IT2CommonLib.IT2EXHashTable
            ' hStoreInfoEdit maps a detail's line number to the store edits made for it. With no
            ' entry the empty table matches no store row, whether or not UpKey1 is set.
            If hStoreInfoEdit.Contains(strKey) Then
                hStoreEdit = DirectCast(hStoreInfoEdit(strKey), IT2CommonLib.IT2EXHashTable)
            End If

            ' 更新キー情報設定処理
            selHash = New IT2CommonLib.IT2EXHashTable

            ' 集計表ヘッダーINDEXキーの設定処理
            selHash.Add(scr.getExtraValue("PD_INDEX"), KeyIndexPickList)

            ' チェーンコードの設定
            selHash.Add(scr.getExtraValue("PD_CHAIN_CD"), Info.CHAIN_CODE)

            ' ユーザーコードの設定
            selHash.Add(scr.getExtraValue("PD_USER_CD"), Info.USER_CODE)

            ' 取引明細行No(PIKKING_LINE_NO)設定処理
            selHash.Add(scr.getExtraValue("PIKKING_LINE_NO"), GetStringItem(drDetail(scr.getExtraValue("D_LINE_NO"))))

            ' 更新日時の設定
            setHash = New IT2CommonLib.IT2EXHashTable
            ' The picking detail row is found by index, chain, user and PIKKING_LINE_NO equal to
            ' the detail's D_LINE_NO, and receives the detail's values under SAVE_UPD_PICK_DETAIL.
            Call setHashTable(setHash, scr.getExtraValue("PD_UP_DATE"), strDateNow)

            '*********************************************************
            ' データ項目設定処理（集計表テーブルへの固定値項目設定処理）
            '*********************************************************
            Call setHashDataSetting(setHash, "SAVE_UPD_PICK_DETAIL", String.Empty, drDetail)

            '******************
            ' 固定値項目設定処理
            '******************
            Call setHashFixDataSetting(setHash, "SAVE_UPD_FIX_PICK_DETAIL", "")

            ' DataRow作成処理
            MyEngine.makeDataRowUpdate(dr, "PICKING_ORDERSHIP_DETAILS_UPDATE")

            ' SQL文作成処理
            strSQL = SetDBEdit.makeSQLUpdate(dr, setHash, selHash, selChild)

            '**************************************
            ' SQLを実行する
            '**************************************
            If MyEngine.executeSQL(strSQL) > 0 Then
                ' A failure here stops before any store row of this detail is touched.
                MsgBox("集計表明細情報更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '=========================================================
            ' 集計表テーブル（取引明細情報）の店舗情報の更新
            '=========================================================
            If dsExistData(dsPickingData) AndAlso
                getTargetStoreInfo(drDetail, drStoreInfoAry) Then

                ' 各行のタグ内容を取得する
                For Each drStoreInfo As DataRow In drStoreInfoAry

                    ' 集計表と取引明細の対応を更新キーで判定する
                    If If(UpKey1.Equals(String.Empty), hStoreEdit.Count > 0, hStoreEdit.Contains(drStoreInfo(UpKey1))) Then

                        '****************************************************
                        '集計表の情報内容取得処理
                        '****************************************************
                        ' Hashの初期化
                        setHash.Clear()

                        ' データ項目設定処理
                        Call setHashDataSetting(setHash, "SAVE_UPD_PICK_STORE_INFO", "", drStoreInfo)

                        ' 固定項目設定処理
                        Call setHashFixDataSetting(setHash, "SAVE_UPD_FIX_PICK_STORE_INFO", "")

                        ' 更新キーの設定
                        selStoreHash.Clear()

                        ' 条件の設定　集計表キー項目
                        For i As Integer = 0 To selHash.Count - 1
                            ' Only store rows passing the check above reach this point. Without
                            ' UpKey1 that is every store row of the detail once any store edit was
                            ' recorded for it; otherwise only rows whose UpKey1 value was
                            ' recorded, so with a store code key and an edit for "0101" just that
                            ' row. The detail-level keys are copied pair by pair into a fresh
                            ' condition table.
                            selStoreHash.Add(selHash.Keys(i), selHash.Values(i))
                        Next

                        ' キー情報の設定（取引明細との対応となる）
                        If Not UpKey1.Equals(String.Empty) Then
                            ' UpKey1 and UpKey2, when set, narrow the update to the store row
                            ' itself. With neither set, the WHERE keys equal those of the detail's
                            ' main picking row.
                            selStoreHash.Add(UpKey1, GetStringItem(drStoreInfo(UpKey1)))
                        End If

                        If Not UpKey2.Equals(String.Empty) Then
                            selStoreHash.Add(UpKey2, GetStringItem(drStoreInfo(UpKey2)))
                        End If

                        ' DataRow作成処理
                        MyEngine.makeDataRowUpdate(dr, "PICKING_ORDERSHIP_DETAILS_UPDATE")

                        ' SQL文作成処理
                        strSQL = SetDBEdit.makeSQLUpdate(dr, setHash, selStoreHash, selChild)

                        '**************************************
                        ' SQLを実行する
                        '**************************************
                        If MyEngine.executeSQL(strSQL) > 0 Then
                            ' The first failing store row stops the loop, leaving later store rows
                            ' of this detail unwritten.
                            MsgBox("集計表明細情報（店舗情報）更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                            Return False
                        End If
                    End If
                Next
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            ' Rethrown with this method's name inside the UpdatePickData prefix.
            Throw New Exception("集計表取引明細情報更新設定処理にて例外エラー発生(UpdatePickDetailData)" & vbCrLf & Exp.Message)
        End Try

    End Function

    ''' <summary>
    ''' 対象店舗情報取得処理
    ''' </summary>
    ''' <param name="drDetail">取引明細行</param>
    ''' <returns>True:店舗情報あり False：店舗情報なし</returns>
    ''' <remarks></remarks>
    Private Function getTargetStoreInfo(ByVal drDetail As DataRow, _
                                        ByRef drStoreInfoAry() As DataRow) As Boolean

        ' Returns the detail's store rows from the picking table, sorted numerically by sort key;
        ' False means the detail has none.
        Try

            ' 対象キー情報の設定
            Dim PickingLineNoKey As String = scr.getExtraValue("PIKKING_LINE_NO")
            ' The line number comes from colLineNo and is compared with PIKKING_LINE_NO as a
            ' quoted string in a DataTable.Select filter.
            Dim PickingLineNoValue As String = GetStringItem(drDetail(colLineNo))

            ' 対象データの取得
            Dim strWhere As String = PickingLineNoKey & " = '" & PickingLineNoValue & "'"
            Dim strOrderBy As String = scr.getExtraValue("SORT_KEY")
            Dim strOrderByTemp As String = strOrderBy & "_INT"

            ' Reset first so a caller never sees rows from an earlier call if Select fails.
            drStoreInfoAry = Nothing

            ' そもそも列が存在するか確認
            If dsPickingData.Tables(0).Columns.Contains(strOrderByTemp) Then
                ' The helper column is dropped before it is added again, because adding an
                ' existing column name throws. The picking table keeps this column afterwards,
                ' which is why setStoreInfoData skips it.
                dsPickingData.Tables(0).Columns.Remove(strOrderByTemp)
            End If

            ' The expression column converts SORT_KEY to Int32 so Select orders store rows
            ' numerically: keys "2" and "10" come out 2 then 10, where text order would put "10"
            ' first. A key that is not a number makes evaluating the column throw.
            dsPickingData.Tables(0).Columns.Add(strOrderByTemp, System.Type.GetType("System.Int32"), "Convert(" + strOrderBy + ",'System.Int32')")
            drStoreInfoAry = dsPickingData.Tables(0).Select(strWhere, strOrderByTemp)

            ' 該当データが存在しない場合、制御を終了する
            If drStoreInfoAry.Length = 0 Then
                ' No matching store row means the detail has no store breakdown, which callers
                ' handle by skipping store updates or building a final-delivery row.
                Return False
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            Throw New Exception("対象店舗情報取得処理にて例外エラー発生(getTargetStoreInfo)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

#Region "更新処理"

    ''' <summary>
    ''' ファイル入力データ／送信済データ更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UpdateFileAndSendData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Follows the same sequence as UpdateOnlineData: timestamp, row checks, header, then
        ' details when FlagDetailChange is set. The work goes through the file-input and sent-data
        ' update methods instead.
        Try

            ' 更新日時（アプリ日付）の設定
            strDateNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

            ' データロウがない場合、制御終了
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' データロウがない場合、制御終了
            If IsNothing(DetailDrAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '***************************
            ' 取引情報更新処理
            '***************************
            If UpdateFileAndSendListData(MyEngine) = False Then
                ' A failed header update stops before any detail is written.
                Return False
            End If

            '***************************
            ' 取引明細情報更新処理
            '***************************
            If FlagDetailChange Then
                If UpdateFileAndSendDetailData(MyEngine) = False Then
                    Return False
                End If
            End If

            '******************
            ' 処理終了
            '******************
            Return True

        Catch Exp As Exception
            ' Rethrown with this method's name as the outermost prefix.
            Throw New Exception("ファイル入力データ／送信済データ更新処理にて例外エラー発生(UpdateFileAndSendData)" & vbCrLf & Exp.Message)
        End Try
    End Function

#End Region

End Class
