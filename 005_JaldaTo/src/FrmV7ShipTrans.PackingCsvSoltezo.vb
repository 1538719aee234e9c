' Writes a packing shipment notification CSV in Shift_JIS from an order DataSet and a packing
' DataSet. The file holds one H line, then, for each order header that has a packing row, A and B
' grouping lines when the billing or buyer keys change, followed by C/D package lines and the E
' and F lines for the group of orders sharing that shipment. The main routine sorts the order
' rows, looks up each header's packing row, gathers the matching header/detail index pairs and
' hands them to the C/D writer. The form-level lists AryCreateIndex and AryPackManageNo are
' recreated for each file and dropped at its end, so headers and packing management numbers
' already written are skipped for the rest of that file. The helpers read the form members OutDs
' and OutPackingDs; inside the main routine those names refer to its own parameters.
Partial Public Class FrmV7ShipTrans
	Inherits System.Windows.Forms.Form

#Region "プライベート変数"
#End Region

#Region "クラス変数"
#End Region

#Region "梱包情報存在確認処理"
	''' <summary>
	''' 梱包情報存在確認処理
	''' </summary>
	''' <param name="dr">SELECT クエリを抽出（指定したデータセットに紐づくＤＢテーブルの１レコード分が格納されています）</param>
	''' <param name="outPackingDs">梱包情報ファイルより取得した DataSet</param>
	''' <param name="ListIndex">受注インデックス</param>
	Private Sub GetPackingInfo(ByRef dr As DataRow, ByVal outPackingDs As DataSet, ByVal ListIndex As String)
		Try
			'取得項目の設定（ヘッダー）
			Dim RowS() As DataRow = Nothing

			' Only the first match is kept, so if several packing rows share the header index the
			' rest are ignored. With no match dr is set to Nothing, and callers must test it
			' before use.
			RowS = outPackingDs.Tables(0).Select("PR_OL_INDEX = '" & ListIndex & "'")
			If RowS.Length = 0 Then
				dr = Nothing
			Else
				dr = RowS(0)
			End If

		Catch ex As Exception
			' Rethrows the original exception unchanged; no handling happens at this level.
			Throw
		End Try
	End Sub
#End Region

#Region "梱包管理Ｎｏリストの取得"
	''' <summary>
	''' 梱包管理Ｎｏリストの取得
	''' </summary>
	''' <param name="ListIndex">受注インデックス</param>
	''' <param name="DetailIndex">受注詳細インデックス</param>
	''' <returns>引き合い梱包管理Ｎｏリスト</returns>
	Private Function GetPackManageNoList(ByVal ListIndex As String, ByVal DetailIndex As String) As ArrayList
		Try
			'取得項目の設定（ヘッダー）
			Dim PackageRow() As DataRow = Nothing
			Dim ReturnAry As New ArrayList
			Dim strPackMgrNo As String = String.Empty
			Dim strOrderKey As String = String.Empty
			Dim m_clsFncDS As New IT2CommonLib.ClsFuncDataSet

			' Reads the form member OutPackingDs, not a parameter. Because the rows are sorted by
			' management number, the list comes back in that order with duplicates dropped; for
			' example rows M2, M1, M1 give M1, M2.
			PackageRow = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & ListIndex & "' AND " _
													 & "PR_OD_INDEX_CHILD = '" & DetailIndex & "' AND " _
													 & "PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKING_MGR_NO")

			If PackageRow.Length = 0 Then
				' Returns Nothing rather than an empty list, so callers check IsNothing before
				' looping.
				Return Nothing
			Else
				For Each DR As DataRow In PackageRow

					'管理Ｎｏのセット
					strPackMgrNo = m_clsFncDS.DB2String(DR("PI_PACKING_MGR_NO"))

					'未存在なら追加
					If ReturnAry.Contains(strPackMgrNo) = False Then
						ReturnAry.Add(strPackMgrNo)
					End If

				Next
				Return ReturnAry
			End If

		Catch ex As Exception
			Throw
		End Try
	End Function

#End Region

