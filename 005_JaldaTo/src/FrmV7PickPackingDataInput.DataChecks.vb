' Validates the rows of the pick/packing input table one at a time and tracks their keys in small
' in-memory DataTables. DataOrganizeCheck decides which kind of record a row holds.
' GetLoopKeyOnDataCheck, GetLoopKey, GetHeaderItem and GetTradeNo then copy item values from the
' row into DtMemLoopKeyInfo, DtMemHeaderItemInfo and DtMemTradeNoInfo, and build DataTable filter
' expressions to compare them with what is already stored. GetErrorDetailString and
' GetOrderShipDetailsWhereString read those stored rows back, so the key and trade-number rows
' must be stored before either is called. GetOrderShipListDBData fills DtMemOrderShipInfo, and
' GetInputFileIndex reads it to append entries to four parallel lists.
Imports IT2DBEngine             'DBの操作しようと思ったらとりあえず最低限必要
Imports IT2TypeLib.CommonConst  'コメント不要：共通の定数一覧クラス　ファイルパス：InfraSolution\IT2ShareInfo\TypeLib\CommonConst.vb
Imports IT2TypeLib.C41Const     'VB特有の定数一覧クラス　ファイルパス：InfraSolution\IT2ShareInfo\TypeLib\C41Const.vb
Imports IT2InOutCtl

Public Class FrmV7PickPackingDataInput
    Inherits FrmV7InputBase

