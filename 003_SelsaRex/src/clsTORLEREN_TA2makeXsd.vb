' Turns sorted order-detail rows into print rows for a slip layout whose columns come from an XSD
' schema. setXsd loads the report definition through clsPrintXml, builds the output DataSet from
' the schema file, then walks the source rows in key order. Source rows that share eight header
' columns are merged into one output row. Header fields are copied through the definition's column
' map when the row starts, and up to nine detail lines fill numbered columns. The definition path
' from the constructor and any AddressInfo set beforehand are read only when setXsd runs.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports IT2CommonLib

Public Class clsTORLEREN_TA2makeXsd
	
	'一覧表帳票定義読込み
	Private Pxml As clsPrintXml
	
	'帳票定義ファイル名
	Private strRptDefFile As String
	
	''' <summary>
	''' Holds the address lines written to each new output row. When set, it needs at least two
	''' elements because indexes 0 and 1 are read; Nothing skips the address columns.
	''' </summary>
	Private strAddressInfo() As String
	Public Property AddressInfo() As String()
		Get
			Return strAddressInfo
		End Get
		Set
			strAddressInfo = Value
		End Set
	End Property
	
	'ｺﾝｽﾄﾗｸﾀ----------------------------------------------------------------------------------------------------
	Public Sub New(ByRef paraRptDefFile As String)
		' Only the path is stored, and the definition file is read again on every setXsd call.
		strRptDefFile = paraRptDefFile
	End Sub
	
	'----------------------------------------------------------------------------------------------------
       '       機能：DataSetからdatasetへのデータの書き換え
       '       引数：paraDs(I)  = printformで最終的に使われるもと元のdataset
       '             strXsdFile = Xsdファイルのパス
       '             PrintDataSet = XsdデータをDataSet化するオブジェクト
	'----------------------------------------------------------------------------------------------------
	Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
		
		Dim dr1 As DataRow
		Dim drAry() As DataRow = Nothing ' ===== 行配列　=====
		Dim optDtlDrNew As DataRow = Nothing ' ===== データセット行　=====
		Dim r_aryMap() As DataRow = Nothing ' ===== 編集レイアウト列定義リスト　=====
		Dim dc As New ClsFuncDataSet
		Dim r_cnt As Integer
		
		Dim strKey As String = String.Empty
		Dim strKeySub As String = String.Empty
		
		Dim iRecCount As Integer = 0 'レコード数
		Dim iHeaderCout As Integer = 0 'ヘッダ数
		
		
		Try
			
			'一覧表帳票定義読み込み-----------------------------------------------------
			Pxml = New clsPrintXml
			' If the definition cannot be read, the function returns False before PrintDataSet is
			' replaced, so the caller's reference is left as it was.
			If Pxml.initReadXml(strRptDefFile) = False Then
				setXsd = False
				Exit Function
			End If
			
			'-------------データセットのデータ書き換え開始--------------------------------------------
			
			PrintDataSet = New DataSet
			' Every output row goes into the schema's first table, so its columns must match the
			' XSD names from the map and the numbered detail names below.
			PrintDataSet.ReadXmlSchema(strXsdFile)
			
			' The empty filter keeps every row. The sort uses the same eight columns as the
			' grouping key plus the line number, so rows of one group sit together in line order,
			' which the change test below depends on.
			drAry = paraDs.Tables(0).Select("", _
                                               "OL_FINL_DELV_CD,OL_SELLER_CD,OL_TRADE_NUMBER,OL_MAJOR_CATEG,OL_TRADETYPE_CD,OL_ORDER_DATE,OL_FINL_DELV_DATE,OL_DELV_SERVICE_CD,OD_LINE_NO")
			
			' --編集レイアウト列定義リストから該当データの取得--
			If Pxml.getDataMapDataRowAry(r_aryMap) = False Then
				setXsd = False : Exit Function
			End If
			
               '--------------DSｷｰ項目列名または固定文字列設定-----------------------------------------------------------
               '$$ 20111025 特殊なキーを設定する
               For Each dr1 In drAry

                   ' The key lists the columns in a different order from the sort, but both use
                   ' the same columns, so equal keys still end up adjacent. The ':' separators
                   ' keep "1"+"23" distinct from "12"+"3".
                   Dim dspG As String() = New String(14) {} ' ===== 表示行ｸﾞﾙｰﾌﾟ連結文字列結果　=====
                   dspG(0) = dc.DB2String(dr1!OL_FINL_DELV_CD)
                   dspG(1) = ":"
                   dspG(2) = dc.DB2String(dr1!OL_MAJOR_CATEG)
                   dspG(3) = ":"
                   dspG(4) = dc.DB2String(dr1!OL_TRADETYPE_CD)
                   dspG(5) = ":"
                   dspG(6) = dc.DB2String(dr1!OL_SELLER_CD)
                   dspG(7) = ":"
                   dspG(8) = dc.DB2String(dr1!OL_TRADE_NUMBER)
                   dspG(9) = ":"
                   dspG(10) = dc.DB2String(dr1!OL_ORDER_DATE)
                   dspG(11) = ":"
                   dspG(12) = dc.DB2String(dr1!OL_FINL_DELV_DATE)
                   dspG(13) = ":"
                   dspG(14) = dc.DB2String(dr1!OL_DELV_SERVICE_CD)
                   strKeySub = String.Concat(dspG)

                   ' A new output row starts when the group changes or the current row already
                   ' holds nine lines. For example, twelve lines of one group give a row with
                   ' suffixes 1 to 9 and a second row with suffixes 1 to 3, both carrying the same
                   ' header fields.
                   If strKey <> strKeySub Or iHeaderCout >= 9 Then
                       'ヘッダ部
                       If iRecCount > 0 Then
                           ' A finished row is added only when a new one replaces it. iRecCount is
                           ' zero only for the first source row, when there is no row yet to add.
                           PrintDataSet.Tables(0).Rows.Add(optDtlDrNew)
                       End If

                       strKey = strKeySub

                       '帳票用データ行インスタンス作成
                       optDtlDrNew = PrintDataSet.Tables(0).NewRow

                       ' Resetting here makes the increment below give suffix 1 for the first line
                       ' of the new row.
                       iHeaderCout = 0

                       '----明細データ行配列（作成済）の数だけループ
                       For r_cnt = 0 To r_aryMap.Length - 1

                           '--全項目出力の為フィルター条件なし
                           '項目クリア
                           If IsDBNull(dr1(Pxml.getDBColumnName(r_aryMap(r_cnt)))) = True Then
                               ' 合計金額の項目行（明細先頭データ行）に移送する
                               dc.setObj2DrNoNull(optDtlDrNew, Pxml.getXSDColumnName(r_aryMap(r_cnt)), "")

                               '項目移送
                           Else
                                ' コードリストNoなし
                               If IsDBNull(Pxml.getCodeListName(r_aryMap(r_cnt))) Then
                                   ' 合計金額の項目行（明細先頭データ行）に移送する
                                   dc.setObj2DrNoNull(optDtlDrNew, Pxml.getXSDColumnName(r_aryMap(r_cnt)), dr1(Pxml.getDBColumnName(r_aryMap(r_cnt))))

                                   '項目移送(出力レイアウトマスタ名も移送)
                               ElseIf Pxml.getCodeListName(r_aryMap(r_cnt)) = String.Empty Then
                                   ' 合計金額の項目行（明細先頭データ行）に移送する
                                   dc.setObj2DrNoNull(optDtlDrNew, Pxml.getXSDColumnName(r_aryMap(r_cnt)), dr1(Pxml.getDBColumnName(r_aryMap(r_cnt))))

                               Else

                               End If
                           End If

                       Next

                       If Not Me.strAddressInfo Is Nothing Then
                           dc.setObj2DrNoNull(optDtlDrNew, "TORI_ADDRESS_1", strAddressInfo(0))
                           dc.setObj2DrNoNull(optDtlDrNew, "TORI_ADDRESS_2", strAddressInfo(1))
                       End If

                       'パラメータ
                       Dim decTax As Decimal
                       Dim sFinalDeliveryDate As String
                       Dim sDepo As String
                       decTax = Nothing
                       sFinalDeliveryDate = String.Empty
                       sDepo = String.Empty
                       ' The date is requested as yyyyMMdd text, so the plain string comparison
                       ' below orders it the same way as the dates themselves.
                       sFinalDeliveryDate = dc.DB2String(dr1("OL_FINL_DELV_DATE"), "yyyyMMdd")

                       If Not IsDBNull(dr1("OL_TAX_RATE")) Then
                           ' A rate that does not parse leaves decTax at zero, so no marker is
                           ' written for it.
                           Decimal.TryParse((dr1("OL_TAX_RATE").ToString), decTax)
                           '税率が8%の場合は、軽減税率印字をする。9.9対応
                           If sFinalDeliveryDate >= "20191001" Then
                               If decTax = 8 Then
                                   ' The marker is set only for a rate of exactly 8 on rows whose
                                   ' final delivery date is on or after the cutoff; for any other
                                   ' row this code writes nothing to DEPO_CODE.
                                   dc.setObj2DrNoNull(optDtlDrNew, "DEPO_CODE", "ｹｲｹﾞﾝｾﾞｲﾘﾂ")
                               End If
                           End If
                       Else
                           'ありえないけど
                       End If
                   End If

                   'レコードカウンタ
                   iRecCount += 1
                   ' The count happens after the possible reset, so the detail suffix runs from 1
                   ' to 9 within each output row.
                   iHeaderCout += 1

                   '****************************詳細部******************************************************************************************


                   dc.setObj2DrNoNull(optDtlDrNew, "SHO_NM_A_" & iHeaderCout.ToString, dr1("OD_DETAIL_CATEG"))
                   ' Each source line fills one numbered set of detail columns, so the schema must
                   ' define these names for suffixes 1 through 9.
                   dc.setObj2DrNoNull(optDtlDrNew, "SHO_NM_B_" & iHeaderCout.ToString, dr1("OD_ITEM_KANA"))
                   dc.setObj2DrNoNull(optDtlDrNew, "GTIN_" & iHeaderCout.ToString, dr1("OD_GTIN"))
                   dc.setObj2DrNoNull(optDtlDrNew, "SHO_CD_A_" & iHeaderCout.ToString, dr1("OD_ORDER_ITEM_CD"))

                   dc.setObj2DrNoNull(optDtlDrNew, "IRISU_" & iHeaderCout.ToString, dr1("OD_ORDER_UNIT"))

                   dc.setObj2DrNoNull(optDtlDrNew, "CASE_" & iHeaderCout.ToString, dr1("OD_ORDER_UNIT_QUANT"))
                   dc.setObj2DrNoNull(optDtlDrNew, "TEI_CASE_" & iHeaderCout.ToString, dr1("OD_SHIP_UNIT_QUANT"))

                   dc.setObj2DrNoNull(optDtlDrNew, "TANI_" & iHeaderCout.ToString, dr1("OD_ORDER_UNIT_PACKAGE"))

                   dc.setObj2DrNoNull(optDtlDrNew, "SU_" & iHeaderCout.ToString, dr1("OD_ORDER_QUANT"))
                   dc.setObj2DrNoNull(optDtlDrNew, "TEI_SU_" & iHeaderCout.ToString, dr1("OD_SHIP_QUANT"))

                   dc.setObj2DrNoNull(optDtlDrNew, "GEN_TAN_" & iHeaderCout.ToString, dr1("OD_ORIGNL_PRICE"))
                   dc.setObj2DrNoNull(optDtlDrNew, "GEN_GAK_" & iHeaderCout.ToString, dr1("OD_AMOUNT_ORIGNL_PRICE"))
                   dc.setObj2DrNoNull(optDtlDrNew, "BAI_TAN_" & iHeaderCout.ToString, dr1("OD_SELL_PRICE"))
                   dc.setObj2DrNoNull(optDtlDrNew, "BAI_GAK_" & iHeaderCout.ToString, dr1("OD_AMOUNT_SELL_PRICE"))

               Next

               ' With no source rows optDtlDrNew stays Nothing, nothing is added, and the function
               ' still returns True with an empty table. Otherwise this adds the last pending row,
               ' which the loop never adds itself.
               If Not optDtlDrNew Is Nothing Then
                   PrintDataSet.Tables(0).Rows.Add(optDtlDrNew)
                   PrintDataSet.AcceptChanges()
               End If


               setXsd = True
           Catch ex As Exception
               ' Any exception shows a message box and returns False. Rows added before the error
               ' remain in PrintDataSet.
               MsgBox("見本商事様専用TA2型伝票出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
               setXsd = False
               Exit Function
           End Try
		
	End Function
End Class