#Region "インデックスの取得"
	''' <summary>
	''' インデックスの取得
	''' </summary>
	''' <param name="dr">受注情報DR</param>
	''' <param name="packDr">梱包情報DR</param>
	''' <returns>受注ヘッダ・明細インデックスのハッシュテーブル</returns>
	Private Function GetIndexList(ByVal dr As DataRow, ByVal packDr As DataRow) As IT2CommonLib.IT2EXHashTable
		Try
			'取得項目の設定（ヘッダー）
			Dim sqlWhere As String = String.Empty
			Dim DataFnc As New IT2CommonLib.ClsFuncDataSet
			Dim strOljindex As String = String.Empty        '受注ヘッダインデックス
			Dim strOdJindex As String = String.Empty        '受注詳細インデックス
			Dim HashIndex As New IT2CommonLib.IT2EXHashTable
			Dim packingDr As DataRow = Nothing
			'対象出荷受注明細取得

			sqlWhere = "OL_CLAIM_CD = '" & DataFnc.DB2String(dr("OL_CLAIM_CD")) & "' "		 '請求先コード
			sqlWhere = sqlWhere & "AND OL_CLAIM_GLN = '" & DataFnc.DB2String(dr("OL_CLAIM_GLN")) & "' "		 '請求先ＧＬＮコード
			sqlWhere = sqlWhere & "AND OL_SELLER_CD = '" & DataFnc.DB2String(dr("OL_SELLER_CD")) & "' "		 '仕入先コード
			sqlWhere = sqlWhere & "AND OL_SELLER_GLN = '" & DataFnc.DB2String(dr("OL_SELLER_GLN")) & "' "		 '仕入先ＧＬＮコード

			' An empty direct-delivery code is matched with IS NULL rather than with an equality
			' test, and the GLN below is handled the same way.
			If DataFnc.DB2String(dr("OL_DIRCT_DELV_CD")) <> String.Empty Then
				sqlWhere = sqlWhere & "AND OL_DIRCT_DELV_CD = '" & DataFnc.DB2String(dr("OL_DIRCT_DELV_CD")) & "' "		 '直納先コード
			Else
				sqlWhere = sqlWhere & "AND OL_DIRCT_DELV_CD IS NULL "
			End If

			If DataFnc.DB2String(dr("OL_DIRCT_DELV_GLN")) <> String.Empty Then
				sqlWhere = sqlWhere & "AND OL_DIRCT_DELV_GLN = '" & DataFnc.DB2String(dr("OL_DIRCT_DELV_GLN")) & "' "		 '直納先ＧＬＮコード
			Else
				sqlWhere = sqlWhere & "AND OL_DIRCT_DELV_GLN IS NULL "
			End If

			sqlWhere = sqlWhere & "AND OL_BUYER_CD = '" & DataFnc.DB2String(dr("OL_BUYER_CD")) & "' "		'発注者コード
			sqlWhere = sqlWhere & "AND OL_BUYER_GLN = '" & DataFnc.DB2String(dr("OL_BUYER_GLN")) & "' "		'発注者ＧＬＮコード
			sqlWhere = sqlWhere & "AND OL_FINL_DELV_CD = '" & DataFnc.DB2String(dr("OL_FINL_DELV_CD")) & "' "		'最終納品場所コード
			sqlWhere = sqlWhere & "AND OL_FINL_DELV_GLN = '" & DataFnc.DB2String(dr("OL_FINL_DELV_GLN")) & "' "		'最終納品場所ＧＬＮコード

			' Reads the form member OutDs, and the sort order decides the order in which pairs
			' enter the table.
			For Each CDR As DataRow In OutDs.Tables(0).Select(sqlWhere, "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_ORDER_DATE,OL_FINL_DELV_DATE")

				'ヘッダＩＮＤＥＸ
				strOljindex = DataFnc.DB2String(CDR("OL_INDEX"))
				'明細ＩＮＤＥＸ
				strOdJindex = DataFnc.DB2String(CDR("OD_INDEX_CHILD"))

				'梱包情報存在確認処理
				Call GetPackingInfo(packingDr, OutPackingDs, strOljindex)

				' A candidate joins the group only when it has a packing row whose ship date and
				' packing sum equal those of packDr, which must not be Nothing. For example, a row
				' with the same codes but another ship date is left out.
				If packingDr IsNot Nothing AndAlso DataFnc.DB2String(packDr("PI_SHIP_DATE")) = DataFnc.DB2String(packingDr("PI_SHIP_DATE")) Then
					If DataFnc.DB2String(packDr("PI_PACKING_SUM")) = DataFnc.DB2String(packingDr("PI_PACKING_SUM")) Then
						' The key is the header and detail indexes joined by a tab, so a repeated
						' pair is added only once.
						If HashIndex.ContainsKey(strOljindex & vbTab & strOdJindex) = False Then
							HashIndex.Add(strOljindex & vbTab & strOdJindex, strOljindex, strOdJindex)
						End If
					End If
				End If

				' Cleared before the next candidate; GetPackingInfo assigns it again on each call
				' either way.
				packingDr = Nothing
				GC.Collect()
			Next

			GC.Collect()

			Return HashIndex


		Catch ex As Exception
			Throw
		End Try
	End Function