#Region "CSV用ディクショナリ取得関数"
    ''' <summary>CSV用ディクショナリ取得関数</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOrderShipDetailsWhereString(ByVal index As String) As String

        Try
            GetOrderShipDetailsWhereString = String.Empty
            Dim InfoStrCsv As String = String.Empty
            ' Each key definition row adds "COL = 'value' AND ". Key type 0 takes the value from
            ' the index argument, and type 1 takes it from the stored trade-number row under the
            ' same column name.
            For Each KeyInfoRow As DataRow In DtOrderShipDetailsWhereKeyInfo.Rows
                Dim keyType as Integer = getIntegerItem( KeyInfoRow( c_KEY_TYPE ) )
                Dim DBColName As String = GetStringItem(KeyInfoRow(c_DB_COL_NAME))
                InfoStrCsv &= DBColName & " = "
                Select Case keyType
                    Case 0
                        ' Doubling single quotes keeps a quote in the value from ending the SQL
                        ' literal early.
                        InfoStrCsv &= "'" & Replace(index, "'", "''") & "'"
                    Case 1
                        InfoStrCsv &= "'" & Replace(DtMemTradeNoInfo.Rows(0)(DBColName).ToString, "'", "''") & "'"
                    Case Else

                End Select
                InfoStrCsv &= " AND "
            Next

            ' Drops the trailing " AND " (5 characters), e.g. "A = 'x' AND B = 'y' AND " becomes
            ' "A = 'x' AND B = 'y'". With no key rows the length goes negative and Strings.Left
            ' throws.
            InfoStrCsv = Strings.Left(InfoStrCsv, Len(InfoStrCsv) - 5)

            GetOrderShipDetailsWhereString = InfoStrCsv
        Catch ex As Exception
            ' Callers receive a plain Exception whose message holds the original message and stack
            ' trace. The original exception type is not kept, and the same pattern is used in
            ' every method below.
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "出荷リスト関連更新・挿入"
    ''' <summary>出荷リスト関連更新・挿入</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOrderShipListDBData( ByVal dsList as Dataset ,ByVal dsDetail as DataSet ) As Boolean

        Try

            ' Builds one merged row as text. A column found in table 0 of dsList is copied from
            ' its first row, and any other column comes from the first row of dsDetail table 0. A
            ' column missing from both throws.
            Dim drList As DataRow = DtMemOrderShipInfo.NewRow
            For Each col As DataColumn In DtMemOrderShipInfo.Columns
                Dim colName As String = col.ColumnName
                If dsList.Tables(0).Columns.Contains( colName ) Then
                    Dim chk = dsList.Tables( 0 ).Rows( 0 )( colName ).ToString
                    drList( colName ) = dsList.Tables( 0 ).Rows( 0 )( colName ).ToString
                Else
                    dim chk2 = dsDetail.Tables( 0 ).Rows( 0 )( colName ).ToString
                    drList( colName ) = dsDetail.Tables( 0 ).Rows( 0 )( colName ).ToString
                End If
            Next

            ' Clearing first keeps DtMemOrderShipInfo at a single row, which GetInputFileIndex
            ' reads as Rows(0).
            DtMemOrderShipInfo.Rows.Clear()
            DtMemOrderShipInfo.Rows.Add( drList )
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region
#Region "ループキー情報エラーメッセージ取得関数"
    ''' <summary>ループキー情報エラーメッセージ取得関数</summary>
    ''' <returns>String：画面右上に表示するエラーメッセージ</returns>
    ''' <remarks></remarks>
    Private Function GetErrorDetailString() As String

        Try
            ' 初期化
            GetErrorDetailString = String.Empty

            ' The NO = 0 row is the current loop key kept by GetLoopKeyOnDataCheck. If no such row
            ' exists, indexing (0) throws.
            Dim drKeyItem As DataRow = DtMemLoopKeyInfo.Select("NO = 0")(0)
            Dim strStatus As String = String.Empty

            ' Produces one "label ： value" line per key, e.g. "Lot ： 123" followed by CrLf and
            ' "Code ： 45" followed by CrLf. Only key types 2 and 3 add text.
            For Each dr As DataRow In DtOrderShipListWhereKeyInfo.Rows
                Dim keyType As Integer = getIntegerItem(dr(c_KEY_TYPE))
                Dim keyColName As String = GetStringItem(dr(c_KEY_COL_NAME))
                Dim dbColName As String = GetStringItem(dr(c_DB_COL_NAME))
                Select Case keyType
                    Case 2
                        'ループキーの場合
                        Dim drLoopKeyItem() As DataRow = DtLoopKeyInfo.Select( "DB_COL_NAME = '" & dbColName & "'" )
                        ' The label is the item name of the first loop-key definition with this DB
                        ' column, and the value comes from the current key row.
                        strStatus &= drLoopKeyItem(0)(c_ITEM_NAME).ToString() & " ： "
                        strStatus &= drKeyItem(dbColName).ToString()
                    Case 3
                        'トレードナンバーの場合
                        Dim drTradeNoItem() As DataRow = DtTradeNoInfo.Select( "DB_COL_NAME = '" & dbColName & "'" )
                        strStatus &= drTradeNoItem(0)(c_ITEM_NAME).ToString() & " ： "
                        ' The value comes from the single trade-number row stored by GetTradeNo.
                        strStatus &= DtMemTradeNoInfo.Rows(0)(dbColName).ToString()
                    Case Else
                        'その他項目の場合（使用しない）

                End Select
                ' A line break is added after each key once any text exists.
                If strStatus <> "" Then
                    strStatus &= vbCrLf
                End If
            Next

            GetErrorDetailString = strStatus

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function
#End Region

#Region "データレベルチェック関数"
    ''' <summary>データレベルチェック関数</summary>
    ''' <param name="dr">データ行</param>
    ''' <param name="RowIndex">エラー出力行インデックス</param>
    ''' <param name="recCode">エラー出力列名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DataOrganizeCheck(ByVal dr As DataRow, ByVal RowIndex As Integer, ByRef recCode As Integer) As Boolean
        ' recCode is ByRef and is only ever set to 1 (packing content), 2 (ITF) or 3 (shortage).
        ' It returns the kind for the caller to pass on to the key functions.
        Try
            Dim Hdr As Boolean = False
            Dim itf As Boolean = False
            Dim oth As Boolean = False

            'ヘッダー行のチェック
            Dim drMust() As DataRow = DtMustInfo.Select("RECORD_NO='" & 1 & "'")
            ' The first non-empty must column of RECORD_NO 1 that exists in the input decides the
            ' outcome. It marks a packing-content row if csvInfoHash(1) is 1, and otherwise the
            ' row is rejected. Must columns absent from the input are skipped here.
            For Each drItem As DataRow In drMust
                Dim strName As String = GetStringItem(drItem(c_MUST_COL_NAME))
                If InputFileDt.Columns.Contains(strName) Then
                    Dim strData As String = GetStringItem(dr(strName))
                    If strData <> String.Empty Then
                        If csvInfoHash(1) = 1 Then
                            Hdr = True
                            recCode = 1
                            Exit For
                        Else
                            ERR_MSG = "利用されていない出荷梱包内容情報が入力されています。" & vbCrLf & "行：" & RowIndex
                            Return False
                        End If
                    End If
                End If
            Next

            'ＩＴＦ行のチェック
            drMust = DtMustInfo.Select("RECORD_NO='" & 3 & "'")
            ' Same scan for RECORD_NO 3, which maps to csvInfoHash(2) and recCode 2.
            For Each drItem As DataRow In drMust
                Dim strName As String = GetStringItem(drItem(c_MUST_COL_NAME))
                If InputFileDt.Columns.Contains(strName) Then
                    Dim strData As String = GetStringItem(dr(strName))
                    If strData <> String.Empty Then
                        If csvInfoHash(2) = 1 Then
                            itf = True
                            recCode = 2
                            Exit For
                        Else
                            ERR_MSG = "利用されていないＩＴＦ情報が入力されています。" & vbCrLf & "行：" & RowIndex
                            Return False
                        End If
                    End If
                End If
            Next

            '欠品行のチェック
            drMust = DtMustInfo.Select("RECORD_NO='" & 4 & "'")
            ' Same scan for RECORD_NO 4, which maps to csvInfoHash(3) and recCode 3. A later group
            ' overwrites recCode, and the pair checks below reject a row with more than one kind.
            For Each drItem As DataRow In drMust
                Dim strName As String = GetStringItem(drItem(c_MUST_COL_NAME))
                If InputFileDt.Columns.Contains(strName) Then
                    Dim strData As String = GetStringItem(dr(strName))
                    If strData <> String.Empty Then
                        If csvInfoHash(3) = 1 Then
                            oth = True
                            recCode = 3
                            Exit For
                        Else
                            ERR_MSG = "利用されていない欠品情報が入力されています。" & vbCrLf & "行：" & RowIndex
                            Return False
                        End If
                    End If
                End If
            Next

            '2レコード同時に存在しているかどうかのチェック
            If Hdr = True Then
                ' A row may carry data for only one record kind.
                If itf = True Then
                    ERR_MSG = "同一行に梱包内容情報とＩＴＦ情報が存在します。" & vbCrLf & "行：" & RowIndex
                    Return False
                End If
            End If
            If Hdr = True Then
                If oth = True Then
                    ERR_MSG = "同一行に梱包内容情報と欠品情報が存在します。" & vbCrLf & "行：" & RowIndex
                    Return False
                End If
            End If
            If itf = True Then
                If oth = True Then
                    ERR_MSG = "同一行にＩＴＦ情報と欠品情報が存在します。" & vbCrLf & "行：" & RowIndex
                    Return False
                End If
            End If


            '存在するレコードチェック
            If recCode = 0 Then
                ' This test depends on the caller passing recCode as 0. It stays 0 only when no
                ' group had any data.
                ERR_MSG = "対象の情報が存在しません。" & vbCrLf & "行：" & RowIndex
                Return False
            End If

            '必須項目の値チェック
            If recCode = 1 Then
                ' The record kinds map onto must-column groups as follows: recCode 1 requires
                ' RECORD_NO 1 and 2, recCode 2 requires RECORD_NO 3, and recCode 3 requires
                ' RECORD_NO 4.
                drMust = DtMustInfo.Select("RECORD_NO='" & recCode & "' OR RECORD_NO='" & (recCode + 1) & "'")
            Else
                drMust = DtMustInfo.Select("RECORD_NO='" & (recCode + 1) & "'")
            End If
            ' Unlike the scans above, each required column is read without a Contains check, so a
            ' column missing from the row throws. Values are trimmed here, so a space-only value
            ' can mark a kind above and still fail as empty.
            For Each drCol In drMust
                Dim strName As String = GetStringItem(drCol(c_MUST_COL_NAME))
                If GetStringItem(dr(strName)).Trim = String.Empty Then
                    ERR_MSG = "必須項目が入力されていません。" & vbCrLf & "行：" & RowIndex & vbCrLf & "項目名：" & strName
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "ループキー情報取得関数"
    ''' <summary>ループキー情報取得関数</summary>
    ''' <param name="dr">データ行　DataRow</param>
    ''' <param name="recCode">レコード区分     Integer</param>
    ''' <returns>正常終了:True 異常終了:False</returns>
    ''' <remarks></remarks>
    Private Function GetLoopKeyOnDataCheck(ByVal dr As DataRow, ByVal recCode As Integer) As Integer
        Try
            ' Returns 1 for a new key, 0 when the key equals the current (NO = 0) key, and 9 when
            ' it equals an earlier key. For rows keyed A, A, B, A the results are 1, 0, 1, 9.
            Dim drKeyItem As DataRow = DtMemLoopKeyInfo.NewRow()
            Dim strWhere As String = String.Empty
            Dim strWhere2 As String = String.Empty
            drKeyItem(c_NO) = 0

            'ヘッダー行の情報取得
            For Each dr2 As DataRow In DtLoopKeyInfo.Select( "REC_CODE = '0' OR REC_CODE = '" & recCode & "'" )
                ' Definitions with REC_CODE '0' apply to every record kind, and the others only to
                ' recCode. itemName names the input column, and dbColName names the key column.
                Dim itemName As String = GetStringItem(dr2(c_ITEM_NAME))
                Dim dbColName As String = GetStringItem(dr2(c_DB_COL_NAME))

                Dim itemData As String = GetStringItem(dr(itemName))
                strWhere &= dbColName & "='" & Replace(itemData, "'", "''") & "' AND "
                drKeyItem(dbColName) = itemData
            Next

            ' The trailing " AND " is completed by the NO condition, so no trimming is needed.
            ' With no definitions the filter is just the NO test.
            strWhere2 = strWhere & "NO = 1"
            strWhere &= "NO = 0"

            'モード毎に重複チェック処理を変える
            '入荷時は基本存在しないものを作成のため
            'NO=1 とNO=0両方を使って重複チェックする
            If LoopKeyDupilCheck(strWhere2) Then
                ' A match among the earlier (NO = 1) keys means the row returns to a key that has
                ' already been closed.
                Return 9
            End If
            If LoopKeyDupilCheck(strWhere) Then
                Return 0
            Else
                ' Every stored key is demoted to NO = 1, and the new key is added as NO = 0. This
                ' keeps at most one current row, which GetErrorDetailString reads.
                For Each dr3 As DataRow In DtMemLoopKeyInfo.Rows
                    dr3(c_NO) = 1
                Next
                DtMemLoopKeyInfo.AcceptChanges()
                DtMemLoopKeyInfo.Rows.Add(drKeyItem)
                Return 1
            End If


        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function
