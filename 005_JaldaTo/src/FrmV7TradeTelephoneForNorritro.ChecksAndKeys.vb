' Holds the form's lookup, validation and key-handling helpers. Master lookups fill a hash table
' with column names taken from scr.getExtraValue, pass it to scr with a group name (grpSeller,
' grpReciever, grpItem) and read the first matching DataRow. The validators check required fields,
' dates, item code lengths, money totals and the slip number check digit; they show their own
' message box and return a flag that the caller acts on. The Get…Item converters turn DBNull or
' unparseable values into defaults. ProcessCmdKey routes function keys to the toolbar actions and
' sets PROC_MODE before the new, edit and delete actions.
Imports IT2CommonLib.IT2EXCommon
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine.DBUtility
Imports IT2DBEngine.clsDbControl
Imports IT2CommonLib.clsConvertDate
Imports IT2InOutCtl.IT2EXInOutControl
Imports IT2ShareInfo.clsShareInfo
Imports IT2ScreenCtl.clsScreenCtl
Imports CyveVex.clsEXMasterManage
Imports IT2Communication.clsCommunicationMaster
Imports IT2Communication.clsCommunicationMaster.clsParamMST1
Imports IT2Communication.frmMessage1
Imports IT2PrintOut.clsPrintOutCtl
Imports IT2CommonLib

Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

#Region "変数定義"
    '-----------------------------------------------------------------------
    '   変数定義
    '-----------------------------------------------------------------------
    '共通クラスの初期化

    'Table定義(注文情報)

    'マルチレイアウト名

    '処理モード(0:NEW 1:EDIT 2:DELETE)

    ''売上データ作成用マスタ-取引項目コード設定情報ファイル

