' Validates packing input rows and matches each one against existing order/shipping records in the
' database. DataOrganizeCheck decides which record group a row holds and sets recCode. The key
' methods keep the current loop key, header items and trade code in the in-memory DtMem tables,
' comparing each row with the one kept before it. ExistsOrderShipData builds its header and detail
' filters from those tables, so they must hold the current row's values first. It merges the found
' header and detail into the single row of DtMemOrderShipInfo, which GetInputFileIndex then reads.
' A False return always comes with a message in ERR_MSG.
Partial Public Class FrmV7PackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

#Region "【ネットワーク】処理中のデータを既存データ照会"
    ''' <summary>
    ''' 処理中のデータを既存データ照会メソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>処理中のデータを既存データを照会</remarks>
    Private Function ExistsOrderShipData() As Boolean

        ' Each method here wraps a failure the same way: the catch throws a plain Exception whose
        ' message joins the original message and stack trace, so callers lose the original
        ' exception type.
        Try
            ' The header filter takes its values from the NO = 0 row of DtMemLoopKeyInfo and the
            ' first row of DtMemTradeNoInfo, so the loop-key and trade-code methods must have run
            ' for the current input row before this call.
            Dim where As String = Me.GetOrderShipListWhereString()
            Dim sql As String = String.Format("SELECT * FROM {0} WHERE {1}", ORDERSHIP_LIST_TABLE_NAME, where)

            ''ヘッダー部と明細部のデータセットを用意
            Dim dsList As New DataSet
            ' The detail data set is only filled once a matching unsent header has been found.
            Dim dsDetail As New DataSet

            Dim listKey As String = String.Empty

            ''データセットからデータテーブルのヘッダーの取得
            If Me.ParentDBE.getDataDataSet(dsList, ORDERSHIP_LIST_TABLE_NAME, sql) = False Then
                ' A failed query becomes an exception rather than a False return, so False from
                ' this method means a data condition, not a database error.
                Throw New Exception(Me.ParentDBE.ERR_MSG)
            End If

            ''レコード数が0件の場合処理中のデータは存在しない
            If dsList.Tables(0).Rows.Count = 0 Then
                ' Only the first header row is used from here on; if the filter matches more than
                ' one row, the others are ignored.
                Me.ERR_MSG = "既存データは存在しません" + ControlChars.CrLf + _
                "入力ファイル名[" + System.IO.Path.GetFileName(Me.strInputFile) + "]" + ControlChars.CrLf + ControlChars.CrLf + _
                "既存データの存在しないデータのキー項目" + ControlChars.CrLf + Me.GetErrorDetailString()
                Return False
            Else
                ''レコード数が0件でない場合送信日がされているかチェック
                ''送信日があった場合も処理中データは存在しない
                If IsDBNull(dsList.Tables(0).Rows(0)(scr.getExtraValue(ex_HEADER_SHIPTRANS_DATE))) = False Then
                    Me.ERR_MSG = "既存データは既に送信済みです" + ControlChars.CrLf + _
                    "入力ファイル名[" + System.IO.Path.GetFileName(Me.strInputFile) + "]" + ControlChars.CrLf + ControlChars.CrLf + _
                    "送信済み既存データのキー項目" + ControlChars.CrLf + Me.GetErrorDetailString()
                    Return False
                End If
                ''ヘッダーのキー取得
                listKey = dsList.Tables(0).Rows(0)(ORDERSHIP_KEY_COLUMN).ToString
            End If

            ''ヘッダーのキーで明細を取得
            where = Me.GetOrderShipDetailsWhereString(listKey)
            ' The header key read above is what ties the details to this header; it goes into the
            ' detail filter as a quoted string.
            sql = String.Format("SELECT * FROM {0} WHERE {1}", ORDERSHIP_DETAILES_TABLE_NAME, where)

            ''データセットからデータテーブルの明細の取得
            If Me.ParentDBE.getDataDataSet(dsDetail, ORDERSHIP_DETAILES_TABLE_NAME, sql) = False Then
                Throw New Exception(Me.ParentDBE.ERR_MSG)
            End If

            ''明細が存在しないASPシステム異常
            If dsDetail.Tables(0).Rows.Count = 0 Then
                ''返品数以外必ず明細を持つ・・・はず
                Me.ERR_MSG = "既存データに明細が存在しません" + ControlChars.CrLf + _
                "入力ファイル名[" + System.IO.Path.GetFileName(Me.strInputFile) + "]" + ControlChars.CrLf + ControlChars.CrLf + _
                "既存データの明細が存在しないデータのキー項目" + ControlChars.CrLf + Me.GetErrorDetailString()
                ' No detail row is treated as an error here, even though the header exists and is
                ' unsent.
                Return False
            End If

            ''ヘッダー部と明細部のデータセットを一つにまとめる
            Me.GetOrderShipListDBData(dsList, dsDetail)

            ' The merge just above replaces the contents of DtMemOrderShipInfo with one row built
            ' from the first header row and the first detail row.
            dsList.Dispose()
            dsDetail.Dispose()

            dsList = Nothing
            dsDetail = Nothing
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 出荷情報ヘッダー Where文取得メソッド
    ''' </summary>
    ''' <returns>Where文</returns>
    ''' <remarks>Where文の取得</remarks>
    Private Function GetOrderShipListWhereString() As String

        Try
            ' Builds "col = 'value' AND ..." by walking the header key-definition rows in order,
            ' and each row's key type chooses where its value comes from. Example: a type 0 row
            ' for column A with chain code C1, then a type 2 row for column B whose loop-key value
            ' is K9, give "A = 'C1' AND B = 'K9' AND " before the trailing separator is cut.
            Dim strReturn As String = String.Empty

            ''ヘッダーキーはFixのはず
            Dim drReturn As DataRow = DtMemLoopKeyInfo.Select("NO = 0")(0)

            ''Where文作成
            For Each dr As DataRow In DtOrderShipListWhereKeyInfo.Rows

                ''作成中のキー種類
                Dim keyType As Integer = Me.GetIntegerItem(dr(c_KEY_TYPE))

                ''項目名取得
                Dim colName As String = Me.GetStringItem(dr(c_DB_COL_NAME))

                ''Where文編集
                strReturn += colName + " = "

                ' Type 0 uses the chain code field, type 1 the user code field, type 2 the current
                ' loop-key row and type 3 the current trade-code row.
                Select Case keyType
                    Case 0
                        ''施設コード
                        strReturn += "'" + Replace(strChainCode, "'", "''") + "'"
                    Case 1
                        ''ユーザーコード
                        strReturn += "'" + Replace(strUserCode, "'", "''") + "'"
                    Case 2
                        ''FIX
                        strReturn += "'" + Replace(drReturn.Item(colName).ToString, "'", "''") + "'"
                    Case 3
                        ''商品コード
                        strReturn += "'" + Replace(Me.DtMemTradeNoInfo.Rows(0)(colName).ToString, "'", "''") + "'"
                End Select

                strReturn += " AND "

            Next
            ' Removes the final " AND " (five characters, spaces included); this relies on at
            ' least one key row having been appended.
            strReturn = Mid(strReturn, 1, Len(strReturn) - 5)

            Return strReturn
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 出荷情報明細 Where文取得メソッド
    ''' </summary>
    ''' <param name="index">親キーインデックス</param>
    ''' <returns>Where文</returns>
    ''' <remarks>Where文の取得</remarks>
    Private Function GetOrderShipDetailsWhereString(ByVal index As String) As String

        Try
            ' Same pattern as the header filter, but type 0 takes the header key passed in and
            ' type 1 takes the current trade code, so the details are narrowed to one header and
            ' one item.
            Dim strReturn As String = String.Empty

            ''Where文作成
            For Each dr As DataRow In DtOrderShipDetailsWhereKeyInfo.Rows

                ''作成中のキー種類
                Dim keyType As Integer = Me.GetIntegerItem(dr(c_KEY_TYPE))

                ''項目名取得
                Dim colName As String = Me.GetStringItem(dr(c_DB_COL_NAME))

                ''Where文編集
                strReturn += colName + " = "

                Select Case keyType
                    Case 0
                        ''親キーインデックス
                        strReturn += "'" + Replace(index, "'", "''") + "'"
                    Case 1
                        ''商品コード
                        strReturn += "'" + Replace(Me.DtMemTradeNoInfo.Rows(0)(colName).ToString, "'", "''") + "'"
                End Select

                strReturn += " AND "

            Next
            ' Strings.Left performs the same five-character cut of the trailing " AND " as Mid
            ' does in the header filter.
            strReturn = Strings.Left(strReturn, Len(strReturn) - 5)

            Return strReturn
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    '''データセットに取得した既存データをメモリテーブルにコピー
    ''' </summary>
    ''' <param name="dsList">ヘッダー部のデータセット</param>
    ''' <param name="dsDetail">明細部のデータセット</param>
    ''' <returns>(True:正常 False:異常)</returns>
    ''' <remarks>出荷情報ヘッダーのデータをメモリテーブルにコピー</remarks>
    Private Function GetOrderShipListDBData(ByVal dsList As DataSet, ByVal dsDetail As DataSet) As Boolean

        Try
            ' NewRow gives an unattached row with DtMemOrderShipInfo's schema; it is only added
            ' once every column is filled, so an exception part way through leaves the table as it
            ' was.
            Dim drSource As DataRow = Me.DtMemOrderShipInfo.NewRow

            ' For each target column the header value wins; the first detail row is used only when
            ' the header table has no column of that name, and a column found in neither makes the
            ' detail indexer throw.
            For Each dc As DataColumn In DtMemOrderShipInfo.Columns

                ''項目名取得
                Dim colName As String = dc.ColumnName

                ''ヘッダーのカラムに写す項目があった場合
                If dsList.Tables(0).Columns.Contains(colName) = True Then
                    ''データテーブルのデータを予約データへコピー
                    dsList.Tables(0).Rows(0)(colName).ToString()
                    ' ToString turns DBNull into an empty string, so every copied value is stored
                    ' as text.
                    drSource(colName) = dsList.Tables(0).Rows(0)(colName).ToString
                Else
                    ''ヘッダーのカラムに写す項目がなかった場合明細からコピー
                    dsDetail.Tables(0).Rows(0)(colName).ToString()
                    drSource(colName) = dsDetail.Tables(0).Rows(0)(colName).ToString
                End If

            Next

            ''行のデレクトコピーとクリアの順序を逆にするとデータが消える
            ''またデータセットからコピーを行うとそこのデータが消える
            Me.DtMemOrderShipInfo.Rows.Clear()
            ' Clear followed by Add leaves exactly one row, which GetInputFileIndex reads as
            ' Rows(0).
            Me.DtMemOrderShipInfo.Rows.Add(drSource)
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 既存データのキー項目(ヘッダー)を表示するメソッド
    ''' </summary>
    ''' <returns>キー項目(詳細)(項目名1：値1、項目名2：値2、・・・)</returns>
    ''' <remarks>既存データのキー項目(詳細)を表示する</remarks>
    Private Function GetErrorDetailString() As String

        Try
            ' Builds one "item name ： value" line per header key of type 2 or 3, for the error
            ' text of ExistsOrderShipData; rows of any other key type add nothing of their own.
            Dim strReturn As String = String.Empty

            ''検索用のキーレコード
            Dim drReturn As DataRow = DtMemLoopKeyInfo.Select("NO = 0")(0)

            ''エラーの項目を数珠繋ぎ
            For Each dr As DataRow In DtOrderShipListWhereKeyInfo.Rows
                Dim keyType As Integer = Me.GetIntegerItem(dr(c_KEY_TYPE))
                Dim keyColName As String = Me.GetStringItem(dr(c_KEY_COL_NAME))
                Dim colName As String = Me.GetStringItem(dr(c_DB_COL_NAME))

                Select Case keyType
                    Case 2
                        ''FIX
                        ''項目名の取得
                        ''提出元施設コードは1コードなので抽出が1件のはず
                        Dim drErr() As DataRow = DtLoopKeyInfo.Select("DB_COL_NAME = '" + colName + "'")
                        ''数珠繋ぎ
                        strReturn += drErr(0).Item(c_ITEM_NAME).ToString + " ： "
                        ' The value shown is the one the header filter used, taken from the
                        ' current loop-key row.
                        strReturn += drReturn(colName).ToString
                    Case 3
                        ''取引先コード
                        ''項目名の取得
                        ''取引先コードは1コードなので抽出が1件のはず
                        Dim drErr() As DataRow = DtTradeNoInfo.Select("DB_COL_NAME = '" + colName + "'")
                        ''数珠繋ぎ
                        strReturn += drErr(0).Item(c_ITEM_NAME).ToString + " ： "
                        ' The value shown comes from the current trade-code row, the same source
                        ' as key type 3 in the header filter.
                        strReturn += Me.DtMemTradeNoInfo.Rows(0)(colName).ToString
                End Select

                ' A line break is added after each key row once any text exists, so the result
                ' ends with CrLf.
                If strReturn <> "" Then
                    strReturn += ControlChars.CrLf
                End If

            Next

            Return strReturn
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function
#End Region