#End Region

#Region "ＣＳＶファイル出力 梱包"
	''' <summary>
	''' ＣＳＶファイル出力 梱包
	''' </summary>
	''' <param name="outDs">メイン情報 DataSet</param>
	''' <param name="outPackingDs">梱包情報取得 DataSet</param>
	''' <param name="strCSVFilePath">出力ファイルパス</param>
	''' <returns>True: 成功, False: 失敗</returns>
	Private Function OutputDS2CSV_Packing_soltezo(ByRef outDs As DataSet, _
											ByRef outPackingDs As DataSet, _
											ByVal strCSVFilePath As String) As Boolean

		Dim strLine As String					'CSV出力用データ文字列
		Dim writer As System.IO.StreamWriter = Nothing	'CSV書込み

		Try
			' Returns False before any file is created when either DataSet is missing.
			If IsNothing(outDs) OrElse IsNothing(outPackingDs) Then
				Return False
			End If

			'VariableDeclaration - 変数宣言
			Dim OneRec As String
			Dim OneRecF As Boolean = False
			Dim EndRec As String
			Dim EndRecF As Boolean = False
			Dim bolCreateFlg As Boolean = False             '出力フラグ
			Dim syokika As String
			' These start as Nothing, which VB string comparison treats as empty. Each key ends
			' with a comma, so the first row always registers as a change.
			Dim BkSyokika As String                          '前回の請求先キー
			Dim BkOneRec As String                           '前回の発注者キー
			Dim BkEndRec As String                           '前回のヘッダーインデックス
			Dim DFClass As New IT2CommonLib.ClsFuncDataSet	  'データセットファンクション
			Dim drA() As DataRow = Nothing					  'データロー
			Dim drK As DataRow = Nothing				  'データ梱包情報ロー
			Dim strHeaderIndex As String = String.Empty	   'ヘッダーインデックス
			Dim strDetilIndex As String = String.Empty	   '明細インデックス
			Dim HashIndex As New IT2CommonLib.IT2EXHashTable	'インデックス退避用ハッシュテーブル

			'Initialize
			writer = New System.IO.StreamWriter(strCSVFilePath, _
												False, System.Text.Encoding.GetEncoding("Shift_JIS"))
			' The writer opened above overwrites any existing file, and AutoFlush sends each line
			' to the file as soon as it is written.
			writer.AutoFlush = True

			'送信レコード数カウント用変数の初期化
			Me.SendRecordCount = 0

			'クエリーを実行する
			drA = outDs.Tables(0).Select("", "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")
			'送信レコード数のカウント
			For Each dr As DataRow In drA
				'請求先コード
				syokika = DFClass.DB2String(dr("OL_CLAIM_CD")) & ","

				'請求先GLNコード
				syokika = syokika & "0" & ","

				'仕入先コード
				syokika = syokika & DFClass.DB2String(dr("OL_SELLER_CD")) & ","

				'仕入先GLNコード
				syokika = syokika & "0" & ","

				'発注者コード
				OneRec = DFClass.DB2String(dr("OL_BUYER_CD")) & ","

				'発注者GLNコード
				OneRec = OneRec & "0" & ","

				'納品場所コード
				OneRec = OneRec & DFClass.DB2String(dr("OL_FINL_DELV_CD")) & ","

				'納品場所GLNコード
				OneRec = OneRec & "0" & ","

				'ヘッダーインデックス
				EndRec = DFClass.DB2String(dr("OL_INDEX")) & ","

				'請求先コードまでさかのぼり比較
				If syokika <> BkSyokika Then
					' First pass: a change in the billing/seller key raises both lower flags, a
					' buyer/delivery change raises the B flag, and a header change only counts.
					' Each row with any change adds one; for example, headers 1, 1, 2 under one
					' buyer count 2.
					OneRecF = True
					EndRecF = True
					bolCreateFlg = True
					BkSyokika = syokika
				End If

				'発注者コードまでさかのぼり比較
				If OneRec <> BkOneRec Then
					EndRecF = True
					bolCreateFlg = True
					BkOneRec = OneRec
				End If

				'ヘッダーインデックスまでさかのぼり比較
				If EndRec <> BkEndRec Then
					bolCreateFlg = True
					BkEndRec = EndRec
				End If

				If bolCreateFlg = True Then
					'レコード数カウントアップ
					Me.SendRecordCount = Me.SendRecordCount + 1
					bolCreateFlg = False
				End If
			Next

			'１レコード目の出力処理
			'VariableDeclaration - 変数宣言
			Dim drH As DataRow = outDs.Tables(0).Rows(0)
			' Rows(0) throws when the order table is empty; the exception leaves through Catch,
			' and Finally closes the file. The H line is built from form settings and strSendDate,
			' not from data rows.
			strLine = makeCSVColumn("H", 0)

			'送信者IDの記述
			strLine = strLine & makeCSVColumn(info.USER_SBDH_ID, 0)

			'送信者ID識別子の記述
			strLine = strLine & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)

			'受信者IDの記述
			strLine = strLine & makeCSVColumn(info.CHAIN_SBDH_ID, 0)

			'受信者ID識別子の記述
			strLine = strLine & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)

			'受信者バージョン識別子の記述
			strLine = strLine & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)

			'作成日時
			strLine = strLine & CStr(Format(strSendDate, "yyyyMMddHHmmssf")) & ","

			'ドキュメント名
			strLine = strLine & makeCSVColumn("Package Shipment Notification", 0)

			'ドキュメント作成日時
			strLine = strLine & CStr(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss")) & ","

			'関連ナンバー
			strLine = strLine & ","

			'トランザクションID
			strLine = strLine & ","

			'メッセージID
			strLine = strLine & CStr("MSG-" & Format(strSendDate, "yyyyMMddHHmmssf")) & ","

			'送信者ID
			strLine = strLine & makeCSVColumn(info.USER_SBDH_ID, 0)

			'日付パック 1 送信日
			strLine = strLine & ","

			'日付パック 2 応答期日
			strLine = strLine & ","

			'日付パック 3
			strLine = strLine & ","

			'日付パック 4
			strLine = strLine & ","

			'日付パック 5
			strLine = strLine & ","

			'日付パック 6
			strLine = strLine & ","

			'日付パック 10 期日
			strLine = strLine & ","

			'ファイルへ書込み
			writer.WriteLine(removeC(strLine))

			'Initialize
			OneRecF = False
			' Flags and keys are reset so that the first written data row produces both an A and a
			' B line.
			EndRecF = False

			BkSyokika = ""
			BkOneRec = ""

			'重複データレコード
			Me.SendRecordCount = 0

			' Both lists cover one file only. AryPackManageNo is also read and filled by
			' CreateCDRecord_soltezo.
			AryCreateIndex = New ArrayList
			AryPackManageNo = New ArrayList

			' Second pass over the same sorted rows. A header already listed in AryCreateIndex is
			' skipped, and so is a header without a packing row.
			For Each dr As DataRow In drA

				strHeaderIndex = DFClass.DB2String(dr("OL_INDEX"))	 'ヘッダーインデックス
				strDetilIndex = DFClass.DB2String(dr("OD_INDEX_CHILD"))   '明細インデックス

				If AryCreateIndex.Contains(strHeaderIndex) = False Then
					'梱包情報存在確認処理
					Call GetPackingInfo(drK, outPackingDs, strHeaderIndex)
					If drK Is Nothing Then Continue For

					syokika = DFClass.DB2String(dr("OL_CLAIM_CD")) & ","
					'請求先GLNコード  0固定
					syokika = syokika & "0" & ","
					'仕入先コード
					syokika = syokika & DFClass.DB2String(dr("OL_SELLER_CD")) & ","
					'仕入先GLNコード 0固定
					syokika = syokika & "0" & ","
					syokika = syokika & DFClass.DB2String(dr("OL_DIRCT_DELV_CD")) & ","
					syokika = syokika & "0" & ","
					' Unlike the first pass, this billing key also includes the direct-delivery
					' code, ship date and packing sum. A new shipment date or packing total under
					' the same billing and seller therefore starts new A and B lines.
					syokika = syokika & DFClass.DB2String(drK("PI_SHIP_DATE")) & ","
					syokika = syokika & DFClass.DB2String(drK("PI_PACKING_SUM")) & ","

					'発注者コード
					OneRec = DFClass.DB2String(dr("OL_BUYER_CD")) & ","
					'発注者GLNコード 0固定
					OneRec = OneRec & "0" & ","
					'納品場所コード
					OneRec = OneRec & DFClass.DB2String(dr("OL_FINL_DELV_CD")) & ","
					'納品場所GLNコード 0固定
					OneRec = OneRec & "0" & ","
					'納品場所店名記述
					OneRec = OneRec & DFClass.DB2String(dr("OL_FINL_DELV_KANA")) & ","

					'請求先コードまでさかのぼり比較
					If syokika <> BkSyokika Then
						' An A line is written only when the billing key changes, and a B line
						' when either key changes. For example, two headers with the same billing
						' key but different buyers give A, B, then B alone.
						OneRecF = True
						EndRecF = True
						BkSyokika = syokika
					End If

					'発注者コードまでさかのぼり比較
					If OneRec <> BkOneRec Then
						EndRecF = True
						BkOneRec = OneRec
					End If

					'レコードの作成
					If OneRecF = True Then
						'Ａレコードの作成
						strLine = SetPackingRecord_soltezo("A", dr, drK)

						'ファイルへ書込み
						writer.WriteLine(removeC(strLine))

						'レコード数カウントアップ
						Me.SendRecordCount = Me.SendRecordCount + 1

						OneRecF = False
					End If

					If EndRecF = True Then
						'Ｂレコードの作成
						strLine = SetPackingRecord_soltezo("B", dr, drK)

						'ファイルへ書込み
						writer.WriteLine(removeC(strLine))

						'レコード数カウントアップ
						Me.SendRecordCount = Me.SendRecordCount + 1

						EndRecF = False
					End If

					'受注情報取得
					HashIndex = GetIndexList_soltezo(dr, drK)

					' Repeats the earlier check, then writes C/D lines followed by E and F lines
					' for the whole group gathered in HashIndex.
					If AryCreateIndex.Contains(strHeaderIndex) = False Then
						'ＣＤレコードの作成
						CreateCDRecord_soltezo(writer, HashIndex)
						'Ｅレコードの作成
						CreateEFRecord_soltezo("E", writer, HashIndex)
						'Ｆレコードの作成
						CreateEFRecord_soltezo("F", writer, HashIndex)
					End If

					' Each header in the group is recorded, so later rows of those headers fail
					' the check at the top of the loop; the table is then emptied for the next
					' group.
					If HashIndex.Count > 0 Then
						For i As Integer = 0 To HashIndex.Count - 1
							AryCreateIndex.Add(HashIndex.getItem(i))
						Next
						HashIndex.Clear()
					End If

					GC.Collect()
				End If

			Next

			'===============================================================
			'   後処理
			'===============================================================

			AryCreateIndex = Nothing
			' Both lists are released once the file is complete, and the next call recreates them.
			AryPackManageNo = Nothing

			'ガーベジコレクション
			GC.Collect()

			Return True

		Catch ex As Exception
			Throw
		Finally
			'Termination - 終了処理
			If writer IsNot Nothing Then
				' Closing in Finally releases the file whether the routine returns or throws.
				writer.Close()
			End If
		End Try

	End Function
#End Region

#Region "ＣＤレコード作成"
	''' <summary>
	''' ＣＤレコード作成
	''' </summary>
	''' <param name="outf">出力先ライター</param>
	''' <param name="HashIndex">受注ヘッダ・明細インデックスのハッシュテーブル</param>
	Private Sub CreateCDRecord_soltezo(ByRef outf As System.IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)

		Try
			'VariableDeclaration - 変数宣言
			Dim DataSetFnc As New IT2CommonLib.ClsFuncDataSet		'データセットファンクション
			Dim drA As DataRow = Nothing				'データロー
			Dim strPacknumber As String = String.Empty	  'パックナンバー
			Dim strOutPacknumber As String = String.Empty	  '比較用パックナンバー
			Dim strLine As String = String.Empty			  '編集用ストリング
			Dim AryHeaderIndex As New ArrayList
			Dim strOljindex As String = String.Empty
			Dim strOdIndex As String = String.Empty
			Dim strHeaderIndex As String = String.Empty
			Dim strDetilIndex As String = String.Empty

			' Relies on AryPackManageNo having been created by the caller, and reads the form
			' members OutDs and OutPackingDs.
			For i As Integer = 0 To HashIndex.Count - 1
				strHeaderIndex = HashIndex.getItem(i).ToString
				strDetilIndex = HashIndex.getAddInfo(i).ToString

				AryHeaderIndex = GetPackManageNoList(strHeaderIndex, strDetilIndex)

				If Not IsNothing(AryHeaderIndex) Then

					For Each objPackMng As String In AryHeaderIndex

						' A management number already written earlier in this file is skipped, so
						' a package shared by several orders is output once.
						If AryPackManageNo.Contains(objPackMng) = False Then
							' Rows are sorted by package number, so the rows of one package are
							' adjacent and get one C line followed by their D lines. For example,
							' P1, P1, P2 gives C, D, D, C, D and adds 5 to SendRecordCount.
							For Each dr As DataRow In OutPackingDs.Tables(0).Select("PI_PACKING_MGR_NO = '" & objPackMng & "' AND " _
																		  & "PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")
								strPacknumber = DataSetFnc.DB2String(dr("PI_PACKAGE_NUMBER"))	 'パックナンバー
								strOljindex = DataSetFnc.DB2String(dr("PR_OL_INDEX"))	 'ヘッダーインデックス
								strOdIndex = DataSetFnc.DB2String(dr("PR_OD_INDEX_CHILD"))	 '明細インデックス
								' Takes the first matching order row; if none matches, the (0)
								' index throws and the exception is passed to the caller.
								drA = OutDs.Tables(0).Select("OL_INDEX = '" & strOljindex & "' AND OD_INDEX_CHILD = '" & strOdIndex & "'")(0)
								'nullは考慮されていません！！
								If strPacknumber <> strOutPacknumber Then
									strLine = SetPackingRecord_soltezo("C", drA, dr)
									'ファイルへ書込み
									outf.WriteLine(removeC(strLine))
									'レコード数カウントアップ
									Me.SendRecordCount = Me.SendRecordCount + 1
								End If
								strLine = SetPackingRecord_soltezo("D", drA, dr)
								'ファイルへ書込み
								outf.WriteLine(removeC(strLine))
								'レコード数カウントアップ
								Me.SendRecordCount = Me.SendRecordCount + 1

								drA = Nothing
								GC.Collect()
								strOutPacknumber = strPacknumber
							Next
							' Marks this management number as written for the rest of the file.
							AryPackManageNo.Add(objPackMng)
						End If

					Next

				End If
			Next

		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

End Class