#End Region

#Region "ループキー情報取得関数"
    ''' <summary>ループキー情報取得関数</summary>
    ''' <param name="dr">データ行　DataRow</param>
    ''' <param name="recCode">レコード区分     Integer</param>
    ''' <returns>正常終了:True 異常終了:False</returns>
    ''' <remarks></remarks>
    Private Function GetLoopKey(ByVal dr As DataRow, ByVal recCode As Integer) As Boolean
        Try
            ' Single-key variant. It returns True when the row's key matches a stored key.
            ' Otherwise it replaces the table's contents with the new key row and returns False;
            ' the NO column is not set here.
            Dim drKeyItem As DataRow = DtMemLoopKeyInfo.NewRow()
            Dim strWhere As String = String.Empty


            'ヘッダー行の情報取得
            For Each dr2 As DataRow In DtLoopKeyInfo.Select( "REC_CODE = '0' OR REC_CODE = '" & recCode & "'" )
                Dim itemName As String = GetStringItem(dr2(c_ITEM_NAME))
                Dim dbColName As String = GetStringItem(dr2(c_DB_COL_NAME))

                Dim itemData As String = GetStringItem(dr(itemName))
                strWhere &= dbColName & "='" & Replace(itemData, "'", "''") & "' AND "
                drKeyItem(dbColName) = itemData
            Next

            ' Requires at least one key definition, or Strings.Left receives a negative length and
            ' throws.
            strWhere = Strings.Left(strWhere, Len(strWhere) - 5)

            If LoopKeyDupilCheck(strWhere) Then
                Return True
            Else
                DtMemLoopKeyInfo.Rows.Clear()
                DtMemLoopKeyInfo.Rows.Add(drKeyItem)
            End If

            Return False

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)

        End Try

    End Function
#End Region

#Region "変換なしヘッダー項目取得関数"
    ''' <summary>変換なしヘッダー項目取得関数</summary>
    ''' <param name="dr">データ行　DataRow</param>
    ''' <param name="recCode">レコード区分     Integer</param>
    ''' <param name="ErrCol">エラー列名       String</param>
    ''' <returns>正常終了:True 異常終了:False</returns>
    ''' <remarks></remarks>
    Private Function GetHeaderItem(ByVal dr As DataRow, ByVal recCode As Integer, ByRef ErrCol As String) As Boolean

        Try

            ' Returns True when no header items are defined or when the row's header values equal
            ' the stored ones. Otherwise it stores the new values and returns False, listing any
            ' differing items in ErrCol.
            Dim drHeaderItem As DataRow = DtMemHeaderItemInfo.NewRow()
            Dim strWhere As String = String.Empty
            Dim drHItem() As DataRow
            'ヘッダー行の情報取得
            drHItem = DtHeaderItemInfo.Select()
            ' With no definitions nothing is stored or compared.
            If drHItem.Length = 0 Then
                Return True
            End If

            For Each dr2 As DataRow In drHItem
                Dim itemName As String = GetStringItem(dr2(c_ITEM_NAME))
                Dim dbColName As String = GetStringItem(dr2(c_DB_COL_NAME))

                Dim itemData As String = GetStringItem(dr(itemName))
                strWhere &= dbColName & "='" & Replace(itemData, "'", "''") & "' AND "
                drHeaderItem(dbColName) = itemData
            Next
            strWhere = Strings.Left(strWhere, Len(strWhere) - 5)
            ' On a match the stored row is kept as it is.
            If HeaderItemDupilCheck(strWhere) Then
                Return True
            Else
                drHItem = DtMemHeaderItemInfo.Select()
                ' Compares column by column with the previous row. For example, a stored A=1, B=2
                ' and a new A=1, B=3 add "[B]、" to ErrCol.
                If drHItem.Length <> 0 Then
                    Dim DtMaster As DataRow = drHItem(0)
                    For Each DtKey In DtHeaderItemInfo.Select
                        Dim colName As String = GetStringItem(DtKey(c_ITEM_NAME))
                        Dim DB_COL_NAME As String = GetStringItem(DtKey(c_DB_COL_NAME))
                        Dim DB_HEADER_ITEM As String = GetStringItem(DtMaster(DB_COL_NAME))
                        Dim STDHeaderItem As String = GetStringItem(drHeaderItem(DB_COL_NAME))
                        If DB_HEADER_ITEM <> STDHeaderItem Then
                            ' ErrCol is ByRef and is appended to, so any text the caller passed in
                            ' is kept in front.
                            ErrCol &= "[" & colName & "]" & "、"
                        End If
                    Next
                    ' Removes the final "、" separator.
                    ErrCol = Mid(ErrCol, 1, Len(ErrCol) - 1)
                End If
            End If
            ' The new row replaces the stored one. On the first call nothing is stored yet, so it
            ' returns False with ErrCol unchanged.
            DtMemHeaderItemInfo.Rows.Clear()
            DtMemHeaderItemInfo.Rows.Add(drHeaderItem)
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

        Return False

    End Function
#End Region
#Region "トレードナンバー情報取得関数"
    ''' <summary>トレードナンバー情報取得関数</summary>
    ''' <param name="dr">データ行　DataRow</param>
    ''' <param name="recCode">レコード区分     Integer</param>
    ''' <returns>正常終了:True 異常終了:False</returns>
    ''' <remarks></remarks>
    Private Function GetTradeNo(ByVal dr As DataRow, ByVal recCode As Integer) As Boolean
        Try
            ' Builds the trade-number row for this record kind and reports whether DtMemCalcInfo
            ' has a row with the same values.
            Dim drTradeNoItem As DataRow = DtMemTradeNoInfo.NewRow()
            Dim strWhere As String = String.Empty

            'ヘッダー行の情報取得
            For Each dr2 As DataRow In DtTradeNoInfo.Select("REC_CODE = '" & recCode & "'")
                Dim itemName As String = GetStringItem(dr2(c_ITEM_NAME))
                Dim dbColName As String = GetStringItem(dr2(c_DB_COL_NAME))

                ' The value goes through ixml.ZeroFill for this item name. The same result is used
                ' in both the filter and the stored row, so both compare alike.
                Dim itemData As String = CStr(ixml.ZeroFill(itemName, GetStringItem(dr(itemName))))
                strWhere &= dbColName & "='" & Replace(itemData, "'", "''") & "' AND "
                drTradeNoItem(dbColName) = itemData
            Next

            strWhere = Strings.Left(strWhere, Len(strWhere) - 5)

            ' The row is stored before the existence test, so GetErrorDetailString and
            ' GetOrderShipDetailsWhereString see this trade number even when the check fails.
            DtMemTradeNoInfo.Rows.Clear()
            DtMemTradeNoInfo.Rows.Add(drTradeNoItem)

            ' True means at least one matching row exists in DtMemCalcInfo.
            If ExistTradeNoCheck(strWhere) = False Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "重複チェック関数"
    ''' <summary>ループキー情報重複チェック関数</summary>
    ''' <param name="strWhere">Where文字列</param>
    ''' <returns>重複あり:True 重複なし:False</returns>
    ''' <remarks></remarks>
    Private Function LoopKeyDupilCheck(ByVal strWhere As String) As Boolean

        Try
            '重複の場合のみデータが存在する為
            If DtMemLoopKeyInfo.Select(strWhere).length = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region