#Region "【ファイルチェックメソッド】"
    ''' <summary>
    ''' データ構成チェックメソッド
    ''' </summary>
    ''' <param name="dr">入力ファイル行データロウ</param>
    ''' <param name="RowIndex">入力ファイル行番号</param>
    ''' <param name="recCode">当行のレコードコード</param>
    ''' <returns>(True:正常終了　False:エラー)</returns>
    ''' <remarks>入力ファイル行単位でデータ構成の必須項目が満たされているか(「１レコードのうち出荷情報ヘッダー・データ部」「３会社提出用」「4ＩＴＦ情報」のどれかが満たされているか)</remarks>
    Private Function DataOrganizeCheck(ByVal dr As DataRow _
        , ByVal RowIndex As Integer _
        , ByRef recCode As Integer) As Boolean

        Try
            ' These flags record which of the three record groups were found in the row; they
            ' drive the conflict checks further down.
            Dim drRead() As DataRow
            Dim RecordNo1 As Boolean = False
            Dim RecordNo3 As Boolean = False
            Dim RecordNo4 As Boolean = False

            ''============================================================
            ''１レコードのヘッダーチェック
            ''============================================================
            drRead = Me.DtMustInfo.Select("RECORD_NO='" & 1 & "'")
            ' A row belongs to a group as soon as one must column of that group exists in the file
            ' and holds a non-empty value; columns missing from the file are skipped rather than
            ' counted as empty.
            For Each drMust As DataRow In drRead
                Dim MustColName As String = Me.GetStringItem(drMust.Item(c_MUST_COL_NAME))
                ''入力ファイルの中に必須の列がある場合のみデータのチェック
                If InputFileDt.Columns.Contains(MustColName) = True Then
                    If Me.GetStringItem(dr(MustColName)) <> String.Empty Then
                        ' csvInfoHash(1) = 1 marks the group as in use; filled data for a group
                        ' not in use fails the row at once, before any conflict check.
                        If csvInfoHash(1) = 1 Then
                            RecordNo1 = True
                            ' recCode is ByRef and each later group overwrites it (1, 2, 3 for
                            ' RECORD_NO 1, 3, 4). The method never resets it, so the caller must
                            ' pass 0 for the empty check below to work.
                            recCode = 1
                            Exit For
                        Else
                            ERR_MSG = "利用されていない出荷梱包内容情報が入力されています。" + ControlChars.CrLf + _
                                "行：" + CStr(RowIndex)
                            Return False
                        End If
                    End If
                End If
            Next

            ''=============================================================
            ''３会社提供用のチェック
            ''============================================================
            drRead = Me.DtMustInfo.Select("RECORD_NO='" & 3 & "'")
            For Each drMust As DataRow In drRead
                Dim MustColName As String = Me.GetStringItem(drMust.Item(c_MUST_COL_NAME))
                ''入力ファイルの中に必須の列がある場合のみデータのチェック
                If InputFileDt.Columns.Contains(MustColName) = True Then
                    If Me.GetStringItem(dr(MustColName)) <> String.Empty Then
                        ' The third group is gated by csvInfoHash(2) and stored as recCode 2, one
                        ' below its RECORD_NO.
                        If csvInfoHash(2) = 1 Then
                            RecordNo3 = True
                            recCode = 2
                            Exit For
                        Else
                            ERR_MSG = "利用されていないＩＴＦ情報が入力されています。" + ControlChars.CrLf + _
                                "行：" + CStr(RowIndex)
                            Return False
                        End If
                    End If
                End If
            Next

            ''=============================================================
            ''ＩＴＦ情報の確認
            ''============================================================
            drRead = Me.DtMustInfo.Select("RECORD_NO='" & 4 & "'")
            For Each drMust As DataRow In drRead
                Dim MustColName As String = Me.GetStringItem(drMust.Item(c_MUST_COL_NAME))
                ''入力ファイルの中に必須の列がある場合のみデータのチェック
                If InputFileDt.Columns.Contains(MustColName) = True Then
                    If Me.GetStringItem(dr(MustColName)) <> String.Empty Then
                        ' The fourth group is gated by csvInfoHash(3) and stored as recCode 3.
                        If csvInfoHash(3) = 1 Then
                            RecordNo4 = True
                            recCode = 3
                            Exit For
                        Else
                            ERR_MSG = "利用されていない欠品情報が入力されています。" + ControlChars.CrLf + _
                                "行：" + CStr(RowIndex)
                            Return False
                        End If
                    End If
                End If
            Next

            ''============================================================
            ''上記２つのレコードが存在する場合
            ''============================================================
            If RecordNo1 = True Then
                If RecordNo3 = True Then
                    'エラー１レコードのヘッダーの項目と 会社提供の項目が混在しています。
                    ERR_MSG = "同一行に梱包内容情報とＩＴＦ情報が存在します。" + ControlChars.CrLf + _
                        "行：" + CStr(RowIndex)
                    Return False
                End If
            End If
            If RecordNo1 = True Then
                If RecordNo4 = True Then
                    '１レコードのヘッダーの項目とITFの項目が混在しています。
                    ERR_MSG = "同一行に梱包内容情報と欠品情報が存在します。" + ControlChars.CrLf + _
                        "行：" + CStr(RowIndex)
                    Return False
                End If
            End If
            If RecordNo3 = True Then
                If RecordNo4 = True Then
                    '会社提供の項目とITFの項目が混在しています。
                    ERR_MSG = "同一行にＩＴＦ情報と欠品情報が存在します。" + ControlChars.CrLf + _
                        "行：" + CStr(RowIndex)
                    Return False
                End If
            End If

            ''============================================================
            '' レコードが全くない場合
            ''============================================================
            If recCode = 0 Then
                'エラー　ヘッダー採用項目前データの場合（ヘッダー採用項目分のレコードがない場合）には、処理をスキップし、次レコードを読み込む。
                ERR_MSG = "対象の情報が存在しません。" + ControlChars.CrLf + _
                    "行：" + CStr(RowIndex)
                Return False
            Else
                ''============================================================
                ''必須項目チェック
                ''============================================================
                If recCode = 1 Then
                    'ヘッダー採用・欠品項目が両方存在する場合
                    drRead = Me.DtMustInfo.Select("RECORD_NO='" & recCode & "' OR RECORD_NO='" & recCode + 1 & "'")
                Else
                    ' Groups 3 and 4 were stored as recCode 2 and 3, so recCode + 1 maps back:
                    ' recCode 2 selects RECORD_NO='3' and recCode 3 selects RECORD_NO='4'. The
                    ' recCode 1 branch above checks both RECORD_NO 1 and 2.
                    drRead = Me.DtMustInfo.Select("RECORD_NO='" & recCode + 1 & "'")
                End If

                ' The first missing must item fails the row, and only that column is named in the
                ' message.
                For Each drMust As DataRow In drRead
                    Dim MustColName As String = Me.GetStringItem(drMust.Item(c_MUST_COL_NAME))
                    ''入力項目なしの場合エラー
                    If InputFileDt.Columns.Contains(MustColName) = False OrElse Me.GetStringItem(dr(MustColName)).Trim = String.Empty Then
                        ' Unlike the detection loops, this check trims the value and treats a
                        ' column absent from the file as not entered. A whitespace-only value
                        ' counts as present above but missing here.
                        Me.ERR_MSG = "必須項目が入力されていません。" + ControlChars.CrLf + _
                            "行：" + CStr(RowIndex) + ControlChars.CrLf + _
                            "項目名：" + MustColName
                        Return False
                    End If
                Next
            End If

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

