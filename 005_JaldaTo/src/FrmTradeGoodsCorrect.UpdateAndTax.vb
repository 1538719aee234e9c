' Saves the on-screen shipment corrections held in ListDrAry to the database in one transaction,
' and works out consumption tax for single lines and for slip totals. UpdateList first runs chain
' mode "15001" prompts: for each row whose OD_SHIP_QUANT fell below OD_EXTRA_NUM1, the user may
' split the remainder onto a new slip number, found through getAutoTradeNo and checkTradeNo and
' kept in htWKNewTradeNo. Only after all prompts does it open the transaction, insert the split
' slips, update each row stamped with strNow, re-read the slip sums and rewrite the header.
' getTaxCal supplies line tax (kind 0) and header tax (kind 1). Any failing statement rolls back
' everything, and auto-numbering is advanced only after the commit.
Imports IT2CommonLib.IT2EXCommon
Imports IT2CommonLib.IT2EXCommon.clsExtra

Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region "Update"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 更新処理
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub UpdateList()
        ' Declared outside the Try so the Catch block can roll back the transaction on whatever
        ' engine was obtained.
        Dim eg As IT2DBEngine.clsBaseEngine = Nothing
        Try
            Dim dpColval As IT2CommonLib.IT2EXHashTable
            Dim dpWhere As IT2CommonLib.IT2EXHashTable
            Dim dpColSet As IT2CommonLib.IT2EXHashTable
            Dim SQLEdit As IT2DBEngine.clsSQLEdit
            Dim StrSQL As String
            Dim strColumn As String
            Dim Err As Boolean
            Dim DataRow As System.Data.DataRow
            ' Stock-out quantity and unit values, computed fresh for each updated row before being
            ' written to the detail record.
            Dim sngStockOutSuryo As Double
            Dim sngStockOutTanka As Double
            'SUM結果取得
            Dim sngShipQuantTotal As Double
            ' These four totals and tmpTaxSum are filled by reading ORDERSHIP_SUM. If a read
            ' returns no row, they keep the previous row's values, or zero on the first row.
            Dim sngShipUnitQuantTotal As Double
            Dim sngShipAmountOrignlPriceTotal As Double
            Dim sngShipAmountSellPriceTotal As Double
            Dim dbCtl As IT2DBctl.clsdbctl
            ' Counts number probes for one split row across both search loops. It is reset only
            ' when the user answers Yes, so the 1000 cap covers the first search and every
            ' re-selection together.
            Dim intKariNum As Integer
            ' Counts how many proposed numbers the user has refused for the current row. The tenth
            ' refusal aborts the save.
            Dim intTradeNoSearch As Integer
            ' Offset passed to getAutoTradeNo. It is never reset between rows, so a later split
            ' row starts searching beyond the numbers already offered or taken earlier in this
            ' save.
            Dim intTradeNoCount As Integer
            Dim strUPDATE_DATE As String
            ' Maps "OL_TRADE_NUMBER:OD_LINE_NO" to the formatted new slip number. The save loop
            ' uses membership in this table to decide which rows get a new slip inserted.
            Dim htWKNewTradeNo As System.Collections.Hashtable
            Dim strKey As String

            Dim tmpDrBase As System.Data.DataRow
            Dim tmpTaxSum As Double
            Dim tmpTotalUnitQuant As Double
            Dim tmpTotalQuant As Double
            Dim tmpTotalAmount1 As Double
            Dim tmpTotalAmount2 As Double

            SQLEdit = New IT2DBEngine.clsSQLEdit
            Err = False

            intTradeNoSearch = 0
            intTradeNoCount = 0
            htWKNewTradeNo = New System.Collections.Hashtable

            ' Without the engine controller nothing can be saved, so the method stops before
            ' touching any row.
            If IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            With Me
                ' The engine is chosen by the name returned for the grpList group. The same engine
                ' later runs every INSERT and UPDATE and owns the transaction.
                eg = Info.DBECTL.getEngine(Me.scr.getMainDBEngineName_G(.grpList.Name))
            End With
            If IsNothing(eg) = True Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'Contextmenu使用不可
            Me.setKinkiEnabled(False)
            ' Splitting is offered only in chain mode "15001". In other modes the rows go straight
            ' to the save loop.
            If Info.CHAIN_MODE = "15001" Then
                For i As Integer = 0 To ListDrAry.Length - 1
                    ' OD_EXTRA_NUM1 holds the quantity saved last time (see the update at 321).
                    ' For example, a stored value of 10 and a new ship quantity of 7 triggers the
                    ' prompt, and a split would carry the remaining 3.
                    If ListDrAry(i)("OD_SHIP_QUANT") < ListDrAry(i)("OD_EXTRA_NUM1") Then

                        'メッセージ
                        Select Case MsgBox("数量が変更されています。" & vbNewLine & _
                        "残数分の伝票分かれ伝票を自動作成しますか？" & vbNewLine & vbNewLine & _
                        "「はい」…作成する" & vbNewLine & _
                        "「いいえ」…作成しない（数量変更のみ）" & vbNewLine & _
                        "「キャンセル」…保存しない", vbYesNoCancel Or MsgBoxStyle.Information, Me.scr.getMyTitle())

                            ' No keeps the reduced quantity on the original slip. The row is still
                            ' stamped below, so it is saved.
                            Case MsgBoxResult.No
                                'NOは何も処理をしない

                            Case MsgBoxResult.Yes

                                '自動採番確認用
                                If getAutoTradeNo(intTradeNoCount) = "False" Then
                                    ' getAutoTradeNo signals a missing numbering master by
                                    ' returning the string "False". The save stops before any
                                    ' database work.
                                    MsgBox("自動採番マスタの登録をしてください", vbExclamation, Me.Text)
                                    Me.cboKeyNo.Enabled = True
                                    Exit Sub
                                End If

                                ' While checkTradeNo("ALL") reports a positive count, the offset
                                ' is advanced and a new candidate is requested. After 1000 probes
                                ' the save is abandoned.
                                intKariNum = 0
                                While checkTradeNo("ALL") > 0
                                    intKariNum = intKariNum + 1
                                    intTradeNoCount = intTradeNoCount + 1
                                    getAutoTradeNo(intTradeNoCount)
                                    If intKariNum >= 1000 Then
                                        MsgBox("次回採番番号の検索回数を超えました" & vbNewLine & _
                                                "自動採番マスタにて【次回採番番号】を見直してください", MsgBoxStyle.Information, Me.Text)
                                        Me.cboKeyNo.Enabled = True
                                        Exit Sub
                                    End If
                                End While

                                intTradeNoSearch = 0

                                ' Loops until the user accepts a proposed number. Each refusal
                                ' skips to the next free candidate.
                                While 1

                                    ' The same "000000000" format is used when the number is
                                    ' stored at 141, so the number confirmed here is the one
                                    ' written to both new records.
                                    If MsgBox("新しい伝票番号を「" & Format(Me.strUpdateTradeNoKinki, "000000000") & "」で作成します。" & vbNewLine & _
                                           "よろしいですか？", vbYesNo, Me.scr.getMyTitle()) = vbYes Then

                                        ' Moving past the accepted number keeps the next split row
                                        ' in this save from being offered it again.
                                        intTradeNoCount = intTradeNoCount + 1
                                        Exit While

                                    Else

                                        intTradeNoSearch = intTradeNoSearch + 1
                                        intTradeNoCount = intTradeNoCount + 1

                                        ' Leaving here happens before the transaction starts, so
                                        ' nothing has been written. The Finally block still
                                        ' re-enables the context menu.
                                        If intTradeNoSearch >= 10 Then
                                            MsgBox("伝票番号の再選択が10回以上行われました。新伝票作成処理を中止します。", vbExclamation, Me.scr.getMyTitle())
                                            Exit Sub
                                        End If
                                        getAutoTradeNo(intTradeNoCount)
                                        ' Same search as above, but the candidate is requested
                                        ' before the offset moves. intKariNum continues from the
                                        ' earlier search rather than restarting at zero.
                                        While checkTradeNo("ALL") > 0
                                            getAutoTradeNo(intTradeNoCount)
                                            intKariNum = intKariNum + 1
                                            intTradeNoCount = intTradeNoCount + 1
                                            If intKariNum >= 1000 Then
                                                MsgBox("次回採番番号の検索回数を超えました" & vbNewLine & _
                                                        "自動採番マスタにて【次回採番番号】を見直してください", MsgBoxStyle.Information, Me.Text)
                                                Me.cboKeyNo.Enabled = True
                                                Exit Sub
                                            End If
                                        End While

                                    End If

                                End While

                                '出荷伝票番号と新伝票番号を対にする
                                htWKNewTradeNo.Add(ListDrAry(i)("OL_TRADE_NUMBER") & ":" & ListDrAry(i)("OD_LINE_NO"), Format(Me.strUpdateTradeNoKinki, "000000000"))

                            ' Cancel leaves before the transaction opens, so nothing is written to
                            ' the database.
                            Case MsgBoxResult.Cancel
                                '保存しない
                                Exit Sub

                        End Select
                        ' 答えた行は画面で直した行と同じく保存し、移送数をその出荷数量にする（出荷確定ファイル入力で減った行も次の保存では分けない）
                        ListDrAry(i).Item(scr.getExtraValue("UP_DATE")) = Format(strNow, "yyyy/MM/dd HH:mm:ss")

                    End If
                Next

            End If

            ' The transaction begins only after every prompt has been answered, so no user choice
            ' can leave a half-written save.
            eg.engineTransStart()

            ' This separate controller is used only to read ORDERSHIP_SUM. All writes go through
            ' the engine.
            dbCtl = Info.DBECTL.getDBctl(scr.getExtraValue("DBKEY"))

            ' Each row passes through up to two stages: inserting a split slip (chain mode only),
            ' then updating itself if its UP_DATE equals strNow.
            For cnt3 As Integer = 0 To ListDrAry.Length - 1

                dpColval = New IT2CommonLib.IT2EXHashTable
                dpWhere = New IT2CommonLib.IT2EXHashTable


                If Info.CHAIN_MODE = "15001" Then
                    If True = htWKNewTradeNo.Contains(ListDrAry(cnt3)("OL_TRADE_NUMBER") & ":" & ListDrAry(cnt3)("OD_LINE_NO")) Then

                        ' A millisecond timestamp is used as both OD_INDEX and OL_INDEX, so the
                        ' new detail and its new header share one index value.
                        strKey = Format(System.DateTime.Now, "yyMMddHHmmssfff")
                        strUPDATE_DATE = CDate(System.DateTime.Now)

                        '欠品
                        '移送を出荷明細に追加
                        For Each objColumn As System.Data.DataColumn In ListDrAry(cnt3).Table.Columns
                            ' Copies every "OD" column of the original row as the base of the new
                            ' detail. The Adds that follow give the new slip its own values for
                            ' index, trade number, quantities, amounts and line number.
                            If objColumn.ColumnName.Substring(0, 2) = "OD" Then
                                dpColval.Add(CStr(objColumn.ColumnName), CObj(ListDrAry(cnt3)(objColumn.ColumnName)))
                            End If
                        Next
                        dpColval.Add("OD_INDEX", strKey, True)
                        dpColval.Add("OD_TRADE_NUMBER", htWKNewTradeNo(ListDrAry(cnt3)("OL_TRADE_NUMBER") & ":" & ListDrAry(cnt3)("OD_LINE_NO")), True)
                        ' OD_EXTRA_NUM1 and OD_SHIP_QUANT are both set to the remainder. With 10
                        ' and 7, both become 3, so the new slip is not offered another split
                        ' unless its quantity drops below 3.
                        dpColval.Add("OD_EXTRA_NUM1", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)("OD_SHIP_QUANT"), True)
                        dpColval.Add("OD_SHIP_QUANT", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)("OD_SHIP_QUANT"), True)


                        strColumn = Me.scr.getGroupBindDBColumnName("txtX")
                        ' Computed as (OD_EXTRA_NUM1 − txtY column) ÷ txtQ column, passed through
                        ' RoundMath with arguments 0 and 3.
                        dpColval.Add(strColumn, _
                                    RoundMath(((ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY"))) / ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtQ"))), 0, 3), True)
                        ' The new slip holds this single line, so it is always numbered "01".
                        dpColval.Add("OD_LINE_NO", "01", True)
                        strColumn = Me.scr.getGroupBindDBColumnName("txt1")
                        ' Amounts use the same remaining quantity, priced with the txtR column
                        ' through "ORIGNL" and the txtS column through "SELL".
                        dpColval.Add(strColumn, _
                                        AmountPriceMath("ORIGNL", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtR"))), True)
                        strColumn = Me.scr.getGroupBindDBColumnName("txt2")


                        dpColval.Add(strColumn, _
                                        AmountPriceMath("SELL", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtS"))), True)

                        ' The original row's in-memory line tax is recomputed from its own txt1
                        ' amount. The new detail instead gets tax on the remainder's ORIGNL
                        ' amount, using row cnt3's tax code and rate.
                        ListDrAry(cnt3)(Me.scr.getExtraValue("D_SHIP_ITEM_TAX")) = getTaxCal(ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txt1")), 0, cnt3)
                        dpColval.Add(Me.scr.getExtraValue("D_SHIP_ITEM_TAX"), getTaxCal(AmountPriceMath("ORIGNL", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtR"))), 0, cnt3), True)

                        'SQLの構築
                        eg.makeDataRowInsert(DataRow, "ORDERSHIP_DETAILS_INSERT")



                        ' A nonzero result from executeSQL counts as failure. The loop stops, and
                        ' the transaction is rolled back after the loop.
                        StrSQL = SQLEdit.makeSQLInsert(DataRow, dpColval)
                        If eg.executeSQL(StrSQL) <> 0 Then
                            Err = True
                            Exit For
                        End If


                        '移送を伝票明細に追加
                        dpColval = New IT2CommonLib.IT2EXHashTable
                        dpWhere = New IT2CommonLib.IT2EXHashTable

                        For Each objColumn As System.Data.DataColumn In ListDrAry(cnt3).Table.Columns
                            ' Builds the new header from the original row's "OL" columns, then
                            ' overrides index, trade number and update time.
                            If objColumn.ColumnName.Substring(0, 2) = "OL" Then
                                dpColval.Add(CStr(objColumn.ColumnName), CObj(ListDrAry(cnt3)(objColumn.ColumnName)))
                            End If
                        Next
                        dpColval.Add("OL_INDEX", strKey, True)
                        dpColval.Add("OL_TRADE_NUMBER", htWKNewTradeNo(ListDrAry(cnt3)("OL_TRADE_NUMBER") & ":" & ListDrAry(cnt3)("OD_LINE_NO")), True)
                        dpColval.Add(Me.scr.getExtraValue("UP_DATE"), strUPDATE_DATE, True)

                        ' Clearing the print dates makes the new slip appear not yet printed.
                        dpColval.Add(Me.scr.getExtraValue("PRINT_PICK_DATE"), System.DBNull.Value, True)
                        dpColval.Add(Me.scr.getExtraValue("PRINT_ORDER_DATE"), System.DBNull.Value, True)
                        dpColval.Add(Me.scr.getExtraValue("PRINT_STOCKOUT_DATE"), System.DBNull.Value, True)
                        dpColval.Add(Me.scr.getExtraValue("PRINT_TRANSLIST_DATE"), System.DBNull.Value, True)

                        ' Only a row whose fixed status equals FixedFlg has its ship-fix date
                        ' cleared. Its credit-sale date is also cleared when CREDITSALE_MODE is 1.
                        If Not ListDrAry(cnt3)(Me.scr.getExtraValue("FixedStatus_column")) Is System.DBNull.Value Then
                            If ListDrAry(cnt3)(Me.scr.getExtraValue("FixedStatus_column")) = FixedFlg Then
                                dpColval.Add(Me.scr.getExtraValue("SHIPFIX_DATE"), System.DBNull.Value, True)
                                If Info.CREDITSALE_MODE = 1 Then
                                    dpColval.Add(Me.scr.getExtraValue("CREDITSALE_DATE"), System.DBNull.Value, True)
                                End If
                            End If
                        End If


                        'SQLの構築
                        strColumn = Me.scr.getSingleBindDBColumnName("SHIP_QUANT_TOTAL")

                        tmpTotalQuant = 0
                        tmpTotalUnitQuant = 0
                        tmpTotalAmount1 = 0
                        tmpTotalAmount2 = 0
                        For i As Integer = 0 To ListDrAry.Length - 1
                            tmpTotalUnitQuant += ListDrAry(i)(Me.scr.getGroupBindDBColumnName("txtY"))
                            tmpTotalQuant += ListDrAry(i)(Me.scr.getGroupBindDBColumnName("txtX"))
                            tmpTotalAmount1 += ListDrAry(i)(Me.scr.getGroupBindDBColumnName("txt1"))
                            tmpTotalAmount2 += ListDrAry(i)(Me.scr.getGroupBindDBColumnName("txt2"))
                        Next

                        ' The new header's totals equal its single detail's values, so they are
                        ' set directly rather than summed from the database.
                        dpColval.Add(strColumn, ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)("OD_SHIP_QUANT"), True)
                        strColumn = Me.scr.getSingleBindDBColumnName("SHIP_UNITQUANT_TOTAL")
                        dpColval.Add(strColumn, RoundMath((ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY"))) / ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtQ")), 0, 3), True)
                        strColumn = Me.scr.getSingleBindDBColumnName("SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")
                        dpColval.Add(strColumn, _
                                        AmountPriceMath("ORIGNL", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtR"))), True)

                        strColumn = Me.scr.getSingleBindDBColumnName("SHIP_AMOUNT_SELL_PRICE_TOTAL")
                        dpColval.Add(strColumn, _
                                        AmountPriceMath("SELL", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtS"))), True)

                        '消費税は新規の明細税額を単に足して差異が生じる場合がある。そのため伝票ヘッダー側の税額は「税抜き額」から再計算する必要がある。
                        dpColval.Add("OL_SHIP_TAX_TOTAL", getTaxCal(AmountPriceMath("ORIGNL", ListDrAry(cnt3)("OD_EXTRA_NUM1") - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtR"))), 0, cnt3), True)

                        'SQLの構築
                        eg.makeDataRowInsert(DataRow, "ORDERSHIP_LIST_INSERT")
                        StrSQL = SQLEdit.makeSQLInsert(DataRow, dpColval)

                        ' A failed header insert rolls back the detail insert made above, along
                        ' with everything else.
                        If eg.executeSQL(StrSQL) <> 0 Then
                            Err = True
                            Exit For
                        End If

                    End If
                End If

                ' The DBNull check must come first, because comparing DBNull with a string would
                ' raise an error.
                If Not ListDrAry(cnt3)(Me.scr.getExtraValue("UP_DATE")) Is System.DBNull.Value Then

                    If ListDrAry(cnt3)(Me.scr.getExtraValue("UP_DATE")) = Format(Me.strNow, "yyyy/MM/dd HH:mm:ss") Then
                        dpColval = New IT2CommonLib.IT2EXHashTable
                        dpWhere = New IT2CommonLib.IT2EXHashTable
                        ' The WHERE clause uses the txtN and txtKey columns. The SET list holds
                        ' the edited quantities, amounts and the cboZ column.
                        strColumn = Me.scr.getGroupBindDBColumnName("txtN")
                        dpWhere.Add(strColumn, ListDrAry(cnt3)(strColumn))
                        strColumn = Me.scr.getGroupBindDBColumnName("txtKey")
                        dpWhere.Add(strColumn, ListDrAry(cnt3)(strColumn))
                        strColumn = Me.scr.getGroupBindDBColumnName("txtX")
                        dpColval.Add(strColumn, ListDrAry(cnt3)(strColumn))
                        strColumn = Me.scr.getGroupBindDBColumnName("txtY")
                        dpColval.Add(strColumn, ListDrAry(cnt3)(strColumn))
                        strColumn = Me.scr.getGroupBindDBColumnName("txt1")
                        dpColval.Add(strColumn, ListDrAry(cnt3)(strColumn))
                        strColumn = Me.scr.getGroupBindDBColumnName("txt2")
                        dpColval.Add(strColumn, ListDrAry(cnt3)(strColumn))
                        strColumn = Me.scr.getGroupBindDBColumnName("cboZ")
                        dpColval.Add(strColumn, ListDrAry(cnt3)(strColumn))


                        '出荷数が発注数より多い場合は、欠品数は常に0
                        '欠品数をRoundMathする場合は小数点以下の桁数を指定すること
                        If RoundMath(ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtP")) - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), 2, 1) < 0 Then
                            ' Over-shipment gives zero for both values. For example, txtP 10 and
                            ' txtY 12 gives −2, so 0 is stored. txtP 10 and txtY 7.5 gives 2.5.
                            sngStockOutSuryo = 0
                            sngStockOutTanka = 0
                        Else
                            sngStockOutSuryo = RoundMath(ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtP")) - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtY")), 2, 1)
                            '送信・受諾の数量単位つき注文数量が０の時の欠品単位数量ゼロ割対策
                            sngStockOutTanka = RoundMath(ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtO")) - ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtX")), 0, 2)
                        End If
                        '欠品数、欠品単価は小数点以下第2位がないと 1.01個、204.05円単価などでおかしくなる
                        dpColval.Add(Me.scr.getGroupBindDBColumnName("StockoutQ"), sngStockOutSuryo)
                        dpColval.Add(Me.scr.getGroupBindDBColumnName("StockoutU"), sngStockOutTanka)

                        ' Line tax is recomputed from the row's current txt1 amount, both in
                        ' memory and in the UPDATE, because the quantity may have changed.
                        ListDrAry(cnt3)(Me.scr.getExtraValue("D_SHIP_ITEM_TAX")) = getTaxCal(ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txt1")), 0, cnt3)
                        dpColval.Add(Me.scr.getExtraValue("D_SHIP_ITEM_TAX"), getTaxCal(ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txt1")), 0, cnt3))

                        '元の出荷数を移送数に保持
                        If Info.CHAIN_MODE = "15001" Then
                            ' Storing the current ship quantity as the new reference means a row
                            ' cut from 10 to 7 will prompt again only if it later falls below 7.
                            dpColval.Add("OD_EXTRA_NUM1", ListDrAry(cnt3)("OD_SHIP_QUANT"))
                        End If

                        'SQLの構築
                        eg.makeDataRowUpdate(DataRow, "ORDERSHIP_DETAILS_UPDATE")
                        StrSQL = SQLEdit.makeSQLUpdate(DataRow, dpColval, dpWhere, dpColSet)

                        If eg.executeSQL(StrSQL) <> 0 Then
                            Err = True
                            Exit For
                        End If


                        '伝票単位のデータを取得

                        dpColval = New IT2CommonLib.IT2EXHashTable
                        dpWhere = New IT2CommonLib.IT2EXHashTable
                        Dim dts As New DataSet

                        ' Sums are read for the whole slip identified by the txtKey value, so they
                        ' include this row's update made just above.
                        dpWhere.Add(Me.scr.getGroupBindDBColumnName("txtKey"), ListDrAry(cnt3)(Me.scr.getGroupBindDBColumnName("txtKey")))

                        eg.makeDataRowSelect(tmpDrBase, "ORDERSHIP_SUM")
                        StrSQL = SQLEdit.makeSQLSelect(tmpDrBase, dpWhere, dpColval)

                        'dbCtlで検索を行う
                        If dbCtl.OpenReader(dbCtl.p_oleRdr, StrSQL) = False Then
                            MsgBox(dbCtl.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                            Err = True
                            Exit For
                        End If

                        'データ取得
                        If dbCtl.p_oleRdr.Read() = True Then
                            sngShipQuantTotal = dbCtl.p_oleRdr.GetDouble(0)
                            sngShipUnitQuantTotal = dbCtl.p_oleRdr.GetDouble(1)
                            sngShipAmountOrignlPriceTotal = dbCtl.p_oleRdr.GetDouble(2)
                            sngShipAmountSellPriceTotal = dbCtl.p_oleRdr.GetDouble(3)
                            tmpTaxSum = dbCtl.p_oleRdr.GetDouble(4)
                        End If
                        ' The reader is closed before the next row opens another one on the same
                        ' controller.
                        dbCtl.p_oleRdr.Close()

                        dpColval = New IT2CommonLib.IT2EXHashTable
                        dpWhere = New IT2CommonLib.IT2EXHashTable


                        'SQLの構築
                        strColumn = Me.scr.getSingleBindDBColumnName("grpWhere")
                        ' The header is matched by the grpWhere column value of the current row. A
                        ' slip with several edited rows is therefore rewritten once for each of
                        ' those rows, each time with fresh sums.
                        dpWhere.Add(strColumn, ListDrAry(cnt3)(strColumn))

                        ' Header UP_DATE takes the current time, not strNow, so only detail rows
                        ' carry the strNow stamp.
                        dpColval.Add(Me.scr.getExtraValue("UP_DATE"), Format(System.DateTime.Now, "yyyy/MM/dd HH:mm:ss"))

                        dpColval.Add(Me.scr.getExtraValue("PRINT_PICK_DATE"), System.DBNull.Value)
                        dpColval.Add(Me.scr.getExtraValue("PRINT_ORDER_DATE"), System.DBNull.Value)
                        dpColval.Add(Me.scr.getExtraValue("PRINT_STOCKOUT_DATE"), System.DBNull.Value)
                        dpColval.Add(Me.scr.getExtraValue("PRINT_TRANSLIST_DATE"), System.DBNull.Value)

                        If Not ListDrAry(cnt3)(Me.scr.getExtraValue("FixedStatus_column")) Is System.DBNull.Value Then
                            If ListDrAry(cnt3)(Me.scr.getExtraValue("FixedStatus_column")) = FixedFlg Then
                                dpColval.Add(Me.scr.getExtraValue("SHIPFIX_DATE"), System.DBNull.Value)
                                If Info.CREDITSALE_MODE = 1 Then
                                    dpColval.Add(Me.scr.getExtraValue("CREDITSALE_DATE"), System.DBNull.Value)
                                End If
                            End If
                        End If

                        'SUMはテーブルから取得しているので、再度セット
                        dpColval.Add(Me.scr.getSingleBindDBColumnName("SHIP_QUANT_TOTAL"), sngShipQuantTotal)
                        dpColval.Add(Me.scr.getSingleBindDBColumnName("SHIP_UNITQUANT_TOTAL"), sngShipUnitQuantTotal)
                        dpColval.Add(Me.scr.getSingleBindDBColumnName("SHIP_AMOUNT_ORIGNL_PRICE_TOTAL"), sngShipAmountOrignlPriceTotal)
                        dpColval.Add(Me.scr.getSingleBindDBColumnName("SHIP_AMOUNT_SELL_PRICE_TOTAL"), sngShipAmountSellPriceTotal)

                        '精算書計算は端数処理ある/無しあり
                        If Info.CHAIN_DECIMAL_TAXSUM_CALC = 0 OrElse Info.CHAIN_DECIMAL_TAXSUM_CALC = 1 OrElse Info.CHAIN_DECIMAL_TAXSUM_CALC = 2 Then
                            '消費税再計算
                            dpColval.Add(Me.scr.getExtraValue("SHIP_TAX_TOTAL"), getTaxCal(sngShipAmountOrignlPriceTotal, 1, cnt3))
                        ElseIf Info.CHAIN_DECIMAL_TAXSUM_CALC = 3 Then
                            '消費税データ取得
                            dpColval.Add(Me.scr.getExtraValue("SHIP_TAX_TOTAL"), tmpTaxSum)
                        End If

                        'SQLの構築
                        eg.makeDataRowUpdate(DataRow, "ORDERSHIP_LIST_UPDATE")
                        StrSQL = SQLEdit.makeSQLUpdate(DataRow, dpColval, dpWhere, dpColSet)

                        If eg.executeSQL(StrSQL) <> 0 Then
                            Err = True
                            Exit For
                        End If

                    End If
                End If
            Next
            ' Any error flagged in the loop undoes every insert and update of this save. The
            ' engine's ERR_MSG is shown to the user.
            If Err = True Then
                eg.engineTransRollBack()
                MsgBox("更新処理でエラーが発生しました" & vbNewLine & eg.ERR_MSG, vbExclamation, Me.Text)

            Else
                ' Auto-numbering is updated only after the commit, and only when a split was made.
                ' If it fails, the saved data stays committed.
                eg.engineTransCommit()
                '採番更新
                If htWKNewTradeNo.Count > 0 AndAlso updateAutoTradeNo() = False Then
                    MsgBox("採番更新エラー", MsgBoxStyle.Critical, Me.scr.getMyTitle())
                    Exit Sub
                End If
                ' The data-changed flag is cleared only on a successful save.
                Me.blnDataChange = False
                MsgBox("保存が完了しました", vbInformation, Me.Text)
            End If

        Catch oExcept As Exception
            ' An unexpected exception rolls back any open work and then passes to the caller. The
            ' Finally block still runs.
            If Not IsNothing(eg) Then eg.engineTransRollBack()
            Throw oExcept
        Finally
            '日付管理の変更になった場合にcontextmenuを使用可能にする為
            Me.setKinkiEnabled(True)
        End Try
    End Sub
#End Region

#Region "消費税計算"

    ''' <summary>
    ''' 消費税計算
    ''' </summary>
    ''' <param name="tax">税額</param>
    ''' <param name="kind">0:明細行計算 1:合計計算</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getTaxCal(ByVal tax As Double, ByVal kind As Integer, ByVal i As Integer) As Double
        ' Despite the parameter doc, callers pass an amount, and the tax on it is returned. Row i
        ' supplies the tax type code and rate. kind picks which chain rounding setting applies.
        Try
            Dim strTaxCD As String
            Dim dblTaxRate As Double
            Dim dblTaxValue As Double

            '消費税区分（税率区分）
            If ListDrAry(i)(Me.scr.getExtraValue("TAXTYPE_CD")) Is System.DBNull.Value Or ListDrAry(i)(Me.scr.getExtraValue("TAXTYPE_CD")) Is String.Empty Then
                ' A missing tax type is treated as "00", which yields zero tax.
                strTaxCD = "00"
            Else
                strTaxCD = CStr(ListDrAry(i)(Me.scr.getExtraValue("TAXTYPE_CD")))
            End If

            '消費税率
            If ListDrAry(i)(Me.scr.getExtraValue("TAX_RATE")) Is System.DBNull.Value Then
                ' A missing or zero line rate falls back to the chain-wide rate.
                dblTaxRate = Info.CHAIN_TAX_RATE
            ElseIf ListDrAry(i)(Me.scr.getExtraValue("TAX_RATE")) = 0 Then
                dblTaxRate = Info.CHAIN_TAX_RATE
            Else
                dblTaxRate = CDbl(ListDrAry(i)(Me.scr.getExtraValue("TAX_RATE")))
            End If


            '種類
            Select Case strTaxCD
                ' Codes "00", "03", "04" and any unlisted code give zero tax.
                Case "00", "03", "04"
                    dblTaxValue = 0
                Case "01" '内税
                    ' Tax-inclusive: extracts the tax already in the amount. For example, 1,100 at
                    ' 10 gives 1,100 × 10 ÷ 110 = 100.
                    dblTaxValue = tax * dblTaxRate / (100 + dblTaxRate)
                Case "02", "05" '外税
                    ' Tax-exclusive: adds tax on top. For example, 1,000 at 10 gives 100.
                    dblTaxValue = tax * dblTaxRate / 100
                Case Else
                    dblTaxValue = 0
            End Select


            ' Setting values 0, 1 and 2 map to RoundMath's third argument 1, 2 and 3. Any other
            ' setting returns the value unrounded. UpdateList calls kind 1 only for total modes
            ' 0–2.
            Select Case kind
                Case 0
                    '明細
                    Select Case Info.CHAIN_DECIMAL_TAX_CALC
                        Case 0
                            dblTaxValue = RoundMath(dblTaxValue, 0, 1)
                        Case 1
                            dblTaxValue = RoundMath(dblTaxValue, 0, 2)
                        Case 2
                            dblTaxValue = RoundMath(dblTaxValue, 0, 3)
                    End Select

                Case 1
                    '合計計算
                    Select Case Info.CHAIN_DECIMAL_TAXSUM_CALC
                        Case 0
                            dblTaxValue = RoundMath(dblTaxValue, 0, 1)
                        Case 1
                            dblTaxValue = RoundMath(dblTaxValue, 0, 2)
                        Case 2
                            dblTaxValue = RoundMath(dblTaxValue, 0, 3)
                    End Select

            End Select

            Return dblTaxValue

        Catch oExcept As Exception
            ' Errors pass unchanged to UpdateList, whose Catch rolls back the transaction.
            Throw oExcept
        End Try
    End Function
#End Region

End Class
