' Writes the edits made on this invoice list back to the database inside one transaction and
' returns True or False. LP_UpdateProc first looks up the real column names through
' scr.getExtraValue. It then walks g_EdiDataSet and issues an UPDATE for each flagged row. After
' that it walks g_EdiGaiDataSet and issues a DELETE, UPDATE or INSERT for each row, chosen from
' its UPDFLG, DELFLG and NEWFLG values. Both passes share one engine, one SQL builder and the same
' key/value hashes, which are emptied after each row. A failing statement rolls back everything
' written so far. SetTotalGroup separately rebuilds g_TotalObjCollection from whichever total text
' boxes are visible.
#Region "Imports"

Imports IT2CommonLib.IT2EXCommonSubRoutine
Imports GrapeCity.Win.MultiRow

#End Region

#Region " 不正請求一覧 "

Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form


#Region "メンバー変数の宣言"

#End Region


#Region "LP_UpdateProc:行更新・行追加処理"
    ''' <b>機能：</b>DB更新処理を行う
    ''' <b>機能説明：</b><br/>
    ''' <br/>■DB更新処理
    ''' <br/>TRN0705(請求部分)、UnpaidCAに対してUpdate、Insertを行う 
    ''' <br/>
    ''' <b>引数：</b>なし<br/>
    ''' <b>戻り値：</b>処理成功(True)/処理失敗(False)<br/>
    ''' <b>備考　：</b><br/>
    ''' </summary>
    ''' <returns>Boolean型の値を返す。
    ''' 	(True：成功、False：失敗)
    ''' </returns>
    ''' <remarks></remarks>
    Private Function LP_UpdateProc() As Boolean

        ' The outer Try catches every exception, including one rethrown by the inner transaction
        ' block, and turns it into a critical message box and a False result. Callers therefore
        ' get True or False from this method rather than an exception.
        Try

            ' Looked up by the name held in the ENGINE extra value; every statement, and the
            ' transaction start, commit and rollback below, go through this one instance.
            Dim engine As IT2DBEngine.clsBaseEngine         '処理中のengine

            ' Builds the UPDATE, DELETE and INSERT text from a template DataRow or the dataset
            ' plus the hashes below.
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit                 'SQL文生成オブジェクト作成
            ' Holds column-name/value pairs: the SET values for updates, and for inserts every
            ' column including the keys. It is emptied after each successful row so one row's
            ' values do not reach the next statement.
            Dim updArray As New IT2CommonLib.IT2EXHashTable                      '更新キーHashTable作成
            Dim whereArray As New IT2CommonLib.IT2EXHashTable                    'Where句に指定するキーHashTable作成
            ' Holds the WHERE keys for updates and deletes: the chain-code and user-code entries
            ' that scr adds, plus the row's INDEX value.
            Dim miscwhereArray As New IT2CommonLib.IT2EXHashTable
            ' The three flags are read as text in the second pass, so only the exact strings "0"
            ' and "1" select a branch.
            Dim strKbn As String = String.Empty                 'UPDFLG
            Dim strKbnDel As String = String.Empty             'DELFLG
            Dim strKbnNew As String = String.Empty             'NEWFLG
            Dim strSql As String = String.Empty                 'sql文格納域
            Dim drNew As DataRow = Nothing                      'INSERT用DataRow
            Dim drUp As DataRow = Nothing                       'UPDATE用DataRow

            Dim myDataSet As New DataSet                        '結果格納DataSet
            Dim ediSequenceCount As Integer = 0                 '
            Dim ediNewPK As String = String.Empty           'EDI新規登録用キー
            ' Taken once before any row is processed. Every row written in one call therefore
            ' carries identical UP_DATE, ADD_DATE and CLAIM_ADD_DATE values, down to the second.
            Dim strUpdDate As String = Format(System.DateTime.Now, "yyyy/MM/dd HH:mm:ss")   	'追加・更新処理時間 '2013.04.16
            Dim strKeyDate As String = Format(System.DateTime.Now, "yyMMddHHmmssfff")           'キー項目日付 '2013.04.16
            Dim strsearch As String = String.Empty           '

            '更新カーソルタイプ (UNPAID CLAIM HISTORY/UNPAID CLAIM CHARGEOFF の切り分け) 2013.03.05
            Dim strDBDataKindCol As String = String.Empty

            '----
            'RCD判定用項目名(Collection用変数)宣言
            Dim strDATA_TABLE As String = String.Empty
            ' These variables hold database column names, not data. They are filled from
            ' scr.getExtraValue below and then used both as hash keys and as DataRow item names,
            ' so every column in this method is addressed through a looked-up name.
            Dim strSTATUS As String = String.Empty
            Dim strTRANS_OWNERSHIP_DATE As String = String.Empty
            Dim strTRADE_NUMBER As String = String.Empty
            Dim strINVOICESEL_CD As String = String.Empty
            Dim strSELLER_NAME As String = String.Empty
            Dim strPAYER_CD As String = String.Empty
            Dim strPAYER_NAME As String = String.Empty
            Dim strSHIPLOC_CD As String = String.Empty
            Dim strSHIPLOC_NAME As String = String.Empty
            Dim strMAJOR_CATEG As String = String.Empty
            Dim strSUB_MAJOR_CATEG As String = String.Empty
            Dim strCLAIM_SIGN As String = String.Empty
            Dim strCLAIM_PRICE As String = String.Empty
            Dim strTOTAL_TAX As String = String.Empty
            Dim strTAXTYPE_CD As String = String.Empty
            Dim strTAX_RATE As String = String.Empty
            Dim strPAY_CONTENTS As String = String.Empty
            Dim strCLAIM_TYPE As String = String.Empty
            Dim strUNPAID_CA_TYPE As String = String.Empty
            Dim strISSUE_CD As String = String.Empty
            Dim strINDEX As String = String.Empty
            Dim strSRC_INDEX As String = String.Empty
            Dim strSRC_DATA As String = String.Empty
            Dim strPAYER_GLN As String = String.Empty
            Dim strPAYER_KANA As String = String.Empty
            Dim strBUYER_CD As String = String.Empty
            Dim strBUYER_GLN As String = String.Empty
            Dim strBUYER_NAME As String = String.Empty
            Dim strBUYER_KANA As String = String.Empty
            Dim strCLAIM_CD As String = String.Empty
            Dim strCLAIM_GLN As String = String.Empty
            Dim strCLAIM_NAME As String = String.Empty
            Dim strCLAIM_KANA As String = String.Empty
            Dim strCLAIM_NO As String = String.Empty
            Dim strSEQUENTIAL As String = String.Empty
            Dim strSHIPLOC_GLN As String = String.Empty
            Dim strSHIPLOC_KANA As String = String.Empty
            Dim strSELLER_GLN As String = String.Empty
            Dim strSELLER_KANA As String = String.Empty
            Dim strSRC_TOTAL_TAX As String = String.Empty
            Dim strSRC_CLAIM_SIGN As String = String.Empty
            Dim strSRC_CLAIM_PRICE As String = String.Empty
            Dim strCLAIM_ADD_DATE As String = String.Empty
            Dim strSEND_DATE As String = String.Empty
            Dim strUP_DATE As String = String.Empty
            Dim strADD_DATE As String = String.Empty
            '11/02/2013 DB更新カーソルタイプ判定用フラグ追加
            Dim strDB_DATA_KIND_COL As String = String.Empty
            '----

            'RCD判定用キー項目名(Collection用変数)取得
            strDATA_TABLE = scr.getExtraValue("DATA_TABLE")
            ' All lookups must finish before the loops, because every Item(...) and updArray.Add
            ' below indexes by these names.
            strSTATUS = scr.getExtraValue("STATUS")

            strTRANS_OWNERSHIP_DATE = scr.getExtraValue("TRANS_OWNERSHIP_DATE")
            strTRADE_NUMBER = scr.getExtraValue("TRADE_NUMBER")
            strINVOICESEL_CD = scr.getExtraValue("INVOICESEL_CD")
            strSELLER_NAME = scr.getExtraValue("SELLER_NAME")
            strPAYER_CD = scr.getExtraValue("PAYER_CD")
            strPAYER_NAME = scr.getExtraValue("PAYER_NAME")
            strSHIPLOC_CD = scr.getExtraValue("SHIPLOC_CD")
            strSHIPLOC_NAME = scr.getExtraValue("SHIPLOC_NAME")
            strMAJOR_CATEG = scr.getExtraValue("MAJOR_CATEG")
            strSUB_MAJOR_CATEG = scr.getExtraValue("SUB_MAJOR_CATEG")
            strCLAIM_SIGN = scr.getExtraValue("CLAIM_SIGN")
            strCLAIM_PRICE = scr.getExtraValue("CLAIM_PRICE")
            strTOTAL_TAX = scr.getExtraValue("TOTAL_TAX")
            strTAXTYPE_CD = scr.getExtraValue("TAXTYPE_CD")
            strTAX_RATE = scr.getExtraValue("TAX_RATE")
            strPAY_CONTENTS = scr.getExtraValue("PAY_CONTENTS")
            strCLAIM_TYPE = scr.getExtraValue("CLAIM_TYPE")
            strUNPAID_CA_TYPE = scr.getExtraValue("UNPAID_CA_TYPE")
            strISSUE_CD = scr.getExtraValue("ISSUE_CD")
            strINDEX = scr.getExtraValue("INDEX")
            strSRC_INDEX = scr.getExtraValue("SRC_INDEX")
            strSRC_DATA = scr.getExtraValue("SRC_DATA")
            strPAYER_GLN = scr.getExtraValue("PAYER_GLN")
            strPAYER_KANA = scr.getExtraValue("PAYER_KANA")
            strBUYER_CD = scr.getExtraValue("BUYER_CD")
            strBUYER_GLN = scr.getExtraValue("BUYER_GLN")
            strBUYER_NAME = scr.getExtraValue("BUYER_NAME")
            strBUYER_KANA = scr.getExtraValue("BUYER_KANA")
            strCLAIM_CD = scr.getExtraValue("CLAIM_CD")
            strCLAIM_GLN = scr.getExtraValue("CLAIM_GLN")
            strCLAIM_NAME = scr.getExtraValue("CLAIM_NAME")
            strCLAIM_KANA = scr.getExtraValue("CLAIM_KANA")
            strCLAIM_NO = scr.getExtraValue("CLAIM_NO")
            strSEQUENTIAL = scr.getExtraValue("SEQUENTIAL")
            strSHIPLOC_GLN = scr.getExtraValue("SHIPLOC_GLN")
            strSHIPLOC_KANA = scr.getExtraValue("SHIPLOC_KANA")
            strSELLER_GLN = scr.getExtraValue("SELLER_GLN")
            strSELLER_KANA = scr.getExtraValue("SELLER_KANA")
            strSRC_TOTAL_TAX = scr.getExtraValue("SRC_TOTAL_TAX")
            strSRC_CLAIM_SIGN = scr.getExtraValue("SRC_CLAIM_SIGN")
            strSRC_CLAIM_PRICE = scr.getExtraValue("SRC_CLAIM_PRICE")
            strCLAIM_ADD_DATE = scr.getExtraValue("CLAIM_ADD_DATE")
            strSEND_DATE = scr.getExtraValue("SEND_DATE")
            strUP_DATE = scr.getExtraValue("UP_DATE")
            strADD_DATE = scr.getExtraValue("ADD_DATE")

            'DB更新カーソルタイプ判定用項目名(DB_DATA_KIND_COL)取得 '11/02/2013
            If Info.CHAIN_MODE = 23001 Then
                ' The kind column is looked up only in chain mode 23001. In other modes the name
                ' stays empty, and the code further down that uses it sits behind the same mode
                ' test, so it is not reached.
                strDB_DATA_KIND_COL = scr.getExtraValue("DB_DATA_KIND_COL")
            End If
            '----


            engine = Info.DBECTL.getEngine(scr.getExtraValue("ENGINE"))
            ' Starts the engine only when it exists and is not already active; an engine that is
            ' already running is used as it is.
            If (engine IsNot Nothing) Then
                If (Not engine.engineStatus) Then   'エンジンが非アクティブならば
                    engine.engineStart(True)        'エンジン開始する
                End If
            End If

            ' Everything from transaction start to commit sits in this Try, so an unexpected
            ' exception first rolls the transaction back and is then passed to the outer handler.
            Try

                '===========================================================================
                '更新SQL実行
                'HashTableに更新キーとなる値を格納する
                '===========================================================================
                engine.engineTransStart()       'トランザクション開始

                'TRN0705更新
                '更新キーを格納
                If (g_EdiDataSet.Tables(0).Rows.Count > 0) Then

                    ' First pass, over the main EDI table. Only rows with UPDFLG "1" are written,
                    ' each as one UPDATE keyed by chain code, user code and INDEX. This pass never
                    ' deletes or inserts.
                    With g_EdiDataSet.Tables(0)

                        ' Rows are visited in table order, from 0 to Count - 1. The Count check
                        ' above keeps an empty table out of the loop.
                        For intRowCnt As Integer = 0 To (.Rows.Count - 1)

                            ' The flag is compared after ToString, so a numeric 1 and the string
                            ' "1" both match, while DBNull (which gives an empty string) and "0"
                            ' do not.
                            If "1".Equals(.Rows(intRowCnt).Item("UPDFLG").ToString) Then 'upd_flg=1のレコードが更新対象

                                ' scr adds the chain-code and user-code key columns for the data
                                ' table to the where hash. INDEX is added next, which narrows the
                                ' WHERE clause to this single row.
                                scr.setDBWhereHashChainCode(strDATA_TABLE, miscwhereArray)  'キーの字句を取得

                                scr.setDBWhereHashUserCode(strDATA_TABLE, miscwhereArray)  'キーの字句を取得
                                ' INDEX is taken from the grid row, so the row must still carry
                                ' the INDEX value it was loaded with.
                                miscwhereArray.Add(strINDEX, .Rows(intRowCnt).Item(strINDEX))

                                '-----------------------
                                '更新データを格納
                                '更新キーを格納
                                updArray.Add(strPAYER_CD, .Rows(intRowCnt).Item(strPAYER_CD)) 'KEY項目1
                                ' The descriptive columns are copied straight from the grid row,
                                ' and a DBNull in the row is passed to the SQL builder unchanged.
                                updArray.Add(strPAYER_GLN, .Rows(intRowCnt).Item(strPAYER_GLN)) 'KEY項目2
                                updArray.Add(strPAYER_NAME, .Rows(intRowCnt).Item(strPAYER_NAME))
                                updArray.Add(strPAYER_KANA, .Rows(intRowCnt).Item(strPAYER_KANA))
                                updArray.Add(strBUYER_CD, .Rows(intRowCnt).Item(strBUYER_CD))
                                updArray.Add(strBUYER_GLN, .Rows(intRowCnt).Item(strBUYER_GLN))
                                updArray.Add(strBUYER_NAME, .Rows(intRowCnt).Item(strBUYER_NAME))
                                updArray.Add(strBUYER_KANA, .Rows(intRowCnt).Item(strBUYER_KANA))
                                updArray.Add(strCLAIM_NO, .Rows(intRowCnt).Item(strCLAIM_NO))
                                updArray.Add(strTRADE_NUMBER, .Rows(intRowCnt).Item(strTRADE_NUMBER))
                                updArray.Add(strISSUE_CD, .Rows(intRowCnt).Item(strISSUE_CD))
                                updArray.Add(strSEQUENTIAL, .Rows(intRowCnt).Item(strSEQUENTIAL))
                                updArray.Add(strSHIPLOC_CD, .Rows(intRowCnt).Item(strSHIPLOC_CD))
                                updArray.Add(strSHIPLOC_GLN, .Rows(intRowCnt).Item(strSHIPLOC_GLN))
                                updArray.Add(strSHIPLOC_NAME, .Rows(intRowCnt).Item(strSHIPLOC_NAME))
                                updArray.Add(strSHIPLOC_KANA, .Rows(intRowCnt).Item(strSHIPLOC_KANA))
                                updArray.Add(strINVOICESEL_CD, .Rows(intRowCnt).Item(strINVOICESEL_CD))
                                updArray.Add(strSELLER_GLN, .Rows(intRowCnt).Item(strSELLER_GLN))
                                updArray.Add(strSELLER_NAME, .Rows(intRowCnt).Item(strSELLER_NAME))
                                updArray.Add(strSELLER_KANA, .Rows(intRowCnt).Item(strSELLER_KANA))
                                updArray.Add(strMAJOR_CATEG, .Rows(intRowCnt).Item(strMAJOR_CATEG))
                                updArray.Add(strSUB_MAJOR_CATEG, .Rows(intRowCnt).Item(strSUB_MAJOR_CATEG))
                                updArray.Add(strTRANS_OWNERSHIP_DATE, .Rows(intRowCnt).Item(strTRANS_OWNERSHIP_DATE))
                                ' 25/09/2013 値が数字の場合は符号と金額を分ける
                                If IsNumeric(.Rows(intRowCnt).Item(strCLAIM_PRICE)) Then
                                    ' マイナス符号の場合
                                    If CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))) < 0 Then
                                        ' Negative amounts are split into a sign column plus a
                                        ' positive amount. For example, CLAIM_PRICE -1500 with
                                        ' TOTAL_TAX -120 becomes CLAIM_SIGN "-", CLAIM_PRICE 1500
                                        ' and TOTAL_TAX 120.
                                        updArray.Add(strCLAIM_SIGN, "-")
                                        updArray.Add(strCLAIM_PRICE, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))) * (-1))
                                        If Not IsDBNull(.Rows(intRowCnt).Item(strTOTAL_TAX)) Then
                                            ' Tax is negated together with the price so it matches
                                            ' the stored sign. A DBNull tax is kept as DBNull
                                            ' instead of being converted.
                                            updArray.Add(strTOTAL_TAX, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strTOTAL_TAX) * (-1))))
                                        Else
                                            updArray.Add(strTOTAL_TAX, DBNull.Value)
                                        End If
                                    Else
                                        ' Zero counts as positive because the test above is
                                        ' strictly less than zero, so a price of 0 is saved as "+"
                                        ' with 0.
                                        updArray.Add(strCLAIM_SIGN, "+")
                                        updArray.Add(strCLAIM_PRICE, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))))
                                        If Not IsDBNull(.Rows(intRowCnt).Item(strTOTAL_TAX)) Then
                                            updArray.Add(strTOTAL_TAX, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strTOTAL_TAX))))
                                        Else
                                            updArray.Add(strTOTAL_TAX, DBNull.Value)
                                        End If
                                    End If
                                End If
                                ' When CLAIM_PRICE is not numeric, none of CLAIM_SIGN, CLAIM_PRICE
                                ' and TOTAL_TAX is added to updArray for that row, so those three
                                ' columns are not set by this statement.
                                updArray.Add(strCLAIM_TYPE, .Rows(intRowCnt).Item(strCLAIM_TYPE))
                                updArray.Add(strUNPAID_CA_TYPE, .Rows(intRowCnt).Item(strUNPAID_CA_TYPE))
                                updArray.Add(strPAY_CONTENTS, .Rows(intRowCnt).Item(strPAY_CONTENTS))
                                updArray.Add(strTAXTYPE_CD, .Rows(intRowCnt).Item(strTAXTYPE_CD))
                                ' Type, payment-content and tax fields are copied as they stand in
                                ' the row, with no conversion.
                                updArray.Add(strTAX_RATE, .Rows(intRowCnt).Item(strTAX_RATE))

                                ' An INVOICEFLG of 1 stamps CLAIM_ADD_DATE with this call's
                                ' timestamp. Any other value puts DBNull into that column, so
                                ' unflagging a row writes a null over its earlier claim date.
                                If .Rows(intRowCnt).Item("INVOICEFLG") = 1 Then
                                    updArray.Add(strCLAIM_ADD_DATE, strUpdDate)
                                Else
                                    updArray.Add(strCLAIM_ADD_DATE, DBNull.Value)
                                End If
                                ' UP_DATE gets the shared timestamp on every updated row, whatever
                                ' INVOICEFLG is.
                                updArray.Add(strUP_DATE, strUpdDate)
                                '-----------------------
                                'SQL更新文字列を作成

                                engine.makeDataRowUpdate(drUp, "UPDATE_INVOICE")

                                ' The statement text combines drUp, prepared by the engine for
                                ' UPDATE_INVOICE, with the SET values in updArray and the WHERE
                                ' keys in miscwhereArray.
                                strSql = sqlEdit.makeSQLUpdate(drUp, updArray, miscwhereArray, whereArray, "")

                                '-----------------------
                                'SQL更新実行

                                If engine.executeSQL(strSql) > 0 Then
                                    ' A result above zero from executeSQL is treated as an error.
                                    ' The engine's ERR_MSG is shown and the whole transaction is
                                    ' rolled back, including rows written by earlier iterations
                                    ' and passes. The method then returns False without reaching
                                    ' the inner Catch.
                                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                    engine.engineTransRollBack()
                                    LP_UpdateProc = False   '処理--失敗(rollBack)
                                    Exit Function
                                End If

                                ' キーをクリア
                                miscwhereArray.Clear()
                                ' Both hashes are emptied only after a successful statement, so
                                ' the next row starts with no keys and no values. Without this,
                                ' the previous row's entries would still be in the hashes when the
                                ' next row's keys and values are added.
                                updArray.Clear()

                            End If '\\EDIの更新要件あり

                        Next

                    End With

                End If

                'EDI_GAIの更新
                If g_EdiGaiDataSet.Tables(0).Rows.Count > 0 Then

                    ' Second pass, over the EDI_GAI rows. Each row's flags choose at most one
                    ' action: delete when DELFLG is "1" and NEWFLG "0", otherwise update when
                    ' UPDFLG is "1" and NEWFLG "0", otherwise insert when DELFLG is "0" and NEWFLG
                    ' "1". Rows matching none of these, such as all flags "0" or both DELFLG and
                    ' NEWFLG "1", are skipped.
                    With g_EdiGaiDataSet.Tables(0)

                        ' Delete is tested before update, so a row with both DELFLG and UPDFLG set
                        ' to "1" is only deleted and is never updated.
                        For intRowCnt As Integer = 0 To (.Rows.Count - 1)

                            ' 支払住所区分（Insert用）
                            If Info.CHAIN_MODE = 18001 Then
                                ' In chain mode 18001 the buyer code is overwritten in the dataset
                                ' row itself, before the flags are read. The fixed value therefore
                                ' reaches both updates and inserts, and it stays in
                                ' g_EdiGaiDataSet after the call.
                                .Rows(intRowCnt).Item(strBUYER_CD) = "3006"
                            End If

                            ' ToString turns DBNull into an empty string, which equals neither "0"
                            ' nor "1", so a row with a null flag takes none of the branches that
                            ' test that flag.
                            strKbn = .Rows(intRowCnt).Item("UPDFLG").ToString
                            strKbnDel = .Rows(intRowCnt).Item("DELFLG").ToString
                            ' NEWFLG is checked in every branch, which keeps rows that are new
                            ' from being deleted or updated and keeps existing rows from being
                            ' inserted again.
                            strKbnNew = .Rows(intRowCnt).Item("NEWFLG").ToString

                            '検索HashTableに編集フラグ＝１（削除）のレコードのキーを持つ文字列をセット
                            If "1".Equals(strKbnDel) AndAlso "0".Equals(strKbnNew) Then

                                ' Same key pattern as the first pass: chain code and user code
                                ' from scr, then the row's INDEX.
                                scr.setDBWhereHashChainCode(strDATA_TABLE, miscwhereArray)  'キーの字句を取得
                                scr.setDBWhereHashUserCode(strDATA_TABLE, miscwhereArray)  'キーの字句を取得
                                miscwhereArray.Add(strINDEX, .Rows(intRowCnt).Item(strINDEX))

                                'SQL更新文字列を作成
                                strSql = sqlEdit.makeSelectDs2DeleteSQL(g_EdiGaiDataSet, miscwhereArray, "")

                                ' Same failure handling as the update pass: message, rollback of
                                ' all work done so far, and False.
                                If engine.executeSQL(strSql) > 0 Then
                                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                    engine.engineTransRollBack()
                                    LP_UpdateProc = False   '処理--失敗(rollBack)
                                    Exit Function
                                End If

                                ' キーをクリア
                                miscwhereArray.Clear()
                                ' updArray is cleared here as well, although the delete branch
                                ' adds nothing to it.
                                updArray.Clear()

                            ElseIf "1".Equals(strKbn) AndAlso "0".Equals(strKbnNew) Then

                                'キー情報の取得
                                scr.setDBWhereHashChainCode(strDATA_TABLE, miscwhereArray)  'キーの字句を取得
                                ' The update branch builds the same WHERE keys and SET values as
                                ' the first pass, with the same sign split and date rules, and
                                ' adds the kind-column handling further down.
                                scr.setDBWhereHashUserCode(strDATA_TABLE, miscwhereArray)  'キーの字句を取得
                                miscwhereArray.Add(strINDEX, .Rows(intRowCnt).Item(strINDEX))

                                '-----------------------
                                '更新データを格納
                                updArray.Add(strPAYER_CD, .Rows(intRowCnt).Item(strPAYER_CD))
                                updArray.Add(strPAYER_GLN, .Rows(intRowCnt).Item(strPAYER_GLN))
                                updArray.Add(strPAYER_NAME, .Rows(intRowCnt).Item(strPAYER_NAME))
                                updArray.Add(strPAYER_KANA, .Rows(intRowCnt).Item(strPAYER_KANA))
                                updArray.Add(strBUYER_CD, .Rows(intRowCnt).Item(strBUYER_CD))
                                updArray.Add(strBUYER_GLN, .Rows(intRowCnt).Item(strBUYER_GLN))
                                updArray.Add(strBUYER_NAME, .Rows(intRowCnt).Item(strBUYER_NAME))
                                updArray.Add(strBUYER_KANA, .Rows(intRowCnt).Item(strBUYER_KANA))
                                updArray.Add(strCLAIM_NO, .Rows(intRowCnt).Item(strCLAIM_NO))
                                updArray.Add(strTRADE_NUMBER, .Rows(intRowCnt).Item(strTRADE_NUMBER))
                                updArray.Add(strISSUE_CD, .Rows(intRowCnt).Item(strISSUE_CD))
                                updArray.Add(strSEQUENTIAL, .Rows(intRowCnt).Item(strSEQUENTIAL))
                                updArray.Add(strSHIPLOC_CD, .Rows(intRowCnt).Item(strSHIPLOC_CD))
                                updArray.Add(strSHIPLOC_GLN, .Rows(intRowCnt).Item(strSHIPLOC_GLN))
                                updArray.Add(strSHIPLOC_NAME, .Rows(intRowCnt).Item(strSHIPLOC_NAME))
                                updArray.Add(strSHIPLOC_KANA, .Rows(intRowCnt).Item(strSHIPLOC_KANA))
                                updArray.Add(strINVOICESEL_CD, .Rows(intRowCnt).Item(strINVOICESEL_CD))
                                updArray.Add(strSELLER_GLN, .Rows(intRowCnt).Item(strSELLER_GLN))
                                updArray.Add(strSELLER_NAME, .Rows(intRowCnt).Item(strSELLER_NAME))
                                updArray.Add(strSELLER_KANA, .Rows(intRowCnt).Item(strSELLER_KANA))
                                updArray.Add(strMAJOR_CATEG, .Rows(intRowCnt).Item(strMAJOR_CATEG))
                                updArray.Add(strSUB_MAJOR_CATEG, .Rows(intRowCnt).Item(strSUB_MAJOR_CATEG))
                                updArray.Add(strTRANS_OWNERSHIP_DATE, .Rows(intRowCnt).Item(strTRANS_OWNERSHIP_DATE))
                                ' 25/09/2013 値が数字の場合は符号と金額を分ける
                                If IsNumeric(.Rows(intRowCnt).Item(strCLAIM_PRICE)) Then
                                    ' マイナス符号の場合
                                    If CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))) < 0 Then
                                        ' Sign split identical to the first pass; for example,
                                        ' -200 is stored as "-" and 200.
                                        updArray.Add(strCLAIM_SIGN, "-")
                                        updArray.Add(strCLAIM_PRICE, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))) * (-1))
                                        If Not IsDBNull(.Rows(intRowCnt).Item(strTOTAL_TAX)) Then
                                            updArray.Add(strTOTAL_TAX, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strTOTAL_TAX) * (-1))))
                                        Else
                                            updArray.Add(strTOTAL_TAX, DBNull.Value)
                                        End If
                                    Else
                                        updArray.Add(strCLAIM_SIGN, "+")
                                        updArray.Add(strCLAIM_PRICE, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))))
                                        If Not IsDBNull(.Rows(intRowCnt).Item(strTOTAL_TAX)) Then
                                            updArray.Add(strTOTAL_TAX, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strTOTAL_TAX))))
                                        Else
                                            updArray.Add(strTOTAL_TAX, DBNull.Value)
                                        End If
                                    End If
                                End If
                                updArray.Add(strCLAIM_TYPE, .Rows(intRowCnt).Item(strCLAIM_TYPE))
                                updArray.Add(strUNPAID_CA_TYPE, .Rows(intRowCnt).Item(strUNPAID_CA_TYPE))
                                updArray.Add(strPAY_CONTENTS, .Rows(intRowCnt).Item(strPAY_CONTENTS))
                                updArray.Add(strTAXTYPE_CD, .Rows(intRowCnt).Item(strTAXTYPE_CD))
                                updArray.Add(strTAX_RATE, .Rows(intRowCnt).Item(strTAX_RATE))

                                ' Same INVOICEFLG rule as the first pass: 1 stamps the shared
                                ' timestamp, and anything else writes DBNull.
                                If .Rows(intRowCnt).Item("INVOICEFLG") = 1 Then
                                    updArray.Add(strCLAIM_ADD_DATE, strUpdDate)
                                Else
                                    updArray.Add(strCLAIM_ADD_DATE, DBNull.Value)
                                End If

                                ' The shared timestamp again, so rows from both passes in one call
                                ' carry the same UP_DATE.
                                updArray.Add(strUP_DATE, strUpdDate)

                                '-----------------------

                                'DB更新カーソルタイプ取得(strDB_DATA_KIND_COL)
                                If Info.CHAIN_MODE = 23001 Then
                                    ' In chain mode 23001 the kind column is written too, and
                                    ' PAY_CONTENTS is replaced by a value taken from the kind:
                                    ' kind 1 gives "1001" and kind 2 gives "1002".
                                    updArray.Add(strDB_DATA_KIND_COL, .Rows(intRowCnt).Item(strDB_DATA_KIND_COL))
                                    ' The row's own PAY_CONTENTS is removed first. For a kind
                                    ' other than 1 or 2 nothing is added back, so PAY_CONTENTS is
                                    ' left out of updArray for that row.
                                    updArray.Remove(strPAY_CONTENTS)
                                    Select Case GetIntegerItem(.Rows(intRowCnt).Item(strDB_DATA_KIND_COL))
                                        Case 1
                                            updArray.Add(strPAY_CONTENTS, "1001")
                                        Case 2
                                            updArray.Add(strPAY_CONTENTS, "1002")
                                    End Select
                                End If
                                '----

                                'SQL更新文字列を作成
                                engine.makeDataRowUpdate(drUp, "UPDATE_INVOICE")
                                ' Same UPDATE_INVOICE template and builder call as the first pass.
                                strSql = sqlEdit.makeSQLUpdate(drUp, updArray, miscwhereArray, whereArray, "")

                                '-----------------------
                                'SQL更新実行

                                If engine.executeSQL(strSql) > 0 Then
                                    ' A failure here also undoes the whole first pass and any
                                    ' earlier rows of this pass.
                                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                    engine.engineTransRollBack()
                                    LP_UpdateProc = False   '処理--失敗(rollBack)
                                    Exit Function
                                End If

                                ' キーをクリア
                                miscwhereArray.Clear()
                                ' Reset so the next EDI_GAI row starts from empty hashes.
                                updArray.Clear()

                            ElseIf "0".Equals(strKbnDel) AndAlso "1".Equals(strKbnNew) Then
                                ' 20006 2014/05/13
                                'SequentialID取得
                                ediSequenceCount += 1
                                ediNewPK = strKeyDate & String.Format("{0:D5}", ediSequenceCount)

                                ' In the insert branch, the chain-code and user-code entries that
                                ' scr normally adds to the where hash go into updArray instead.
                                ' They are inserted as column values rather than used as
                                ' conditions, next to the row's own INDEX.
                                updArray.Add(strINDEX, .Rows(intRowCnt).Item(strINDEX))
                                scr.setDBWhereHashChainCode(strDATA_TABLE, updArray)  'キーの字句を取得 
                                scr.setDBWhereHashUserCode(strDATA_TABLE, updArray)  'キーの字句を取得
                                ' A new row carries no source values: SRC_INDEX and the three SRC
                                ' amounts are DBNull, SRC_DATA is "9" and STATUS is 0.
                                updArray.Add(strSRC_INDEX, DBNull.Value)
                                updArray.Add(strSRC_DATA, "9")
                                updArray.Add(strSTATUS, 0)

                                '-----------------------
                                '更新データを格納
                                updArray.Add(strPAYER_CD, .Rows(intRowCnt).Item(strPAYER_CD))
                                updArray.Add(strPAYER_GLN, .Rows(intRowCnt).Item(strPAYER_GLN))
                                updArray.Add(strPAYER_NAME, .Rows(intRowCnt).Item(strPAYER_NAME))
                                updArray.Add(strPAYER_KANA, .Rows(intRowCnt).Item(strPAYER_KANA))
                                updArray.Add(strBUYER_CD, .Rows(intRowCnt).Item(strBUYER_CD))
                                updArray.Add(strBUYER_GLN, .Rows(intRowCnt).Item(strBUYER_GLN))
                                updArray.Add(strBUYER_NAME, .Rows(intRowCnt).Item(strBUYER_NAME))
                                updArray.Add(strBUYER_KANA, .Rows(intRowCnt).Item(strBUYER_KANA))
                                updArray.Add(strCLAIM_NO, .Rows(intRowCnt).Item(strCLAIM_NO))
                                ' The claim columns come from the USER_ values held in Info, not
                                ' from the grid row. The update paths do not set CLAIM_CD,
                                ' CLAIM_GLN, CLAIM_NAME or CLAIM_KANA at all.
                                updArray.Add(strCLAIM_CD, Info.USER_CLAIM_CD)
                                updArray.Add(strCLAIM_GLN, Info.USER_CLAIM_GLN)
                                updArray.Add(strCLAIM_NAME, Info.USER_NAME)
                                updArray.Add(strCLAIM_KANA, Info.USER_NAME_KANA)
                                updArray.Add(strTRADE_NUMBER, .Rows(intRowCnt).Item(strTRADE_NUMBER))
                                updArray.Add(strISSUE_CD, .Rows(intRowCnt).Item(strISSUE_CD))
                                updArray.Add(strSEQUENTIAL, .Rows(intRowCnt).Item(strSEQUENTIAL))
                                updArray.Add(strSHIPLOC_CD, .Rows(intRowCnt).Item(strSHIPLOC_CD))
                                updArray.Add(strSHIPLOC_GLN, .Rows(intRowCnt).Item(strSHIPLOC_GLN))
                                updArray.Add(strSHIPLOC_NAME, .Rows(intRowCnt).Item(strSHIPLOC_NAME))
                                updArray.Add(strSHIPLOC_KANA, .Rows(intRowCnt).Item(strSHIPLOC_KANA))
                                updArray.Add(strINVOICESEL_CD, .Rows(intRowCnt).Item(strINVOICESEL_CD))
                                updArray.Add(strSELLER_GLN, .Rows(intRowCnt).Item(strSELLER_GLN))
                                updArray.Add(strSELLER_NAME, .Rows(intRowCnt).Item(strSELLER_NAME))
                                updArray.Add(strSELLER_KANA, .Rows(intRowCnt).Item(strSELLER_KANA))
                                updArray.Add(strMAJOR_CATEG, .Rows(intRowCnt).Item(strMAJOR_CATEG))
                                updArray.Add(strSUB_MAJOR_CATEG, .Rows(intRowCnt).Item(strSUB_MAJOR_CATEG))
                                updArray.Add(strTRANS_OWNERSHIP_DATE, .Rows(intRowCnt).Item(strTRANS_OWNERSHIP_DATE))
                                ' 25/09/2013 値が数字の場合は符号と金額を分ける
                                If IsNumeric(.Rows(intRowCnt).Item(strCLAIM_PRICE)) Then
                                    ' マイナス符号の場合
                                    If CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))) < 0 Then
                                        ' Same sign split as the updates: -1500 becomes "-" and
                                        ' 1500, and a non-numeric price leaves sign, price and tax
                                        ' out of the insert.
                                        updArray.Add(strCLAIM_SIGN, "-")
                                        updArray.Add(strCLAIM_PRICE, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))) * (-1))
                                        If Not IsDBNull(.Rows(intRowCnt).Item(strTOTAL_TAX)) Then
                                            updArray.Add(strTOTAL_TAX, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strTOTAL_TAX) * (-1))))
                                        Else
                                            updArray.Add(strTOTAL_TAX, DBNull.Value)
                                        End If
                                    Else
                                        updArray.Add(strCLAIM_SIGN, "+")
                                        updArray.Add(strCLAIM_PRICE, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strCLAIM_PRICE))))
                                        If Not IsDBNull(.Rows(intRowCnt).Item(strTOTAL_TAX)) Then
                                            updArray.Add(strTOTAL_TAX, CDec(GetDecimalItem(.Rows(intRowCnt).Item(strTOTAL_TAX))))
                                        Else
                                            updArray.Add(strTOTAL_TAX, DBNull.Value)
                                        End If
                                    End If
                                End If
                                ' The source amounts are set explicitly to DBNull rather than left
                                ' out.
                                updArray.Add(strSRC_TOTAL_TAX, DBNull.Value)
                                updArray.Add(strSRC_CLAIM_SIGN, DBNull.Value)
                                updArray.Add(strSRC_CLAIM_PRICE, DBNull.Value)
                                updArray.Add(strCLAIM_TYPE, .Rows(intRowCnt).Item(strCLAIM_TYPE))
                                updArray.Add(strUNPAID_CA_TYPE, .Rows(intRowCnt).Item(strUNPAID_CA_TYPE))
                                updArray.Add(strPAY_CONTENTS, .Rows(intRowCnt).Item(strPAY_CONTENTS))
                                updArray.Add(strTAXTYPE_CD, .Rows(intRowCnt).Item(strTAXTYPE_CD))
                                updArray.Add(strTAX_RATE, .Rows(intRowCnt).Item(strTAX_RATE))
                                ' A new row gets a claim date only when INVOICEFLG is 1.
                                If .Rows(intRowCnt).Item("INVOICEFLG") = 1 Then
                                    updArray.Add(strCLAIM_ADD_DATE, strUpdDate)
                                Else
                                    updArray.Add(strCLAIM_ADD_DATE, DBNull.Value)
                                End If
                                ' SEND_DATE starts as DBNull.
                                updArray.Add(strSEND_DATE, DBNull.Value)
                                updArray.Add(strUP_DATE, strUpdDate)
                                ' ADD_DATE and UP_DATE both get the shared timestamp, so a new
                                ' row's created and updated times are equal.
                                updArray.Add(strADD_DATE, strUpdDate)
                                ' 20006 2014/05/13

                                'DB更新カーソルタイプ取得(strDB_DATA_KIND_COL)
                                If Info.CHAIN_MODE = 23001 Then
                                    ' Same kind-based PAY_CONTENTS substitution as in the update
                                    ' branch, applied before the insert text is built.
                                    updArray.Add(strDB_DATA_KIND_COL, .Rows(intRowCnt).Item(strDB_DATA_KIND_COL))
                                    updArray.Remove(strPAY_CONTENTS)
                                    Select Case GetIntegerItem(.Rows(intRowCnt).Item(strDB_DATA_KIND_COL))
                                        Case 1
                                            updArray.Add(strPAY_CONTENTS, "1001")
                                        Case 2
                                            updArray.Add(strPAY_CONTENTS, "1002")
                                    End Select
                                End If
                                '----

                                'SQL更新文字列を作成
                                engine.makeDataRowInsert(drNew, "INSERT_INVOICE")
                                ' The INSERT text is built from the INSERT_INVOICE template row
                                ' and updArray only; no where hash is involved.
                                strSql = sqlEdit.makeSQLInsert(drNew, updArray)
                                'SQL挿入実行

                                If engine.executeSQL(strSql) > 0 Then
                                    ' Same failure handling: message, full rollback, and False.
                                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                    engine.engineTransRollBack()
                                    LP_UpdateProc = False   '処理--失敗(rollBack)
                                    Exit Function
                                End If

                                ' キーをクリア
                                updArray.Clear()
                                '-----------------------
                            End If

                        Next

                    End With


                End If

                ' Commit happens only after both passes finish without a failed statement, so the
                ' flagged rows of both datasets are written together, or the transaction is rolled
                ' back.
                engine.engineTransCommit()              'コミット
                ' True is also returned when neither table has rows or no row carries a matching
                ' flag, because the empty transaction is still committed.
                LP_UpdateProc = True                    '処理成功(commit)

            Catch ex As Exception

                ' Rolls back before rethrowing, so the outer handler never runs with the
                ' transaction still open.
                engine.engineTransRollBack()
                Throw ex

            End Try

        Catch ex As Exception

            ' The user sees the exception message followed by its stack trace in one critical box.
            MsgBox(ex.Message.ToString & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
            ' Reached for any exception, from either the inner block or the setup before it.
            LP_UpdateProc = False   '処理--失敗(rollBack)

        End Try

    End Function
#End Region

    ''' <b>機能:</b>集約要素定義処理<br/>
    ''' <b>機能説明:</b>
    ''' 集約のグループを定義する
    ''' ヘッダーのセルに設定可能とする<br/>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotalGroup()
        Try
            ' A new Collection replaces the old one on every call, so a control hidden since the
            ' last call drops out instead of remaining.
            g_TotalObjCollection = New Collection()
            '금액
            If Me.txtColA.Visible Then g_TotalObjCollection.Add(Item:=Me.txtColA)
            ' Only visible boxes are added, txtColA before txtColB. If neither is visible the
            ' collection stays empty.
            If Me.txtColB.Visible Then g_TotalObjCollection.Add(Item:=Me.txtColB)

        Catch ex As Exception
            ' Any exception is passed on to the caller unchanged in type.
            Throw ex
        End Try
    End Sub

End Class
#End Region
