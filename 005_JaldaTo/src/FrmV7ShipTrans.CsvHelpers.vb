' Helpers for the shipment-transmission form that choose order rows to group under one set key and
' shape values for CSV output. GetIndexList_YB filters the form's OutDs first table to rows
' sharing the given row's claim, seller, delivery, buyer and final-delivery fields. It then keeps
' those whose packing row from OutPackingDs has the same ship date and packing total as packDr.
' The other functions convert single values and keep no state.
Imports System.Threading.Thread

Imports IT2CommonLib.StrUtil
Imports IT2CommonLib.IT2EXHashTable
Imports IT2CommonLib.IT2Message
Imports IT2CommonLib.ClsFuncOrder
Imports IT2CommonLib.Com

Partial Public Class FrmV7ShipTrans
    Inherits Form

#Region "メンバ定義"

#End Region

    '----------------------------------------------------------
    '　Title：指定発注情報をセットキー単位に切り分ける処理
    '----------------------------------------------------------
    Private Function GetIndexList_YB(ByVal dr As DataRow, ByVal packDr As DataRow) As IT2CommonLib.IT2EXHashTable
        ' The filter is a DataTable.Select expression, and each value has its single quotes
        ' doubled so a code such as O'B stays inside its literal.
        Try

            'Where句文字列格納用
            Dim WhereStr As String = String.Empty
            'カスタムビューオブジェクト
            Dim txFc As New IT2CommonLib.ClsFuncDataSet

            Dim key As String = String.Empty 'キー格納用
            Dim key_OD_INDEX_CHILD As String = String.Empty '検索キー格納用
            Dim indexlist As New IT2CommonLib.IT2EXHashTable
            Dim packingDr As DataRow = Nothing

            '2013/01/24 追加 ここから******************************************************************************
            '一意になるように変更
            WhereStr = "OL_CLAIM_CD = '" & txFc.DB2String(dr("OL_CLAIM_CD")).Replace("'", "''") & "' "
            WhereStr = WhereStr & "AND OL_CLAIM_GLN = '" & txFc.DB2String(dr("OL_CLAIM_GLN")).Replace("'", "''") & "' "
            WhereStr = WhereStr & "AND OL_SELLER_CD = '" & txFc.DB2String(dr("OL_SELLER_CD")).Replace("'", "''") & "' "
            WhereStr = WhereStr & "AND OL_SELLER_GLN = '" & txFc.DB2String(dr("OL_SELLER_GLN")).Replace("'", "''") & "' "
            '20130516 start ADD
            '送り先コードがNULLだったら
            If txFc.DB2String(dr("OL_DIRCT_DELV_CD")) <> String.Empty Then
                '20130516 end
                WhereStr = WhereStr & "AND OL_DIRCT_DELV_CD = '" & txFc.DB2String(dr("OL_DIRCT_DELV_CD")).Replace("'", "''") & "' "
                '20130516 ---
            Else
                ' An empty direct-delivery code is matched with IS NULL, which matches only DBNull
                ' cells and not stored empty strings; the GLN, delivery service and kana checks
                ' below follow the same pattern.
                WhereStr = WhereStr & "AND OL_DIRCT_DELV_CD IS NULL "
            End If
            If txFc.DB2String(dr("OL_DIRCT_DELV_GLN")) <> String.Empty Then
                WhereStr = WhereStr & "AND OL_DIRCT_DELV_GLN = '" & txFc.DB2String(dr("OL_DIRCT_DELV_GLN")).Replace("'", "''") & "' "
            Else
                WhereStr = WhereStr & "AND OL_DIRCT_DELV_GLN IS NULL "
            End If
            If txFc.DB2String(dr("OL_DELV_SERVICE_CD")) <> String.Empty Then
                WhereStr = WhereStr & "AND OL_DELV_SERVICE_CD = '" & txFc.DB2String(dr("OL_DELV_SERVICE_CD")).Replace("'", "''") & "' "
            Else
                WhereStr = WhereStr & "AND OL_DELV_SERVICE_CD IS NULL "
            End If
            ' Buyer and final-delivery code/GLN have no empty branch, so an empty value becomes =
            ' '' and never matches a DBNull cell.
            WhereStr = WhereStr & "AND OL_BUYER_CD = '" & txFc.DB2String(dr("OL_BUYER_CD")).Replace("'", "''") & "' "
            WhereStr = WhereStr & "AND OL_BUYER_GLN = '" & txFc.DB2String(dr("OL_BUYER_GLN")).Replace("'", "''") & "' "
            WhereStr = WhereStr & "AND OL_FINL_DELV_CD = '" & txFc.DB2String(dr("OL_FINL_DELV_CD")).Replace("'", "''") & "' "
            WhereStr = WhereStr & "AND OL_FINL_DELV_GLN = '" & txFc.DB2String(dr("OL_FINL_DELV_GLN")).Replace("'", "''") & "' "
            If txFc.DB2String(dr("OL_FINL_DELV_KANA")) <> String.Empty Then
                WhereStr = WhereStr & "AND OL_FINL_DELV_KANA = '" & txFc.DB2String(dr("OL_FINL_DELV_KANA")).Replace("'", "''") & "' "
            Else
                WhereStr = WhereStr & "AND OL_FINL_DELV_KANA IS NULL "
            End If

            ' The sort order fixes the order in which keys are added: destination fields first,
            ' then order date and final-delivery date.
            For Each foundDataRow As DataRow In OutDs.Tables(0).Select(WhereStr, _
                        "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")
                'Where句に合致するデータのキーセット２をキーとしてキーセットのリストに格納する
                key = txFc.DB2String(foundDataRow("OL_INDEX"))
                key_OD_INDEX_CHILD = txFc.DB2String(foundDataRow("OD_INDEX_CHILD"))
                ' packingDr is passed with the order index, and if it is still Nothing afterwards
                ' the row is skipped.
                GetPackingInfo(packingDr, OutPackingDs, key)
                ' Ship date and packing total are compared as DB2String text, so both rows must
                ' format the value identically to count as equal.
                If packingDr IsNot Nothing AndAlso txFc.DB2String(packDr("PI_SHIP_DATE")) = txFc.DB2String(packingDr("PI_SHIP_DATE")) Then
                    If txFc.DB2String(packDr("PI_PACKING_SUM")) = txFc.DB2String(packingDr("PI_PACKING_SUM")) Then
                        ' The key joins OL_INDEX and OD_INDEX_CHILD with a tab between them. A
                        ' repeated pair is added only once.
                        If indexlist.ContainsKey(key & vbTab & key_OD_INDEX_CHILD) = False Then
                            indexlist.Add(key & vbTab & key_OD_INDEX_CHILD, key, key_OD_INDEX_CHILD)
                        End If
                    End If
                End If

                ' Cleared so the next row's lookup does not start with this row's packing row.
                packingDr = Nothing
                GC.Collect()

            Next

            'インデックスのリストを返す
            GC.Collect()
            Return indexlist

        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each result ends in a comma so fields can be concatenated directly, and removeC trims the
    ''' final one.
    ''' </summary>
    Private Function makeCSVColumn(ByVal strValue As String, Optional ByVal strType As Integer = 0) As String
        Try

            ' Types 2 and 3 test for the exact text "0", so "0.0" passes through unchanged;
            ' ("0",3) gives "", while ("5",3) gives "5",. Any other strType matches no Case and
            ' the function returns Nothing.
            Select Case strType
                Case 0 '文字列（""でくくる）
                    Return """" + strValue + ""","
                Case 1 '数値
                    Return strValue + ","
                Case 2 '数値（=0の場合は空白になる）
                    If strValue = "0" Then
                        Return ","
                    Else
                        Return strValue + ","
                    End If
                Case 3 '文字列（=0の場合は空白（""）になる
                    If strValue = "0" Then
                        Return """"","
                    Else
                        Return """" + strValue + ""","
                    End If
            End Select
        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' obj is converted to String and parsed with the current culture. DBNull gives 0, and
    ''' unparsable text, including digits beyond Decimal's range, gives OverFlowDec, so "abc" with
    ''' 999 returns 999. An exception returns 0, not OverFlowDec.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, _
                                    Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim resDec As Decimal = 0

            If IsDBNull(obj) Then
                Return 0
            End If

            If Decimal.TryParse(obj, resDec) Then
                Return resDec
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    'CSVデータの末尾にカンマがあればそれを削除する
    '再帰ではなく一つ消してreturnしているので注意！
    Private Function removeC(ByVal strValue As String) As String
        Try
            Dim retString As String = strValue
            ' Only one comma is removed, so "a,b,," becomes "a,b,". An empty string is returned as
            ' is, and Nothing throws at Length and is rethrown.
            If strValue.Length > 0 AndAlso strValue.Substring(strValue.Length - 1, 1) = "," Then
                retString = strValue.Substring(0, strValue.Length - 1)
            End If
            Return retString
        Catch e As Exception
            Throw
        End Try


    End Function

    '----------------------------------------------------------
    '　Title：加工した入力文字列を返す
    '----------------------------------------------------------
    Private Function getInputString(ByVal targetDr As DataRow, _
                                 ByVal returnTarget As String, _
                                 ByVal FixFlag As Boolean, _
                                 ByVal strColumn As String) As String
        ' Returns returnTarget itself when FixFlag is True, otherwise the value of the column it
        ' names, but only when the strColumn value is non-empty. For example, FixFlag True,
        ' returnTarget "1" and an empty strColumn value give an empty string.
        Try
            'カスタムビューオブジェクト
            Dim txFc As New IT2CommonLib.ClsFuncDataSet

            Dim str As String = String.Empty
            Dim strColumn2 As String = String.Empty
            Dim chkString As String = String.Empty

            ' The returnTarget column is read before the emptiness check, so a missing column
            ' throws even when the result would be empty.
            If FixFlag = False Then
                '行番号を返すように引数を作成する場合
                strColumn2 = txFc.DB2String(targetDr(returnTarget))
            Else
                '固定値を返す場合
                strColumn2 = returnTarget
            End If

            chkString = chkString + txFc.DB2String(targetDr(strColumn))

            '返却対象カラムの値が存在しない場合には何もしない
            If str & chkString = String.Empty Then
                Return String.Empty
            End If
            '文字列を返す
            Return strColumn2

        Catch e As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Scales a value to tenths as an Integer by rounding to one decimal with Math.Round's default
    ''' to-even rule and then multiplying by 10, so 2.34 gives 23 and 2.25 gives 22.
    ''' </summary>
    Private Function unit_X_10(ByVal dbDataUnit As Object) As Integer

        Try

            If IsDBNull(dbDataUnit) = True Then
                '項目がNULL時は０を返す
                Return 0
            End If

            ' A non-numeric value reaches End Function with no Return and yields Integer's default
            ' 0. A scaled value too large for Integer makes CInt throw, and the exception is
            ' rethrown.
            If IsNumeric(dbDataUnit) = True Then
                Return CInt(Math.Round(CDec(dbDataUnit), 1) * 10)
            End If
        Catch e As Exception
            Throw
        End Try

    End Function


End Class