#Region "重複チェック関数"
    ''' <summary>ヘッダー項目重複チェック関数</summary>
    ''' <param name="strWhere">Where文字列</param>
    ''' <returns>重複あり:True 重複なし:False</returns>
    ''' <remarks></remarks>
    Private Function HeaderItemDupilCheck(ByVal strWhere As String) As Boolean

        Try
            '重複の場合のみデータが存在する為
            If DtMemHeaderItemInfo.Select(strWhere).length = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "存在チェック関数"
    ''' <summary>トレードナンバー情報存在チェック関数</summary>
    ''' <param name="strWhere">Where文字列</param>
    ''' <returns>存在あり:True 存在なし:False</returns>
    ''' <remarks></remarks>
    Private Function ExistTradeNoCheck(ByVal strWhere As String) As Boolean

        Try
            '存在する場合のみデータが取得される為
            If DtMemCalcInfo.Select(strWhere).length = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "添字取得関数"
    ''' <summary>添字取得関数</summary>
    Private Function GetInputFileIndex(ByVal recCode As Integer) As Boolean

        Try
            'ヘルパー情報をワークテーブルに格納
            Dim headerIndexCol as String = scr.getExtraValue( ex_HEADER_INDEX )
            Dim detailIndexCol as String = scr.getExtraValue( ex_DETAIL_INDEX )
            ' Each call appends one entry to each of the four lists, so the same position in every
            ' list describes the same input row. DtMemOrderShipInfo must already hold its row from
            ' GetOrderShipListDBData.
            ARRAY_INPUTFILE_INDEX.Add(DtMemOrderShipInfo.Rows(0)(headerIndexCol).ToString)
            ARRAY_INPUTFILE_INDEX_CHILD.Add( DtMemOrderShipInfo.Rows( 0 )( detailIndexCol ).ToString )
            ARRAY_INPUTFILE_REC_CODE.Add( recCode )
            ARRAY_INPUTFILE_CLAIM_CD.Add( DtMemOrderShipInfo.Rows( 0 )( scr.getExtraValue( ex_HEADER_CLAIM_CD ) ).ToString )

            ' The method either returns True or throws.
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function
#End Region

End Class