#End Region

#Region "【データチェック】"

#Region " 条件によってキー情報取得(フォーマットによって)↓ "

    ''' <summary>
    ''' ループキー取得
    ''' </summary>
    ''' <param name="dr">入力ファイル行データロウ</param>
    ''' <param name="recCode">自レコードコード</param>
    ''' <returns>(0:全ループキーが等しい 1:全ループキー中NO=0が違う 9:全ループキー中NO=1が違う)</returns>
    ''' <remarks>ループキー(種類Fix)の取得・設定 1レコード用</remarks>
    Private Function GetLoopKeyOnDataCheck(ByVal dr As DataRow _
        , ByVal recCode As Integer) As Integer

        Try
            ' The new row is marked NO = 0, which is how the filters and error text find the
            ' current loop key.
            Dim drCalc As DataRow = Me.DtMemLoopKeyInfo.NewRow
            Dim strFixKeyWhere As String = String.Empty
            ' strFixKeyWhere gathers "col='value' AND " for each loop key; the two filters built
            ' from it differ only in their final NO term.
            Dim strAllKeyWhere As String = String.Empty

            ''ループキー用のレコードの初期設定
            drCalc(c_NO) = 0

            ''当レコードの種類のロープキーが取得対象
            For Each drLoop As DataRow In Me.DtLoopKeyInfo.Select("REC_CODE = '" & 0 & "' OR REC_CODE = '" & recCode & "'")

                ''項目名を取得
                Dim strItemName As String = Me.GetStringItem(drLoop(c_ITEM_NAME))
                ' The value is read from the input row by ITEM_NAME but stored and filtered under
                ' DB_COL_NAME. Keys with REC_CODE 0 apply to every record type, and the others
                ' only to the current recCode.
                Dim strColName As String = Me.GetStringItem(drLoop(c_DB_COL_NAME))

                ''値を取得
                Dim stLoopKeyteValue As String = Me.GetStringItem(dr(strItemName))

                ''全ループキー条件
                strFixKeyWhere += strColName + "='" + Replace(stLoopKeyteValue, "'", "''") + "' AND "

                ''メモリテーブルに1行追加
                drCalc(strColName) = stLoopKeyteValue
            Next
            ''全ループキー条件文(NO = 1)
            strAllKeyWhere += strFixKeyWhere + "NO = 1"

            ''Fixループキー条件文(NO = 0)
            strFixKeyWhere += "NO = 0"

            ''全ループキーが同じものがあるか
            If Me.LoopKeyDupilCheck(strAllKeyWhere) = True Then
                ' Example with one key A: the first row A=x finds nothing and returns 1, leaving
                ' {x NO0}; the next A=x matches NO = 0 and returns 0; A=y returns 1, leaving {x
                ' NO1, y NO0}; a later A=x matches NO = 1 and returns 9.
                Return 9
            End If

            ''Fixループキーが同じものがあるか
            If Me.LoopKeyDupilCheck(strFixKeyWhere) = True Then
                ' 0 means the key equals the current one, and the table is left unchanged.
                Return 0
            End If

            ''Fixループキーが違うので既存のキーをNO = 1にする
            For Each drLoopKey As DataRow In DtMemLoopKeyInfo.Rows
                ' Every older key is marked NO = 1, so after the Add only the new row carries NO =
                ' 0, and keys seen before can still be found by the NO = 1 filter.
                drLoopKey(c_NO) = 1
            Next
            ''キー情報にループキーを追加(メモリーに)
            Me.DtMemLoopKeyInfo.AcceptChanges()
            ' AcceptChanges commits the NO changes before the new row goes in, so only the new row
            ' stays in the Added state.
            Me.DtMemLoopKeyInfo.Rows.Add(drCalc)

            ' 1 means a key not seen before; the table grows by one row each time this is
            ' returned.
            Return 1
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' ループキー取得メソッド
    ''' </summary>
    ''' <param name="dr">入力ファイル行データロウ</param>
    ''' <returns>(True:同一データ有 False:同一データ無)</returns>
    ''' <remarks>ループキー(種類Fix)の取得・設定 会社提供と対で運用するでデータが必要な場合用</remarks>
    Private Function GetLoopKey(ByVal dr As DataRow _
        , ByVal recCode As Integer) As Boolean

        Try
            ' Single-row variant of the loop-key check: there is no NO term, and the table keeps
            ' only the latest key.
            Dim drCalc As DataRow = Me.DtMemLoopKeyInfo.NewRow
            Dim strFixKeyWhere As String = String.Empty

            ''当レコードの種類のロープキーが取得対象
            For Each drLoop As DataRow In Me.DtLoopKeyInfo.Select("REC_CODE = '" & 0 & "' OR REC_CODE = '" & recCode & "'")

                ''項目名を取得
                Dim strItemName As String = Me.GetStringItem(drLoop(c_ITEM_NAME))
                ' The value is read by ITEM_NAME and stored under DB_COL_NAME, the same as in
                ' GetLoopKeyOnDataCheck.
                Dim strColName As String = Me.GetStringItem(drLoop(c_DB_COL_NAME))

                ''値を取得
                Dim stLoopKeyteValue As String = Me.GetStringItem(dr(strItemName))

                ''全ループキー条件
                strFixKeyWhere += strColName + "='" + Replace(stLoopKeyteValue, "'", "''") + "' AND "
                ''メモリテーブルに1行追加
                drCalc(strColName) = stLoopKeyteValue
            Next

            ''全ループキーを作成するが最後のANDは消す
            strFixKeyWhere = Strings.Left(strFixKeyWhere, Len(strFixKeyWhere) - 5)

            ''全ループキーが同じものがあるか
            If Me.LoopKeyDupilCheck(strFixKeyWhere) = True Then
                ' True means the row repeats the stored key, and the table is left unchanged.
                Return True
            End If

            ' Clearing before the Add keeps at most one row, so the next duplicate check compares
            ' only against this key.
            DtMemLoopKeyInfo.Rows.Clear()
            ''キー情報にループキーを追加(メモリーに)
            Me.DtMemLoopKeyInfo.Rows.Add(drCalc)

            Return False
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' ヘッダーキー取得メソッド
    ''' </summary>
    ''' <param name="dr">入力ファイル行データロウ</param>
    ''' <param name="ErrCol">エラーカラム(当ヘッダーキーに不一致な項目項目があった場合返却)</param>
    ''' <returns>(True:同一データ有 False:同一データ無)</returns>
    ''' <remarks>ヘッダーキー(種類Fix)の取得・設定</remarks>
    Private Function GetHeaderItem(ByVal dr As DataRow _
        , ByVal recCode As Integer _
        , ByRef ErrCol As String) As Boolean

        Try
            Dim drRead() As DataRow
            ' The row holds the current header-item values; it is stored only when they differ
            ' from the kept ones.
            Dim drCalc As DataRow = Me.DtMemHeaderItemInfo.NewRow
            Dim strFixKeyWhere As String = String.Empty

            ''ヘッダー項目の取得
            drRead = Me.DtHeaderItemInfo.Select()
            ''ヘッダー項目が設定されていない場合チェック不要
            If drRead.Length = 0 Then
                ' With no header items configured there is nothing to compare, so the row passes
                ' and nothing is stored.
                Return True
            End If

            ''全ソート項目条件
            For Each drLoop As DataRow In drRead

                ''項目名を取得
                Dim strItemName As String = Me.GetStringItem(drLoop(c_ITEM_NAME))
                ' The value is read from the input row by ITEM_NAME and kept under DB_COL_NAME.
                Dim strColName As String = Me.GetStringItem(drLoop(c_DB_COL_NAME))

                ''値を取得
                Dim stLoopKeyteValue As String = Me.GetStringItem(dr(strItemName))
                ' The values are placed in the filter with their quotes doubled.
                strFixKeyWhere += strColName + "='" + Replace(stLoopKeyteValue, "'", "''") + "' AND "
                ' Each header item is both added to the filter and copied into the candidate row.
                drCalc(strColName) = stLoopKeyteValue
            Next

            ''ヘッダーキーを作成
            strFixKeyWhere = Strings.Left(strFixKeyWhere, Len(strFixKeyWhere) - 5)

            ''ヘッダーキーが同じものがあるか
            If Me.HeaderItemDupilCheck(strFixKeyWhere) = True Then
                ''一致したキーを返却
                Return True
            End If
            ''================================================================================
            ''ヘッダーキーに違いがあった場合エラー用に不一致のデータ項目を取得する
            ''================================================================================
            ''検索用のキーレコード
            drRead = Me.DtMemHeaderItemInfo.Select()
            ''ヘッダーキーが設定されている場合のみ不一致の項目を取得
            If drRead.Length <> 0 Then

                ''検索用のキーレコードを取得
                Dim drReturn As DataRow = drRead(0)

                ''ヘッダーキーの項でエラーの項目を数珠繋ぎ
                For Each dr2 As DataRow In Me.DtHeaderItemInfo.Select
                    Dim strItemName As String = Me.GetStringItem(dr2(c_ITEM_NAME))
                    Dim strColName As String = Me.GetStringItem(dr2(c_DB_COL_NAME))

                    ''前回と今回の値を取得
                    Dim stLoopKeyteValue As String = Me.GetStringItem(drReturn(strColName))
                    ' Compares the stored value with the current one column by column, both read
                    ' through GetStringItem.
                    Dim stLoopKeyteValueDR As String = Me.GetStringItem(drCalc(strColName))

                    ''前回と今回の値に相違が発生した時
                    If stLoopKeyteValue <> stLoopKeyteValueDR Then
                        ' ErrCol is appended to, so the caller should pass it empty. Example:
                        ' stored A=1, B=2 against current A=1, B=3 gives "[B]、", trimmed below to
                        ' "[B]".
                        ErrCol += "[" & strItemName & "]、"
                    End If
                Next
                ' Drops the trailing "、" separator.
                ErrCol = Mid(ErrCol, 1, Len(ErrCol) - 1)
            End If

            ''キー情報にヘッダーキーを追加 (メモリーに)
            Me.DtMemHeaderItemInfo.Rows.Clear()
            ' The current values replace the stored row, so the next input row is compared with
            ' this one. On the first row nothing was stored, so ErrCol stays unchanged and False
            ' is still returned.
            Me.DtMemHeaderItemInfo.Rows.Add(drCalc)

            ' False means the header items differ from the previous row, or this is the first row
            ' stored.
            Return False
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 取引先コード取得メソッド
    ''' </summary>
    ''' <param name="dr">入力ファイル行データロウ</param>
    ''' <returns>(True:取引先コード取得成功 False:取引先コード取得失敗)</returns>
    ''' <remarks>取引先コードの取得・設定　各レコード共通</remarks>
    Private Function GetTradeNo(ByVal dr As DataRow _
        , ByVal recCode As Integer) As Boolean

        Try
            ' Unlike the loop keys, only trade-code rows whose REC_CODE equals recCode are used;
            ' there is no shared REC_CODE 0 set.
            Dim drCalc As DataRow = Me.DtMemTradeNoInfo.NewRow
            Dim strFixKeyWhere As String = String.Empty

            ''商品コード種別条件
            For Each drLoop As DataRow In Me.DtTradeNoInfo.Select("REC_CODE = '" & recCode & "'")

                ''項目名を取得
                Dim strItemName As String = Me.GetStringItem(drLoop(c_ITEM_NAME))
                ' The raw value passes through ixml.ZeroFill together with the item name, and the
                ' converted result is what gets stored and filtered.
                Dim strColName As String = Me.GetStringItem(drLoop(c_DB_COL_NAME))

                ''値を取得
                Dim stLoopKeyteValue As String = CStr(ixml.ZeroFill(strItemName, Me.GetStringItem(dr(strItemName))))

                ''商品コード条件文
                strFixKeyWhere += strColName + "='" + Replace(stLoopKeyteValue, "'", "''") + "' AND "
                drCalc(strColName) = stLoopKeyteValue
            Next

            ''図番キーを作成
            strFixKeyWhere = Strings.Left(strFixKeyWhere, Len(strFixKeyWhere) - 5)

            ' The codes are stored before the master check, so even on False DtMemTradeNoInfo
            ' holds this row's codes, which the filters and GetErrorDetailString then read.
            Me.DtMemTradeNoInfo.Rows.Clear()
            ''キー情報に図番キーを追加
            Me.DtMemTradeNoInfo.Rows.Add(drCalc)

            ''図番キーからマスタに存在するかCHECK
            If Me.ExistTradeNoCheck(strFixKeyWhere) = False Then
                ' The master lookup runs against DtMemCalcInfo, using the same DB column names as
                ' the filter.
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

