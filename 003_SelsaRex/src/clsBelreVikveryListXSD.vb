' Turns order rows into a print DataSet shaped by an XSD schema, for a delivery-detail or
' goods-receipt report chosen by the constructor's type value. setXsd loads the layout definition
' through clsPrintXml and copies mapped columns into a work clone of the schema. It then cuts
' fixed positions of OL_FREE_KANA and OD_USE into header and quantity fields, checking each
' numeric slice with DecimalCheck. A row that fails a check marks its whole slip (OL_INDEX) as
' excluded, and its messages go to a Shift-JIS log on the desktop. The remaining rows are sorted
' and copied into PrintDataSet.
Imports System.IO
Imports IT2CommonLib

''' <summary>
''' 生協納品明細書／生協物品受領書の帳票出力処理
''' </summary>
''' <remarks></remarks>
Public Class clsBelreVikveryListXSD

	''' <summary>
	''' Replaced on each setXsd call; it supplies the map rows and the DB-to-XSD column name pairs
	''' used for the header copy.
	''' </summary>
	Private Pxml As clsPrintXml
	Private strRptDefFile As String
	''' <summary>
	''' 0 selects the delivery-detail name and 1 the goods-receipt name. Any other value leaves
	''' reportName Nothing, so message titles and the log file name begin with empty text.
	''' </summary>
	Private reportType As Integer
	Private reportName As String

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="paraRptDefFile">帳票定義ファイル (全体パスと拡張子含む)</param>
	''' <remarks>帳票レイアウト情報の定義ファイル名設定</remarks>
	Public Sub New(ByRef paraRptDefFile As String, ByVal paraReportType As Integer)
		Try
			strRptDefFile = paraRptDefFile
			reportType = paraReportType

			' reportName is only used in message boxes and in the log file name.
			Select Case reportType
				Case 0
					reportName = "納品明細書"
				Case 1
					reportName = "物品受領書"
			End Select
		Catch ex As Exception
			Throw New Exception("納品明細書／物品受領書出力読込み例外エラー:" & vbCrLf & ex.Message)
		End Try

	End Sub

	''' <summary>
	''' 生協納品明細書／生協物品受領書の帳票出力処理
	''' </summary>
	''' <param name="paraDs">発注データのフォーム表示用データ</param>
	''' <returns>bool (成功: true, 失敗: false)</returns>
	''' <remarks>帳票出力処理</remarks>
	Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean

		Try
			Dim dr() As DataRow = Nothing
			Dim newDr As DataRow = Nothing
			Dim map() As DataRow = Nothing
			Dim codv As New ClsFuncDataSet

			Dim ds As New DataSet
			Dim strData As String = String.Empty
			Dim nData As Decimal = 0
			Dim ErrMsg As String = String.Empty
			Dim ErrList As New ArrayList
			Dim ErrLogFileName As String = String.Empty

			Dim dataOK As Boolean = True
			Dim TeiseimaeQuantity As Decimal = 0
			Dim PieceConvQuantity As Decimal = 0
			Dim shipQuantity As Decimal = 0

			Dim errIndexList As New ArrayList
			Dim OL_INDEX As String = String.Empty


			'************************************
			'0-1. XML形式の定義ファイル読込み
			'************************************
			Pxml = New clsPrintXml
			' If the definition file cannot be read, setXsd returns False without a message of its
			' own.
			If Pxml.initReadXml(strRptDefFile) = False Then
				Return False
			End If

			'************************************
			'0-2. 設定XSDファイル読込み
			'************************************
			PrintDataSet = New DataSet()
			' ds is an empty clone with the same tables and columns. It works as a staging table,
			' so rows can be sorted and filtered by slip before they reach PrintDataSet.
			PrintDataSet.ReadXmlSchema(strXsdFile)
			ds = PrintDataSet.Clone()

			'************************************
			'0-3. XML形式の定義ファイル内容読込み
			'************************************
			If Pxml.getDataMapDataRowAry(map) = False Then
				' Without the map rows no column can be copied, so the method stops here.
				Return False
			End If

			'ヘッダー行部分をワークテーブルにセット
			For Each toriDr As DataRow In paraDs.Tables(0).Rows
				' The new row is only added to ds after all checks pass; rejected rows are simply
				' discarded.
				newDr = ds.Tables(0).NewRow()

				'データ不整合判定フラグ(false:データ不整合の場合)
				dataOK = True
				'マップ定義の設定文字列に従い内容をセット
				For mapCount As Integer = 0 To map.Length - 1
					'定義ファイル内の物理カラムから取得した値が DbNullの場合は、”” を XSD に設定
					If IsDBNull(toriDr(Pxml.getDBColumnName(map(mapCount)))) Then
						' DBNull source values are stored as an empty string rather than left
						' null.
						codv.setObj2DrNoNull(newDr, Pxml.getXSDColumnName(map(mapCount)), "")
					Else
						'定義ファイルの物理カラム得た値をセット
						codv.setObj2DrNoNull(newDr, Pxml.getXSDColumnName(map(mapCount)), toriDr(Pxml.getDBColumnName(map(mapCount))))
					End If
				Next

				'================================================
				' ヘッダ関連項目
				'================================================
				strData = Mid(GetStringItem(toriDr("OL_FREE_KANA")), 1, 29)
				' OL_FREE_KANA is read by fixed 1-based positions with Mid: characters 1–29 hold
				' the message, 48–51 the coop code and 53–57 the office code. Mid on a shorter
				' string yields a shorter or empty result rather than an error.
				codv.setObj2DrNoNull(newDr, "COOP_MESSAGE", strData)

				strData = Mid(GetStringItem(toriDr("OL_FREE_KANA")), 48, 4)
				codv.setObj2DrNoNull(newDr, "ORDER_COOP_CODE", strData)

				strData = Mid(GetStringItem(toriDr("OL_FREE_KANA")), 53, 5)
				codv.setObj2DrNoNull(newDr, "ORDER_OFFICE_CODE", strData)

				'================================================
				' 訂正前発注単位、訂正前発注数量
				'================================================

				'----------------------------------------------------------------------------------------------------
				'訂正前発注単位(利用単位 = 用途の頭4バイト)の設定（for 生協納品明細書）
				'----------------------------------------------------------------------------------------------------
				strData = Mid(GetStringItem(toriDr("OD_USE")), 1, 4)
				' OD_USE characters 1–4 hold the pre-correction unit. nData is reused for later
				' fields, so it only holds this value until the next check.
				If DecimalCheck(strData, toriDr, "訂正前発注単位数（「用途」の1～4桁）", nData, ErrMsg) = True Then
					'訂正前発注単位(利用単位 = 用途の頭4バイト)の設定（for 生協納品明細書）
					codv.setObj2DrNoNull(newDr, "TEISEIMAE_UNIT_QUANT", CDec(nData))
				Else
					ErrList.Add(ErrMsg)
					dataOK = False
				End If

				'----------------------------------------------------------------------------------------------------
				'訂正前発注数量(数量 ＝ 用途の5〜11バイト)の設置（for 生協納品明細書）
				'----------------------------------------------------------------------------------------------------
				TeiseimaeQuantity = 0
				' Characters 5–11 are only held in TeiseimaeQuantity here; the value is written to
				' the row later, after division by the piece conversion count.
				strData = Mid(GetStringItem(toriDr("OD_USE")), 5, 7)
				If DecimalCheck(strData, toriDr, "訂正前発注数量（「用途」の5～11桁）", TeiseimaeQuantity, ErrMsg) = True Then
					'訂正前発注数量(数量 ＝ 用途の5〜11バイト)の設置
				Else
					ErrList.Add(ErrMsg)
					dataOK = False
				End If

				'----------------------------------------------------------------------------------------------------
				' ピース換算数(数量 ＝ 用途の12〜15バイト)の設置
				'----------------------------------------------------------------------------------------------------
				PieceConvQuantity = 0
				' Characters 12–15 hold the piece conversion count. A value of 0 skips both
				' divisions below.
				strData = Mid(GetStringItem(toriDr("OD_USE")), 12, 4)
				If DecimalCheck(strData, toriDr, "ピース換算数（「用途」の12～15桁）", PieceConvQuantity, ErrMsg) = True Then
					codv.setObj2DrNoNull(newDr, "PIECE_CONVERT_QUANT", PieceConvQuantity)
				Else
					ErrList.Add(ErrMsg)
					dataOK = False
				End If

				'----------------------------------------------------------------------------------------------------
				'会員指定入数(数値 ＝ 用途の16～19バイト)の設定
				'----------------------------------------------------------------------------------------------------
				strData = Mid(GetStringItem(toriDr("OD_USE")), 16, 4)

				' This field is optional. A blank slice skips the check, because DecimalCheck
				' reports blank input as an error, and KAIIN_SHITEI_IRISU is left unset.
				If strData.Trim.Equals(String.Empty) = False Then
					If DecimalCheck(strData, toriDr, "会員指定入数（「用途」の16～19桁）", nData, ErrMsg) = True Then
						codv.setObj2DrNoNull(newDr, "KAIIN_SHITEI_IRISU", nData)
					Else
						ErrList.Add(ErrMsg)
						dataOK = False
					End If
				End If


				'**************************************************************************

				'訂正前発注数量をピース換算数で割る際に切り捨て処理
				If PieceConvQuantity > 0 Then
					If TeiseimaeQuantity > 0 Then
						' The quantity is truncated to one decimal place. Example: 25 / 12 =
						' 2.0833… becomes 2.0. Zero or negative quantities are stored undivided.
						TeiseimaeQuantity = ToRoundDown(TeiseimaeQuantity / PieceConvQuantity, 1)
					End If
				End If

				'訂正前発注数量をセット
				codv.setObj2DrNoNull(newDr, "TEISEIMAE_QUANT", CDec(TeiseimaeQuantity))
				'**************************************************************************
				'出荷数量をピース換算数で割る際に切り捨て処理

				shipQuantity = GetDecimalItem(toriDr("OD_SHIP_QUANT"))

				' GetDecimalItem gives 0 for DBNull or unparsable text, so such rows keep a ship
				' quantity of 0 and are not divided.
				If PieceConvQuantity > 0 Then
					If shipQuantity > 0 Then
						shipQuantity = ToRoundDown(shipQuantity / PieceConvQuantity, 1)
					End If
				End If

				'出荷数量をセット
				codv.setObj2DrNoNull(newDr, "SHIP_QUANT", shipQuantity)
				'**************************************************************************

				'データ不整合がない場合、帳票出力用データ追加
				If dataOK = True Then
					'帳票出力データセットに追加
					ds.Tables(0).Rows.Add(newDr)
				Else
					'発注伝票番号をセット
					OL_INDEX = GetStringItem(toriDr("OL_INDEX"))

					'エラー対象の発注伝票の場合、エラーログ出力用配列にOL_INDEXのKEYを追加
					'(既に同一KEYが追加されていない場合)
					If errIndexList.Contains(OL_INDEX) = False Then
						' Only distinct slip keys are kept. Every staged row with this key is
						' dropped in the copy loop below, even rows that passed their own checks.
						errIndexList.Add(OL_INDEX)
					End If
				End If

			Next

			' A single log and a single warning cover all collected errors, not one per row.
			ds.AcceptChanges()

			'ビジネスエラーログ作成処理
			If ErrList.Count > 0 Then
				'エラーログ作成
				CreateErrLogFile(ErrList, ErrLogFileName)

				' ErrLogFileName is filled by reference inside CreateErrLogFile, so the dialog
				' shows the name of the file just written.
				MsgBox("出力対象データ内にデータ不備があるため" & reportName & "にエラーのあった伝票情報が出力できませんでした。" & vbCrLf & _
						"デスクトップに作成されたエラーログファイルに詳細なエラー内容が記載されています。" & vbCrLf & _
						"エラーログファイル名：" & ErrLogFileName, MsgBoxStyle.Exclamation, Me.reportName & "出力エラー")
			End If

			'ソート順の設定
			dr = ds.Tables(0).Select("", "OL_TESTFLG_ORDER,OL_USER_CD,OL_FINL_DELV_DATE,ORDER_COOP_CODE,ORDER_OFFICE_CODE,OL_DIRCT_DELV_NAME,OL_ADD_TRADE_NUMBER,OL_INDEX,OD_ADD_LINE_NO")

			' An empty filter returns every staged row, ordered by the listed keys, which sets the
			' print order.
			For Each targetDr As DataRow In dr
				'発注伝票番号をセット
				OL_INDEX = GetStringItem(targetDr("OL_INDEX"))

				'エラーとなった発注伝票以外のデータを、帳票出力用データセットに追加
				If errIndexList.Contains(OL_INDEX) = False Then
					newDr = PrintDataSet.Tables(0).NewRow()
					' Copying ItemArray works because ds was cloned from PrintDataSet's schema, so
					' both tables have the same column order.
					newDr.ItemArray = targetDr.ItemArray
					PrintDataSet.Tables(0).Rows.Add(newDr)
				End If
			Next

			PrintDataSet.AcceptChanges()

			'処理対象データが１件も存在しない場合
			If PrintDataSet.Tables(0).Rows.Count = 0 Then
				' An empty result also returns False, so callers cannot tell "nothing to print"
				' apart from a failure by the return value.
				MsgBox(reportName & "に出力可能な該当データは存在しませんでした", MsgBoxStyle.Information, Me.reportName & "出力")
				Return False
			End If

			Return True

		Catch expp As Exception
			' Exceptions rethrown by DecimalCheck, ToRoundDown and CreateErrLogFile end up here;
			' they are shown with a stack trace and turned into False.
			MsgBox(reportName & "出力例外エラー:" & expp.Message & vbCrLf & expp.StackTrace)
			Return False
		End Try

	End Function

	''' <summary>
	''' オブジェクト内の数値チェック用関数
	''' </summary>
	''' <param name="obj">チェック元添字</param>
	''' <param name="dr">対象行データ</param>
	''' <param name="strItemName">項目名</param>
	''' <param name="retValue">数値格納先変数（参照渡し）</param>
	''' <param name="ErrMsg">エラーメッセージ格納先（参照渡し）</param>
	''' <returns>チェック結果</returns>
	''' <remarks></remarks>
	Private Function DecimalCheck(ByVal obj As String, ByVal dr As DataRow, ByVal strItemName As String, ByRef retValue As Decimal, ByRef ErrMsg As String) As Boolean
		Try
			' bln becomes True if any character takes more than one byte in Shift-JIS, meaning a
			' full-width character.
			Dim bln As Boolean = False
			If obj.Trim.Equals(String.Empty) = False Then
				'全角データ判定
				For i As Integer = 0 To obj.Length - 1
					If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(obj.Substring(i, 1)) > 1 Then
						bln = True
					End If
				Next

				'エラー判定
				If bln Then
					'データフォーマットエラー
					ErrMsg = "項目「" & strItemName & "」に全角値が設定されています。" & vbCrLf
					' Each message identifies the slip and line by the same row fields, so the log
					' can be matched to the source order.
					ErrMsg = ErrMsg & "エラー値：" & obj & vbCrLf
					ErrMsg = ErrMsg & "【エラーとなった伝票・明細情報】" & vbCrLf
					ErrMsg = ErrMsg & "利用会社コード：" & GetStringItem(dr("OL_SELLER_GLN")) & vbCrLf
					ErrMsg = ErrMsg & "発注帳合企業コード：" & GetStringItem(dr("OL_PAYER_CD")) & vbCrLf
					ErrMsg = ErrMsg & "最終納品先コード：" & GetStringItem(dr("OL_FINL_DELV_CD")) & vbCrLf
					ErrMsg = ErrMsg & "日生協取引先コード：" & GetStringItem(dr("OL_SELLER_CD")) & vbCrLf
					ErrMsg = ErrMsg & "指定納品日：" & GetStringItem(dr("OL_DIRCT_DELV_DATE")) & vbCrLf
					ErrMsg = ErrMsg & "伝票番号：" & GetStringItem(dr("OL_ADD_TRADE_NUMBER")) & vbCrLf
					ErrMsg = ErrMsg & "行：" & GetStringItem(dr("OD_ADD_LINE_NO"))
					retValue = 0
					Return False
				Else
					'数値型項目のキャスト文チェック
					If IsNumeric(obj) Then
						' IsNumeric decides validity, but the value comes from GetDecimalItem,
						' which returns 0 if Decimal.TryParse rejects the text.
						retValue = GetDecimalItem(obj)
					Else
						'データフォーマットエラー
						ErrMsg = "項目「" & strItemName & "」に半角数値以外の文字が設定されています。" & vbCrLf
						ErrMsg = ErrMsg & "エラー値：" & obj & vbCrLf
						ErrMsg = ErrMsg & "【エラーとなった伝票・明細情報】" & vbCrLf
						ErrMsg = ErrMsg & "利用会社コード：" & GetStringItem(dr("OL_SELLER_GLN")) & vbCrLf
						ErrMsg = ErrMsg & "発注帳合企業コード：" & GetStringItem(dr("OL_PAYER_CD")) & vbCrLf
						ErrMsg = ErrMsg & "最終納品先コード：" & GetStringItem(dr("OL_FINL_DELV_CD")) & vbCrLf
						ErrMsg = ErrMsg & "日生協取引先コード：" & GetStringItem(dr("OL_SELLER_CD")) & vbCrLf
						ErrMsg = ErrMsg & "指定納品日：" & GetStringItem(dr("OL_DIRCT_DELV_DATE")) & vbCrLf
						ErrMsg = ErrMsg & "伝票番号：" & GetStringItem(dr("OL_ADD_TRADE_NUMBER")) & vbCrLf
						ErrMsg = ErrMsg & "行：" & GetStringItem(dr("OD_ADD_LINE_NO"))
						retValue = 0
						Return False
					End If
				End If

			Else
				'データフォーマットエラー
				ErrMsg = "項目「" & strItemName & "」が設定されていせん。" & vbCrLf
				ErrMsg = ErrMsg & "【エラーとなった伝票・明細情報】" & vbCrLf
				ErrMsg = ErrMsg & "利用会社コード：" & GetStringItem(dr("OL_SELLER_GLN")) & vbCrLf
				ErrMsg = ErrMsg & "発注帳合企業コード：" & GetStringItem(dr("OL_PAYER_CD")) & vbCrLf
				ErrMsg = ErrMsg & "最終納品先コード：" & GetStringItem(dr("OL_FINL_DELV_CD")) & vbCrLf
				ErrMsg = ErrMsg & "日生協取引先コード：" & GetStringItem(dr("OL_SELLER_CD")) & vbCrLf
				ErrMsg = ErrMsg & "指定納品日：" & GetStringItem(dr("OL_DIRCT_DELV_DATE")) & vbCrLf
				ErrMsg = ErrMsg & "伝票番号：" & GetStringItem(dr("OL_ADD_TRADE_NUMBER")) & vbCrLf
				ErrMsg = ErrMsg & "行：" & GetStringItem(dr("OD_ADD_LINE_NO"))
				retValue = 0
				Return False
			End If
			' Only reached by the numeric branch; every error branch has already returned False
			' with retValue set to 0.
			Return True

		Catch newEx As Exception
			Throw New Exception("数値チェック処理にて例外エラー：" & newEx.Message)
		End Try

	End Function

	''' <summary>
	''' 指定桁数より下の桁を切り捨て
	''' </summary>
	''' <param name="dValue">対象値</param>
	''' <param name="iDigits">有効桁数</param>
	''' <returns>処理結果</returns>
	''' <remarks></remarks>
	Private Function ToRoundDown(ByVal dValue As Decimal, ByVal iDigits As Integer) As Decimal
		Try
			' The value is truncated by scaling, flooring and scaling back. Example: iDigits 1
			' gives a coefficient of 10, and 2.0833 × 10 = 20.833 floors to 20, then 20 / 10 =
			' 2.0. Negative values round toward negative infinity, so −2.05 becomes −2.1.
			Dim iCoef As Decimal = CDec(Math.Pow(10, iDigits))
			Return Math.Floor(dValue * iCoef) / iCoef
		Catch newEx As Exception
			Throw New Exception("数値の端数処理にて例外エラー：" & newEx.Message)
		End Try
	End Function

	''' <summary>
	''' nullの場合、文字列型初期値を返す
	''' </summary>
	''' <param name="obj">値またはDBNULL</param>
	''' <returns>nullの場合：文字列型初期値を返す、それ以外のとき文字列値を返す</returns>
	''' <remarks></remarks>
	Private Function GetStringItem(ByVal obj As Object) As String
		Try
			' DBNull and any conversion exception both give an empty string.
			If IsDBNull(obj) Then
				Return String.Empty
			Else
				Return obj.ToString
			End If
		Catch
			Return String.Empty
		End Try
	End Function

	''' <summary>
	''' nullの場合、数値型初期値に変換
	''' </summary>
	''' <param name="obj">値またはDBNULL</param>
	''' <returns>nullの場合：数値型初期値を返す、それ以外のときdec値を返す</returns>
	''' <remarks></remarks>
	Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal

		Try
			Dim nVal As Decimal = 0

			If IsDBNull(obj) Then Return 0

			' OverFlowDec is returned for text that Decimal.TryParse rejects; it defaults to 0,
			' and DBNull or an exception also give 0.
			If Decimal.TryParse(CStr(obj), nVal) Then
				Return nVal
			Else
				Return OverFlowDec
			End If
		Catch
			Return 0
		End Try

	End Function

	''' <summary>
	''' nullの場合、数値型初期値に変換
	''' </summary>
	''' <param name="obj">値またはDBNULL</param>
	''' <returns>nullの場合：数値型初期値を返す、それ以外のときint値を返す</returns>
	''' <remarks></remarks>
	Private Function GetIntegerItem(ByVal obj As Object) As Integer
		Try
			Dim nVal As Integer = 0
			If IsDBNull(obj) Then Return 0
			' DBNull, unparsable text and exceptions all give 0.
			If Integer.TryParse(CStr(obj), nVal) Then
				Return nVal
			End If
			Return 0
		Catch
			Return 0
		End Try
	End Function

	''' <summary>
	''' ビジネスエラーログ出力処理
	''' </summary>
	''' <param name="ErrList">格納されているエラーログメッセージリスト</param>
	''' <param name="ErrFileName">作成されたエラーログファイル名格納先（参照渡し）</param>
	''' <remarks></remarks>
	Private Sub CreateErrLogFile(ByVal ErrList As ArrayList, ByRef ErrFileName As String)

		Dim ErrLogFileName As String '作成するログファイル名
		Dim ErrLogFolder As String   'ログファイルを出力する対象フォルダパス
		Dim ErrLogFilePath As String 'ログファイルのフルパス
		Dim ErrCounter As Integer = 1
		Dim sw As StreamWriter

		Try
			' The name carries a timestamp to the second. The writer opens in append mode, so two
			' runs within the same second write into one file.
			ErrLogFileName = reportName & "出力エラー" & Format(Now(), "yyyyMMddHHmmss") & ".log"
			ErrLogFolder = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
			ErrLogFilePath = Path.Combine(ErrLogFolder, ErrLogFileName)
			ErrFileName = ErrLogFileName

			' The desktop folder is created if it is missing before the file is opened.
			If System.IO.Directory.Exists(ErrLogFolder) = False Then
				System.IO.Directory.CreateDirectory(ErrLogFolder)
			End If

			'ログファイルオープン
			sw = New StreamWriter(ErrLogFilePath, True, System.Text.Encoding.GetEncoding("shift_jis"))

			' The header line gives the total error count, followed by an empty line.
			sw.WriteLine(reportName & "の出力にて" & ErrList.Count & "件のエラーが検出されました" & vbCrLf)

			For Each errmsg As String In ErrList
				' Entries are numbered from 1 in the order they were collected.
				sw.WriteLine("■エラー内容" & ErrCounter.ToString())
				sw.WriteLine(errmsg)
				sw.WriteLine("")
				ErrCounter += 1
			Next
			'ログファイルクローズ
			sw.Close()
			sw = Nothing
		Catch newEx As Exception
			' Any I/O failure is rethrown with a prefixed message and is finally shown by setXsd's
			' handler.
			Throw New Exception("ログファイル作成処理にて例外エラー：" & newEx.Message)
		End Try

	End Sub

End Class