#End Region
#Region "画面展開"
    ''' <summary>
    ''' 受注先マスタ情報を取得、また設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getReciverDataAry()
        ' Loads the delivery-destination group through scr; errors are only shown to the user and
        ' never rethrown.
        Try
            ' The hash is left empty, so no key values are passed as conditions when the group is
            ' bound and loaded.
            Dim setHash As New IT2CommonLib.IT2EXHashTable

            '納品先マスタtable
            Call scr.setSingleBindDBWhere("grpReciever", "", setHash)
            ' Binding the where clause first and then loading the data fills the grpReciever
            ' controls from the bound query.
            Call scr.setSingleDBData("grpReciever", setHash)

        Catch ex As Exception
            ' Any failure is reported with its stack trace and the method just returns, so callers
            ' cannot tell that loading failed.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "データチェック＆取得"

    ''' <summary>
    ''' 仕入先マスタ値を取得
    ''' </summary>
    ''' <param name="Key">検索キー</param>
    ''' <param name="target">抽出対象(0:漢字名称 1:カナ名称)</param>
    ''' <returns>仕入先名</returns>
    ''' <remarks></remarks>
    Private Function getSellerData(ByVal Key As String, target As Integer) As String
        ' Looks up one seller row using the logged-in user's code together with the given seller
        ' code. It returns the kanji name for target 0 or the kana name for target 1. A missing
        ' row or a DBNull value gives an empty string.
        Try
            ' A blank or whitespace-only key returns an empty string without a database query.
            If Key.Trim = String.Empty Then Return String.Empty

            Dim setHash As New IT2CommonLib.IT2EXHashTable
            Dim strWhere As String = String.Empty
            Dim strSql As String = String.Empty
            Dim sellerDr As DataRow = Nothing
            Dim sellerVal As Object

            ' The claim code comes from info.USER_CODE, so the lookup is limited to the current
            ' user's sellers.
            setHash.Add(scr.getExtraValue("S_CLAIM_CD"), info.USER_CODE)
            setHash.Add(scr.getExtraValue("S_SELLER_CD"), Key)
            ' Index 0 takes the first row that matches; sellerDr stays Nothing when no row is
            ' found.
            scr.getSingleDBDataRow(sellerDr, "grpSeller", setHash, 0)
            If sellerDr Is Nothing = True Then
                sellerVal = String.Empty
            Else
                Select Case target
                    Case 0
                        sellerVal = sellerDr(scr.getExtraValue("S_SELLER_NAME"))
                    Case 1
                        sellerVal = sellerDr(scr.getExtraValue("S_SELLER_KANA"))
                End Select
            End If
            ' DBNull must become an empty string before CStr, which cannot convert DBNull.
            If sellerVal Is DBNull.Value Then sellerVal = String.Empty
            Return CStr(sellerVal)
        Catch ex As Exception
            ' After the message box the function falls through and returns Nothing, which is the
            ' default for a String.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' 納品先マスタ値を取得
    ''' </summary>
    ''' <param name="Key">検索キー</param>
    ''' <param name="target">抽出対象(0:漢字名称 1:カナ名称)</param>
    ''' <returns>納品先名</returns>
    ''' <remarks></remarks>
    Private Function getRecieverData(ByVal Key As String, target As Integer) As String
        ' Same pattern as getSellerData, but the delivery-destination lookup is keyed only by the
        ' delivery code and not by the user code.
        Try
            If Key.Trim = String.Empty Then Return String.Empty

            Dim setHash As New IT2CommonLib.IT2EXHashTable
            Dim recieverDr As DataRow = Nothing
            Dim recieverVal As Object

            ' The key column name is read from configuration (R_DELV_CD), so the grpReciever query
            ' must expose that column.
            setHash.Add(scr.getExtraValue("R_DELV_CD"), Key)
            scr.getSingleDBDataRow(recieverDr, "grpReciever", setHash, 0)
            If recieverDr Is Nothing = True Then
                recieverVal = String.Empty
            Else
                Select Case target
                    Case 0
                        recieverVal = recieverDr(scr.getExtraValue("R_DELV_NAME"))
                    Case 1
                        recieverVal = recieverDr(scr.getExtraValue("R_DELV_KANA"))
                End Select
            End If
            ' DBNull is turned into an empty string so that CStr does not throw on a null name.
            If recieverVal Is DBNull.Value Then recieverVal = String.Empty
            Return CStr(recieverVal)
        Catch ex As Exception
            ' On error the message is shown and Nothing is returned.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' 必須入力チェック
    ''' </summary>
    ''' <param name="checkTagrget"> 0:ヘッダー項目 1:明細項目</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsCheckInputError(ByVal checkTagrget As Integer) As Boolean
        ' Returns True when an error was found, so callers stop on True. Only the first message of
        ' the first failing area is shown.
        Try
            '単項目チェック
            Dim errInfo As ArrayList = Nothing
            ' Header mode checks grpList first and then grpCenterInfo, stopping at whichever fails
            ' first.
            If checkTagrget = 0 Then
                '-ヘッダー項目
                errInfo = scr.checkInputMustBe(grpList.Controls)
                If errInfo.Count <> 0 Then
                    MsgBox(errInfo(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
                errInfo = scr.checkInputMustBe(grpCenterInfo.Controls)
                If errInfo.Count <> 0 Then
                    MsgBox(errInfo(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
            Else
                '-明細項目
                If GcMultiRow1.ValidateError = True Then
                    MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
                ' The required-field check on the detail rows uses the grid layout name GRID_NAME.
                errInfo = scr.checkInputMultiRowMustBe(GcMultiRow1, GRID_NAME)
                If errInfo.Count > 0 Then
                    MsgBox(errInfo(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            ' Exceptions are passed to the caller instead of being shown here.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 日付文字整合性チェック
    ''' </summary>
    ''' <param name="ctrl">対象のテキスト該項目</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkDate(ByVal ctrl As IT2CommonLib.IT2EXCtextBox) As Boolean
        ' Returns True for an empty field or a valid date, and False otherwise. A valid 6-digit
        ' entry is written back into the text box in 8-digit form.
        Try
            Dim strDate As String = ctrl.Text.Trim
            Dim strChangedDate As String = String.Empty
            ' An empty field counts as valid, so whether the field is required must be checked
            ' elsewhere (IsCheckInputError).
            If strDate.Equals(String.Empty) OrElse strDate Is Nothing Then Return True

            strChangedDate = CheckDateChange(strDate)
            ' An 8-digit entry is already in yyyyMMdd form and is kept as typed. Any other length
            ' that CheckDateChange accepts, which can only be 6 digits, is replaced with the
            ' returned 8-digit value.
            Select Case strDate.Length
                Case 8
                    If strChangedDate.Equals(String.Empty) = True Then Return False

                Case Else
                    If strChangedDate.Equals(String.Empty) = True Then
                        Return False
                    Else
                        ctrl.Text = strChangedDate
                    End If

            End Select

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 日付として正しいかどうか判定を行います(8桁：yyyyMMdd、6桁：yyMMdd)
    ''' </summary>
    ''' <param name="strDate">検証対象日付文字列</param>
    ''' <returns>日付としての判定値（日付として正しくない場合は空白、日付として正しい場合はyyyyMMdd形式で返す）</returns>
    ''' <remarks></remarks>
    Private Function CheckDateChange(ByVal strDate As String) As String
        ' Turns a 6- or 8-digit date string into yyyyMMdd, or returns an empty string if it cannot
        ' be read as a date. Lengths other than 6 and 8 are rejected straight away.
        Try
            Dim strNowDatetime As String
            ' Keeps the four-digit current year, whose first two characters give the century for
            ' 6-digit input.
            If Format(DateTime.Now, "yyyy").Length >= 4 Then
                strNowDatetime = Format(DateTime.Now, "yyyy")
            End If

            '日付補完処理
            Dim strValYear As String
            Dim strValMonth As String
            Dim strValDay As String

            Select Case strDate.Length
                '未入力
                Case Is = 0
                    Return String.Empty

                    '8桁入力値チェック
                Case Is = 8
                    '年
                    strValYear = Mid(strDate, 1, 4)
                    '月
                    Dim getMM As String = Mid(strDate, 3, 2)
                    strValMonth = Mid(strDate, 5, 2)
                    '日
                    strValDay = Mid(strDate, 7, 2)

                    '6桁入力値チェック
                Case Is = 6
                    '年
                    If Mid(strDate, 1, 2) >= "90" And Mid(strDate, 1, 2) <= "99" Then
                        strValYear = "19" & Mid(strDate, 1, 2)
                    Else
                        strValYear = Mid(strNowDatetime, 1, 2) & Mid(strDate, 1, 2)
                    End If
                    '月
                    Dim getYY As String = Mid(strDate, 1, 2)
                    ' For 6 digits the month and day are taken from positions 3–4 and 5–6.
                    strValMonth = Mid(strDate, 3, 2)
                    '日
                    strValDay = Mid(strDate, 5, 2)

                Case Else
                    Return String.Empty
            End Select

            '日付チェック
            Dim strDay As String = "#" & strValMonth & "/" & strValDay & "/" & strValYear & "#"
            If Not IsDate(strDay) Then
                Return String.Empty
            End If

            ' The result is always 8 characters: a four-digit year, then the month and day as
            ' entered.
            Return (strValYear & strValMonth & strValDay)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 商品コードの桁数チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkItemCode() As Boolean
        ' Checks the item code length on every detail row and gathers all failing rows into one
        ' message. It returns False if any row failed.
        Try
            Dim strItemCode As String = scr.getExtraValue("ITEM_CODE_COL")
            Dim strLineNo As String = scr.getExtraValue("LINE_NO_COL")
            Dim wItemCd As String = String.Empty
            Dim errInfo As String = String.Empty

            '明細行毎ループ
            For Each dadr As DataRow In DetailsDataDataRowAry

                '商品コードの桁数チェック
                wItemCd = GetStringItem(dadr(strItemCode))
                ' Only lengths 3, 4 and 10 are accepted. An empty or DBNull code has length 0, so
                ' it is reported as an error.
                Select Case wItemCd.Length
                    Case 3, 4, 10
                        'チェックなし
                    Case Else
                        ' Each failing row adds a line with its line number and the rejected code,
                        ' so several bad rows appear together.
                        errInfo = errInfo & "・明細行" & GetStringItem(dadr(strLineNo)) & "：" & "商品ｺｰﾄﾞ／ｸﾗｽ" & "[" & wItemCd & "]" & vbCrLf

                End Select
            Next

            If Not errInfo.Equals(String.Empty) Then
                errInfo = "商品ｺｰﾄﾞ／ｸﾗｽ入力エラー" & vbCrLf & "「商品ｺｰﾄﾞ／ｸﾗｽ」は3桁・4桁・10桁を指定してください" & vbCrLf & vbCrLf & errInfo
                MsgBox(errInfo, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' The exception is wrapped with a message naming this check, and the original message
            ' is kept.
            Throw New Exception("商品ｺｰﾄﾞ／ｸﾗｽチェック処理にてエラー" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 金額合計項目チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkCalcMoney() As Boolean
        ' Compares the cost total and the selling-price total in ListDr with configured maximums.
        ' Both breaches can appear in one message; it returns False if either total is too high.
        Try
            Dim errInfo As String = String.Empty

            Dim wOrgPrice As Decimal = GetDecimalItem(ListDr(scr.getExtraValue("SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 0)
            Dim wSellPrice As Decimal = GetDecimalItem(ListDr(scr.getExtraValue("SHIP_AMOUNT_SELL_PRICE_TOTAL")), 0)
            ' The maximums come from configuration. If a maximum is missing or cannot be parsed it
            ' becomes 0, so any positive total would fail the check.
            Dim wOrgPriceMax As Decimal = GetDecimalItem(scr.getExtraValue("AMOUNT_ORIGNL_PRICE_TOTAL_MAX"), 0)
            Dim wSellPriceMax As Decimal = GetDecimalItem(scr.getExtraValue("AMOUNT_SELL_PRICE_TOTAL_MAX"), 0)

            ' The check is strictly greater than, so a total equal to the maximum passes.
            If wOrgPrice > wOrgPriceMax Then
                errInfo = "原価金額合計が最大値を超えています。" & vbCrLf
                ' Amounts use the #,0 format with thousands separators and no decimals.
                errInfo = errInfo & "合計値[" & wOrgPrice.ToString("#,0") & "]" & vbCrLf
                errInfo = errInfo & "最大値[" & wOrgPriceMax.ToString("#,0") & "]" & vbCrLf & vbCrLf
            End If

            If wSellPrice > wSellPriceMax Then
                errInfo &= "売価金額合計が最大値を超えています。" & vbCrLf
                errInfo = errInfo & "合計値[" & wSellPrice.ToString("#,0") & "]" & vbCrLf
                errInfo = errInfo & "最大値[" & wSellPriceMax.ToString("#,0") & "]" & vbCrLf
            End If

            ' The heading is added only when at least one total exceeded its limit.
            If Not errInfo.Equals(String.Empty) Then
                errInfo = "金額合計チェックエラー" & vbCrLf & vbCrLf & errInfo
                MsgBox(errInfo, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("金額合計項目チェック処理にてエラー" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 選択された注文結果より取引情報の明細行（1行目）にデータを設定する（主に商品情報以外の項目を設定する）
    ''' </summary>
    ''' <param name="dadr">１行目データ行(日付を設定するデータ行)</param>
    ''' <param name="dsdr">選択された発注情報のデータ行</param>
    ''' <param name="txtValue">選択された商品コード</param>
    ''' <param name="RowIndex">処理行</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setItem2DetailRow(ByRef dadr As DataRow, ByRef dsdr As DataRow, ByVal txtValue As String, ByVal RowIndex As Integer) As Boolean
        ' Clears the detail row and then copies the selected item's master columns into it, using
        ' an XML file that maps master column names to grid column names. It returns False if the
        ' item is unknown or the XML cannot be read.
        Dim itemDr As DataRow
        Try
            '取引情報選択（コード管理）を取得
            getItemData(CodeListValue_String(txtValue), itemDr)
            If itemDr Is Nothing Then
                MsgBox("商品マスタに該当する商品が存在しません" & vbCrLf & "[" & CodeListValue_String(txtValue) & "]", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            ' 明細行データ行の商品項目を初期化
            Dim Indexhas As String = scr.getExtraValue("D_INDEX")
            Dim Indexchildhas As String = scr.getExtraValue("D_INDEX_CHILD")
            Dim detailAdhas As String = scr.getExtraValue("D_ADD_DATE")
            ' Every column except the index, child index, line number and add-date columns is
            ' reset, so values left over from a previous item do not survive.
            For Each dc As DataColumn In dadr.Table.Columns
                '除外項目以外を初期化する
                If dc.ColumnName <> Indexhas AndAlso dc.ColumnName <> Indexchildhas AndAlso dc.ColumnName <> colLineNo AndAlso dc.ColumnName <> detailAdhas Then
                    ' The type is checked by its full name: Int32 and Double columns are set to 0,
                    ' and every other type is set to DBNull.
                    If dc.DataType.FullName.ToUpper.IndexOf("INT32") >= 0 OrElse dc.DataType.FullName.ToUpper.IndexOf("DOUBLE") >= 0 Then
                        dadr(dc.ColumnName) = 0
                    Else
                        dadr(dc.ColumnName) = DBNull.Value
                    End If
                End If
            Next

            'マスター：データ項目・マルチレイアウト項目結合項目を呼び出す
            Dim doc As New clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, FILE_MASTER_ITEM_CONNECT))
            If Not doc.initReadXml() Then
                MsgBox(doc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Dim keyName As String
            Dim addName As String

            '取得されたDB項目名をループ
            For i As Integer = 0 To itemDr.Table.Columns.Count - 1
                'データ名を取得
                keyName = itemDr.Table.Columns(i).ColumnName
                If keyName <> String.Empty Then
                    'データ項目名より、マルチレイアウトを取得
                    addName = doc.getValue(keyName, False)
                    If addName <> String.Empty Then
                        ' dadr is written directly, so each mapped grid column name must exist in
                        ' the detail table or an exception goes to the catch block.
                        dadr(addName) = itemDr(keyName)
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            ' Errors are shown with their stack trace and reported as False rather than rethrown.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 選択された商品コードをもとに商品マスタより該当する商品情報を取得する
    ''' </summary>
    ''' <param name="Key">選択された商品コード</param>
    ''' <remarks></remarks>
    Private Sub getItemData(ByVal Key As String, ByRef ItemDr As DataRow)
        ' Fills ItemDr with the first grpItem row whose item code equals Key. ItemDr stays Nothing
        ' when nothing matches.
        Try
            Dim setHash As New IT2CommonLib.IT2EXHashTable
            setHash.Add(scr.getExtraValue("IM_ITEM_CD"), Key)
            ' The query runs only while ItemDr is Nothing, so a row passed in already is kept as
            ' it is.
            If ItemDr Is Nothing Then
                scr.getSingleDBDataRow(ItemDr, "grpItem", setHash, 0)
            End If


        Catch ex As Exception
            ' Errors are only shown, and ItemDr then keeps whatever value it had.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスイベントリスナー用
    ''' </summary>
    ''' <param name="tmpItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CodeListValue_String(ByVal tmpItem As String) As String
        ' Returns the text before the first colon of a "code:name" entry. For example "A01:Apple"
        ' gives idx 3, getValue "Apple" and then "A01". Text without a colon is returned as it is.
        Dim idx As Integer = 0
        Dim gName As String = String.Empty
        Dim getValue As String = String.Empty
        Try
            idx = tmpItem.IndexOf(":")
            If Not idx = -1 Then
                getValue = tmpItem.Substring(idx + 1)
                ' The code is found by removing ":" plus the text after the first colon, not by
                ' taking a substring before idx.
                gName = tmpItem.Replace(":" & getValue, "")
                Return gName
            Else
                Return tmpItem
            End If
        Catch ex As Exception
            ' A Nothing input throws on IndexOf, and this catch then returns an empty string.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' チェックデジット検査を行います
    ''' </summary>
    ''' <param name="strKeyNo">キーNo</param>
    ''' <param name="strTrueNo">正しいキーNo</param>
    ''' <returns>検査結果（正：True 誤：False）</returns>
    ''' <remarks></remarks>
    Private Function checkKeyNoCD(ByVal strKeyNo As String, ByRef strTrueNo As String) As Boolean
        ' Validates a 7-character slip number whose seventh digit must equal the first six digits
        ' Mod 7. For example, 123456 Mod 7 = 4, so "1234560" returns False and strTrueNo is set to
        ' "1234564".
        Try
            '伝票番号判定
            Dim strdenpyouno As String = Mid(strKeyNo, 1, 6)
            Dim strhanteino As String = Mid(strKeyNo, 7, 1)
            Dim 判定値 As Integer = 0
            Dim 判定番号 As Integer = GetIntegerItem(Mid(strKeyNo, 1, 6))

            ' If the first six characters are not numeric, the digit is not checked and True is
            ' returned.
            If IsNumeric(strdenpyouno) Then
                判定値 = CInt(CDec(GetIntegerItem(strdenpyouno)) Mod 7)
                ' A non-numeric seventh character converts to 0, so it passes only when the
                ' remainder is 0.
                If 判定値 <> GetIntegerItem(strhanteino) Then
                    ' strTrueNo is set only on failure, so the caller can suggest the corrected
                    ' number.
                    strTrueNo = strdenpyouno & 判定値.ToString
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("伝票番号チェックデジット検査処理にてエラー" & vbCrLf & ex.Message)
        End Try
    End Function

#End Region
#Region "共通処理"
    ''' <summary>
    ''' StringType項目からString型の値を取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        ' Converts a value to text and returns an empty string for DBNull. A Nothing value also
        ' gives an empty string, because ToString throws and the catch returns the empty string.
        Dim resValue As String
        Try
            If IsDBNull(obj) = True Then
                Return String.Empty
            End If
            resValue = obj.ToString()
            Return resValue
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' StringType項目からDecimal型の値を取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        ' DBNull gives 0. Text that Decimal.TryParse rejects gives OverFlowDec, so callers choose
        ' the fallback for bad input but not for null.
        Try
            Dim decItem As Decimal = 0
            If IsDBNull(obj) = True Then
                Return 0
            End If
            If Decimal.TryParse(obj, decItem) Then
                Return decItem
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' StringType項目からInteger型の値を取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' DBNull, unparseable text and decimals such as "12.5" all give 0, because
        ' Integer.TryParse accepts only whole numbers in Int32 range.
        Try
            Dim intItem As Integer = 0
            If IsDBNull(obj) = True Then
                Return 0
            End If
            If Integer.TryParse(obj, intItem) Then
                Return intItem
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Hash格納処理
    ''' </summary>
    ''' <param name="setHash">格納先Hash</param>
    ''' <param name="Key">追加キー</param>
    ''' <param name="value">追加値</param>
    ''' <remarks>Hashに指定値を格納する</remarks>
    Private Sub setHashTable(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal Key As String, ByVal value As Object)
        ' Adds the key or overwrites its value, so the same key can be set more than once without
        ' adding a second entry.
        Try
            If setHash.ContainsKey(Key) = True Then
                setHash(Key) = value
            Else
                setHash.Add(Key, value)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Decimal値を四捨五入し、小数点の整合性を持たせる（通常のRoundではマイナス値の場合に不具合を起こした為）
    ''' </summary>
    ''' <param name="value">四捨五入する値</param>
    ''' <param name="digits">小数点位置</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        ' Rounds half away from zero at the given number of decimal places. Positives use
        ' Floor(x+0.5) and the rest use Ceiling(x−0.5): 1.25 with digits 1 gives 13/10 = 1.3, and
        ' −1.25 gives −13/10 = −1.3.
        Try
            Dim in_value2 As Double
            Dim out_value As Decimal
            ' Negative digits round to tens, hundreds and so on, because 10^digits is then a
            ' fraction.
            in_value2 = 10 ^ digits
            If value > 0 Then
                ' The arithmetic is done in Double, so very large values or values with many
                ' decimal places are limited to Double precision.
                out_value = Math.Floor(Convert.ToDouble(value) * in_value2 + 0.5) / in_value2
            Else
                out_value = Math.Ceiling(Convert.ToDouble(value) * in_value2 - 0.5) / in_value2
            End If
            Return out_value
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 売上先GLN、仕入先GLNセット用
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="keyCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGLNValue(ByVal value As String, ByVal keyCode As String) As Object
        ' Without a key code the GLN is stored as DBNull. With a key code but an empty GLN, "0" is
        ' stored. Otherwise the value is passed through unchanged.
        Try
            If keyCode = String.Empty Then Return DBNull.Value
            If value = String.Empty Then Return "0"

            Return value
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "PF制御"

    ''' <summary>
    ''' ファンクションキー制御
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Handles F2, F3, F4, F8, F9 and F12 and returns True so that the key is not processed
        ' further. Every other key goes to the base class.
        Try
            ' KeyPreview is switched off while a handler runs and switched back on in Finally,
            ' even if an exception is raised.
            Me.KeyPreview = False
            '入力フォームのファンクションキーの制御
            Select Case keyData
                Case Keys.F2
                    'PF2（新規）
                    Call KEY_F2_Press()
                    Return True
                Case Keys.F3
                    'PF3（訂正）
                    Call KEY_F3_Press()
                    Return True
                Case Keys.F4
                    'PF4（保存）
                    Call KEY_F4_Press()
                    Return True
                Case Keys.F8
                    'PF8（削除）
                    Call KEY_F8_Press()
                    Return True
                Case Keys.F9
                    'PF9（取消）
                    Call KEY_F9_Press()
                    Return True
                Case Keys.F12
                    'PF12（終了）
                    Call KEY_F12_Press()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            ' After an error the function returns False, the default Boolean, so the key is
            ' treated as not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ''' <summary>
    ''' PF2処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F2_Press()
        ' Each function key does nothing while its toolbar button is disabled, so keys obey the
        ' same rules as the buttons.
        If toolbtnNew2.Enabled = False Then Return
        ' PROC_MODE is set before clickNew, which can then rely on the mode being 0.
        PROC_MODE = 0 'NEW
        Call clickNew()
    End Sub

    ''' <summary>
    ''' PF3処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F3_Press()
        If toolbtnCor.Enabled = False Then Return
        ' Mode 1 marks editing for clickEdit and for the later save.
        PROC_MODE = 1 'EDIT
        Call clickEdit()
    End Sub

    ''' <summary>
    ''' PF4処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F4_Press()
        ' Saving does not change PROC_MODE, so it works in whichever mode the screen is already
        ' in.
        If toolbtnSave.Enabled = False Then Return
        Call SaveAs()
    End Sub

    ''' <summary>
    ''' PF8処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F8_Press()
        If toolbtnDel.Enabled = False Then Return
        ' Mode 2 is set before clickDelete.
        PROC_MODE = 2 'DELETE
        Call clickDelete()
    End Sub

    ''' <summary>
    ''' PF9処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F9_Press()
        ' Cancel does not change PROC_MODE.
        If toolbtnCan.Enabled = False Then Return
        clickCancel()
    End Sub

    ''' <summary>
    ''' PF10処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F10_Press()
        ' Opens the master screen without checking any toolbar button's state.
        clickMaster()
    End Sub

    ''' <summary>
    ''' PF12処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F12_Press()
        ' Closes the form; form closing events still run.
        Me.Close()
    End Sub
#End Region

End Class