#End Region

    ''' <summary>
    ''' ループキー重複チェック メソッド
    ''' </summary>
    ''' <param name="strWhere">チェック条件</param>
    ''' <returns>(True:同一データ有 False:同一データ無)</returns>
    ''' <remarks>ループキー用Where文に一致するものがレコードがあるか</remarks>
    Private Function LoopKeyDupilCheck(ByVal strWhere As String) As Boolean

        Try
            ' DataTable.Select evaluates the filter against the rows in memory; a malformed filter
            ' throws, and the catch wraps it.
            If Me.DtMemLoopKeyInfo.Select(strWhere).Length = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' ヘッダーキー重複チェック メソッド
    ''' </summary>
    ''' <param name="strWhere">チェック条件</param>
    ''' <returns>(True:同一データ有 False:同一データ無)</returns>
    ''' <remarks>デフォルトヘッダーキー用Where文に一致するものがレコードがあるか</remarks>
    Private Function HeaderItemDupilCheck(ByVal strWhere As String) As Boolean

        Try
            ' Same test against the stored header-item row; GetHeaderItem keeps at most one row
            ' there.
            If Me.DtMemHeaderItemInfo.Select(strWhere).Length = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 図番重複チェック メソッド
    ''' </summary>
    ''' <param name="strWhere">チェック条件</param>
    ''' <returns>(True:同一データ有 False:同一データ無)</returns>
    ''' <remarks>図番キー用Where文に一致するものがレコードがあるか</remarks>
    Private Function ExistTradeNoCheck(ByVal strWhere As String) As Boolean

        Try
            ' Checks that the trade-code filter matches at least one row of DtMemCalcInfo.
            If Me.DtMemCalcInfo.Select(strWhere).Length = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

#End Region

#Region "【更新処理】"
    ''' <summary>
    ''' ファイルインデックス取得
    ''' </summary>
    ''' <returns>(True:正常 False:異常)</returns>
    ''' <remarks>ＤＢ更新検索用のファイルインデックスとレコードコードを記憶する</remarks>
    Private Function GetInputFileIndex(ByVal recCode As Integer) As Boolean

        Try
            ' Column names for the header index, detail index and claim code come from
            ' scr.getExtraValue.
            Dim HeaderIndex As String = Me.scr.getExtraValue(ex_HEADER_INDEX)
            Dim DetailIndex As String = Me.scr.getExtraValue(ex_DETAIL_INDEX)
            ' The four lists grow together, so one index means one processed row. Rows(0) requires
            ' DtMemOrderShipInfo to hold the merged row that ExistsOrderShipData leaves there.
            Me.ARRAY_INPUTFILE_INDEX.Add(Me.DtMemOrderShipInfo.Rows(0)(HeaderIndex).ToString)
            Me.ARRAY_INPUTFILE_INDEX_CHILD.Add(Me.DtMemOrderShipInfo.Rows(0)(DetailIndex).ToString)
            ' The recCode from DataOrganizeCheck is kept beside the indexes for the later database
            ' update.
            Me.ARRAY_INPUTFILE_REC_CODE.Add(recCode)
            ''請求先コード
            Me.ARRAY_INPUTFILE_CLAIM_CD.Add(Me.DtMemOrderShipInfo.Rows(0)(Me.scr.getExtraValue(ex_HEADER_CLAIM_CD)).ToString)

            ' The method either returns True or throws.
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message + ControlChars.CrLf + ex.StackTrace)
        End Try

    End Function

#End Region

End Class
