' Validates parsed CSV rows against an input definition held in dsSetXML, splits raw CSV lines
' into fields, and copies accepted rows onto the form. MustItemCheck and AttributeCheck each take
' one row's field array and the caller's row number, and add readable messages to the caller's
' ErrList. The small get* helpers read single settings from INPUT_COLUMN rows, where CSV_NO is a
' 1-based position in the field array, and they supply defaults when a setting is absent.
' setPackInfo reads memCSV: it writes the first row into the grpInput controls and, unless
' AllStockOutFlag is set, adds every row to dsInputPackInfo. dsSetXML must already be loaded
' before any of these run, since every lookup reads its CSV_INFO and INPUT_COLUMN tables.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text

Imports IT2CommonLib.ClsTextFileManager
Imports mdldef01
Imports IT2DBEngine.ClsEngine
Imports IT2DBEngine.ClsConstant
Imports IT2DBEngine.ClsFunctions
Imports IT2ShareInfo.ClsShareInfo
Imports IT2ShareInfo.ClsKeyValue
Imports IT2ShareInfo.ClsCircleUnit
Imports IT2CommonLib.ClsMakeUpDatas
Imports IT2CommonLib.ClsFileManager
Imports IT2CommonLib.ClsFuncFileManager
Imports IT2CommonLib.ClsFuncSeriesDataTbl
Imports IT2CommonLib.ClsFuncDateEdit
Imports IT2DBctl.ClsCommonDBControl
Imports IT2InOutCtl.ClsFormInControl

Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

#Region "入力処理"

    ''' <summary>
    ''' Checks every required field of one CSV row and returns False if any is empty. It reports
    ''' every missing field, not just the first, because the loop never exits early.
    ''' </summary>
    Private Function MustItemCheck(ByRef paraCSVAry() As String, _
                                    ByVal paraDataCount As Integer, _
                                    ByRef ErrList As ArrayList) _
                                    As Boolean
        Dim strBuf As String = String.Empty
        ' The result starts as True and can only be set to False, so one missing field decides the
        ' result even if later fields are filled.
        MustItemCheck = True
        Dim strMessage As String = String.Empty
        Dim intMustItem As Integer = 0
        Dim ary_MustCsvNo As New ArrayList     'CSVNoを格納


        Try
            '入力定義xmlファイルから必須項目のCSVNoを探し、処理を行う。
            ary_MustCsvNo = Me.getMustCsvNo
            ' CSV_NO values are 1-based, so CSV_NO 3 reads paraCSVAry(2). A number beyond the
            ' array's length throws, and the Catch below wraps that error.
            For intMustItem = 0 To ary_MustCsvNo.Count - 1
                'CSVデータは１行単位

                If paraCSVAry(CInt(ary_MustCsvNo(intMustItem)) - 1) = String.Empty Then
                    '必須項目にて項目なしの場合

                    paraCSVAry(CInt(ary_MustCsvNo(intMustItem)) - 1) = "NO_VALUE"
                    ' The empty field has just been overwritten with the marker "NO_VALUE" in the
                    ' caller's array. Any later check over the same array therefore sees a
                    ' non-empty value there instead of an empty string.
                    MustItemCheck = False

                    Dim csvDataRow As DataRow = Nothing
                    ' getMustCsvNo returns only numbers, so the definition row is looked up again
                    ' by CSV_NO to get the item name for the message.
                    Me.getColumnDataRow(csvDataRow, CInt(ary_MustCsvNo(intMustItem)))

                    ' Each message names the row number exactly as the caller passed it in
                    ' paraDataCount. No offset is added here.
                    strMessage = "必須項目エラー" & vbNewLine
                    strMessage = strMessage & Space(5) & "入力データファイル " & paraDataCount.ToString & "行目"
                    strMessage = strMessage & vbNewLine

                    strMessage = strMessage & Space(5) & "入力項目[" & Me.getItemName(csvDataRow) & "]は必須項目です" & vbNewLine
                    strMessage = strMessage & Space(5) & "入力項目[" & Me.getItemName(csvDataRow) & "]を入力してください"

                    '警告メッセージをセット
                    ErrList.Add(strMessage)
                End If
            Next

        Catch ex As Exception
            ' Any failure, including a bad index or a failed definition lookup, is rethrown with
            ' this method's name placed in front of the original message.
            Throw New Exception("必須項目チェック処理にてエラー：[MustItemCheck]" & vbNewLine & ex.Message)
        End Try
    End Function

    '******************************************************************
    '機能：属性チェック処理（入力取込定義情報取得で取得した属性で判断）
    '
    '戻り値：見本）True:OK、False:非許容
    '
    '機能説明：
    '
    '備    考：
    '
    '******************************************************************
    Private Function AttributeCheck(ByRef paraCSVAry() As String, _
                                    ByVal paraDataCount As Integer, _
                                    ByRef ErrList As ArrayList) As Boolean

        ' Checks each defined field of one CSV row against its attribute (1 numeric, 9 date,
        ' anything else text), maximum length, length mode and width type. It returns False at the
        ' first failing field, so ErrList gets at most one message per call.
        Try

            '入力データcsvファイル

            ''--入力定義xmlファイル
            Dim m_intCsvNo As Integer = 0
            ' The attribute and the other settings are overwritten for each definition row. When a
            ' setting is missing, the getters supply defaults: attribute 0, max length 2000,
            ' length mode 0, width type empty.
            Dim m_intAttribute As Integer = 0
            Dim m_intMaxLength As Integer = 0
            Dim m_strCSVdata As String = String.Empty
            Dim clsString As New IT2CommonLib.ClsFuncStringEdit

            '入力文字タイプ ITEM_TEXTTYPE 0：全角　1：半角
            Dim m_strITEM_TEXTTYPE As String = String.Empty

            '文字項目長さ制限 0:制限あり、非0:制限なし
            Dim intLengthLimit As Integer = 0

            Dim column_rows() As DataRow = Nothing
            Dim ErrString As String = String.Empty

            '/***** 属性チェック処理 *****/

            ErrString = "入力値属性エラー" & vbNewLine
            ' The header with the row number is built once. Each error branch appends its detail
            ' lines to it, which is safe only because every branch returns right after adding the
            ' message.
            ErrString = ErrString + Space(5) & "入力データファイル "
            ErrString = ErrString & paraDataCount.ToString & "行目"
            ErrString = ErrString & vbNewLine

            '入力定義xmlファイルから必須項目のCSVNoを探し、処理を行う。
            Me.getColumnDataRowArray(column_rows)

            ' Definition rows come back sorted by CSV_NO, so the reported field is the first
            ' failing one in that order.
            For intCount As Integer = 0 To column_rows.Length - 1

                ' CSV_NO is 1-based here too, so the matching field is at CSV_NO - 1.
                m_intCsvNo = Me.getCSVno(column_rows(intCount))             'CSVNO
                m_intAttribute = Me.getItemAttribute(column_rows(intCount)) '属性
                m_intMaxLength = Me.getItemMaxLength(column_rows(intCount)) '最大長
                m_strITEM_TEXTTYPE = Me.getTextType(column_rows(intCount))  '文字タイプ

                'CSVデータは１行単位
                m_strCSVdata = paraCSVAry(m_intCsvNo - 1)                   'CSVデータ

                ' Length mode as the branches below use it: 0 means the value may be up to the
                ' maximum length, and any other value means it must be exactly the maximum length.
                intLengthLimit = Me.getLengthLimit(column_rows(intCount))   '文字長さ制限

                ' A Nothing field skips every check. Empty strings get past this test, but each
                ' case below checks for them and skips them.
                If IsNothing(m_strCSVdata) = False Then
                    Select Case m_intAttribute
                        ' Numeric field: it must pass IsNumeric, contain only single-byte
                        ' characters, and then fit the digit count.
                        Case 1

                            Dim intCount3 As Integer

                            If m_strCSVdata <> String.Empty Then
                                ' Non-numeric input fails here before the character and digit
                                ' checks are reached.
                                If IsNumeric(m_strCSVdata) = False Then
                                    ErrString = ErrString + Space(5) & "数値項目[" & Me.getItemName(column_rows(intCount)) & "]に数値以外の値が入力されています" & vbNewLine
                                    ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                    ErrString = ErrString + Space(5) & "数値項目[" & Me.getItemName(column_rows(intCount)) & "]は半角数値のみで入力してください"

                                    ErrList.Add(ErrString)

                                    Return False
                                Else
                                    ' Each character is measured in Shift-JIS. Any character that
                                    ' takes more than one byte is rejected, even if IsNumeric
                                    ' accepted the text as a whole.
                                    For intCount3 = 0 To m_strCSVdata.Length - 1
                                        If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(m_strCSVdata.Substring(intCount3, 1)) > 1 Then
                                            ErrString = ErrString + Space(5) & "数値項目[" & Me.getItemName(column_rows(intCount)) & "]に全角の値が入力されています" & vbNewLine
                                            ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                            ErrString = ErrString + Space(5) & "数値項目[" & Me.getItemName(column_rows(intCount)) & "]は半角数値のみで入力してください"

                                            ErrList.Add(ErrString)

                                            Return False
                                        End If
                                    Next

                                    ' The digit count is measured on the normalized number, not on
                                    ' the raw text. For example, "0012.50" becomes 12.5, then
                                    ' "12.5", then "125", which is 3 digits. Leading zeros and
                                    ' trailing fractional zeros are not counted, the decimal point
                                    ' is dropped, and fractions are rounded to 5 places.
                                    m_strCSVdata = Format(CDec(m_strCSVdata), "##############0.#####").Replace(".", "")

                                    ' With length mode 0 and max 5, "125" passes. With a non-zero
                                    ' mode and max 5, the same value fails because it must have
                                    ' exactly 5 digits.
                                    If intLengthLimit = 0 Then
                                        '文字長さ制限なしの場合
                                        If m_strCSVdata.Length > m_intMaxLength Then
                                            ErrString = ErrString + Space(5) & "数値項目[" & Me.getItemName(column_rows(intCount)) & "]が最大入力桁数を超えています。最大" & m_intMaxLength & "桁です。" & vbNewLine
                                            ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                            ErrString = ErrString + Space(5) & m_intMaxLength & "桁以内の半角数値を入力してください"

                                            ErrList.Add(ErrString)

                                            Return False
                                        End If
                                    Else
                                        '文字長さ制限ありの場合
                                        If m_strCSVdata.Length <> m_intMaxLength Then
                                            ErrString = ErrString + Space(5) & "数値項目[" & Me.getItemName(column_rows(intCount)) & "]は" & m_intMaxLength & "桁限定です" & vbNewLine
                                            ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                            ErrString = ErrString + Space(5) & m_intMaxLength & "桁の半角数値を入力してください"

                                            ErrList.Add(ErrString)

                                            Return False
                                        End If
                                    End If

                                End If
                            End If

                        ' Date field: it must be numeric, exactly 8 characters, single-byte, and a
                        ' real calendar date in YYYYMMDD order.
                        Case 9
                            If m_strCSVdata <> String.Empty Then
                                '日付項目

                                If IsNumeric(m_strCSVdata) = False Then
                                    ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]の入力形式が[YYYYMMDD]形式ではありません" & vbNewLine
                                    ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                    ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]は[YYYYMMDD]（半角数値）形式で入力してください"

                                    ErrList.Add(ErrString)

                                    Return False
                                End If

                                Try
                                    ' For example, "20240315" becomes "2024/03/15" for CDate. Any
                                    ' length other than 8 fails before the value is reformatted.
                                    If m_strCSVdata.Length = 8 Then
                                        m_strCSVdata = m_strCSVdata.Substring(0, 4) & "/" & m_strCSVdata.Substring(4, 2) & "/" & m_strCSVdata.Substring(6, 2)
                                    Else
                                        ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]は[YYYYMMDD]形式（8桁）限定です" & vbNewLine
                                        ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                        ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]は半角数値の[YYYYMMDD]形式で入力してください"

                                        ErrList.Add(ErrString)

                                        Return False
                                    End If


                                    Dim intCount4 As Integer

                                    ' This scan runs on the reformatted text, so the inserted
                                    ' slashes are checked as well. They are single-byte and never
                                    ' fail.
                                    For intCount4 = 0 To m_strCSVdata.Length - 1
                                        If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(m_strCSVdata.Substring(intCount4, 1)) > 1 Then
                                            ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]に全角の値が入力されています" & vbNewLine
                                            ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                            ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]は半角数値のみで入力してください"

                                            ErrList.Add(ErrString)

                                            Return False
                                        End If
                                    Next

                                    ' CDate rejects dates that do not exist. For example,
                                    ' "20231301" becomes "2023/13/01" and throws, and the Catch
                                    ' below turns that into a format message.
                                    Dim dtCheck As Date = CDate(m_strCSVdata)
                                Catch ex As Exception
                                    ' Any exception inside the inner Try, not only from CDate, is
                                    ' reported as a YYYYMMDD format error for this field.
                                    ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]の入力形式が[YYYYMMDD]形式ではありません" & vbNewLine
                                    ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                    ErrString = ErrString + Space(5) & "日付項目[" & Me.getItemName(column_rows(intCount)) & "]は[YYYYMMDD]（半角数値）形式で入力してください"

                                    ErrList.Add(ErrString)

                                    Return False
                                End Try
                            End If
                        ' Text rule: this applies to attribute 0 (the default when no attribute is
                        ' set) and to every attribute other than 1 and 9.
                        Case Else

                            If m_strCSVdata <> String.Empty Then
                                Dim intCharCount1 As Integer
                                Dim intCharCount2 As Integer
                                Dim UseWidthName As String = String.Empty


                                ' The width word is used only in messages. For a text type other
                                ' than "0" or "1", it stays empty and no width check runs later.
                                If m_strITEM_TEXTTYPE = "0" Then
                                    UseWidthName = "全角の"
                                ElseIf m_strITEM_TEXTTYPE = "1" Then
                                    UseWidthName = "半角の"
                                End If

                                ' Length is counted in .NET characters, not bytes. So "ＡＢ" is 2
                                ' characters here, even though it takes 4 bytes in Shift-JIS.
                                If intLengthLimit = 0 Then
                                    '文字長さ制限なしの場合
                                    If m_strCSVdata.Length > m_intMaxLength Then
                                        ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]が最大入力文字数を超えています。最大" & m_intMaxLength & "文字です。" & vbNewLine
                                        ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                        ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]は" & m_intMaxLength & "文字以内の" & UseWidthName & "値を入力してください"

                                        ErrList.Add(ErrString)

                                        Return False
                                    End If
                                Else
                                    '文字長さ制限ありの場合
                                    If m_strCSVdata.Length <> m_intMaxLength Then
                                        ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]は" & m_intMaxLength & "文字限定です" & vbNewLine
                                        ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                        ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]は" & m_intMaxLength & "文字の" & UseWidthName & "値を入力してください"

                                        ErrList.Add(ErrString)

                                        Return False
                                    End If
                                End If

                                '全角半角チェック
                                Dim intCharCount As Integer = 0
                                ' The width check runs only after the length check has passed, and
                                ' only when a text type is set.
                                If m_strITEM_TEXTTYPE <> String.Empty Then
                                    If m_strITEM_TEXTTYPE = "0" Then
                                        ' Full-width rule: every character must take two Shift-JIS
                                        ' bytes. "ＡＢ" gives 4 = 4 and passes, while "Aあ" gives 4
                                        ' vs 3 and fails.
                                        intCharCount1 = Len(m_strCSVdata) * 2
                                        intCharCount2 = System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(m_strCSVdata)
                                        If intCharCount1 <> intCharCount2 Then
                                            ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]に半角文字（または半角スペース）が入力されています" & vbNewLine
                                            ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                            ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]は全角文字のみを入力してください"

                                            ErrList.Add(ErrString)

                                            Return False
                                        End If
                                    ElseIf m_strITEM_TEXTTYPE = "1" Then
                                        ' Half-width rule: every character must take one Shift-JIS
                                        ' byte. "AB1" gives 3 = 3 and passes, while "Aあ" gives 2
                                        ' vs 3 and fails.
                                        intCharCount1 = Len(m_strCSVdata)
                                        intCharCount2 = System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(m_strCSVdata)
                                        If intCharCount1 <> intCharCount2 Then
                                            ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]に全角文字（または全角スペース）が入力されています" & vbNewLine
                                            ErrString = ErrString + Space(5) & "入力値：" & "[" & paraCSVAry(m_intCsvNo - 1) & "]" & vbNewLine
                                            ErrString = ErrString + Space(5) & "文字項目[" & Me.getItemName(column_rows(intCount)) & "]は半角文字のみを入力してください"

                                            ErrList.Add(ErrString)

                                            Return False
                                        End If
                                    End If
                                End If


                            End If
                    End Select

                End If

            Next

            '/***** 属性チェック処理 END *****/

            Return True

        Catch ex As Exception
            ' Errors such as a CSV_NO beyond the array, or a non-numeric setting passed to CInt,
            ' end up here and are rethrown with this method's name.
            Throw New Exception("属性チェック処理にてエラー：[AttributeCheck]" & vbNewLine & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Copies the rows held in memCSV onto the screen. Fields from area-0 definitions of the first
    ''' row go into the grpInput controls, and fields from area-1 definitions of every row become
    ''' rows of dsInputPackInfo.Tables(0), unless AllStockOutFlag is True.
    ''' </summary>
    Private Function setPackInfo() As Boolean

        Try
            Dim rowAry() As String = Nothing
            Dim dataRowInputAreaArray() As DataRow = Nothing        '共通（出荷予定データ）
            Dim dataRowInputAreaArray2() As DataRow = Nothing       '共通（パック数データ）
            Dim strCtrlName As String = String.Empty
            Dim intCtrlType As Integer = 0
            Dim intCSVNo As Integer = 0
            Dim csvData As String = String.Empty

            '画面入力クリア
            dsInputPackInfo.Tables(0).Clear()

            ''-共通（出荷予定データ）
            Me.getColumnDataRowArrayByInputAreaType(dataRowInputAreaArray, 0)
            ''-共通（パック情報データ）
            Me.getColumnDataRowArrayByInputAreaType(dataRowInputAreaArray2, 1)

            ' With an empty memCSV, nothing is written except the table clear above, and the
            ' method still returns True.
            For intRowNumber As Integer = 0 To memCSV.Count - 1
                ' Each memCSV item must be a String array. Any other item type makes DirectCast
                ' throw, and that ends up in the Catch.
                rowAry = DirectCast(memCSV(intRowNumber), String())

                '１レコード目のみ、上記データをセット
                If intRowNumber = 0 Then
                    '共通ヘッダ部（出荷予定データ）
                    For intCount As Integer = 0 To dataRowInputAreaArray.Length - 1

                        intCSVNo = Me.getCSVno(dataRowInputAreaArray(intCount))
                        csvData = rowAry(intCSVNo - 1)
                        strCtrlName = Me.getObjectName(dataRowInputAreaArray(intCount))
                        intCtrlType = Me.getObjectType(dataRowInputAreaArray(intCount))

                        ' Control type 0 (also the default when OBJECT_TYPE is missing) is treated
                        ' as a TextBox and 1 as a ComboBox. Any other type is silently skipped.
                        Select Case intCtrlType
                            Case 0
                                ' The control is found by the OBJECT_NAME setting among grpInput's
                                ' direct child controls. If no control has that name, setting Text
                                ' fails and is rethrown as the screen-setting error.
                                CType(grpInput.Controls(strCtrlName), TextBox).Text = csvData
                            Case 1
                                CType(grpInput.Controls(strCtrlName), ComboBox).Text = csvData
                        End Select
                    Next
                End If

                '全出庫の場合 パック数データのセットをSKIP
                If AllStockOutFlag = False Then

                    ''-共通（パック情報データ）
                    Dim dr As DataRow = dsInputPackInfo.Tables(0).NewRow

                    ' One new pack row is built per CSV record. Each area-1 definition fills the
                    ' column whose name equals its OBJECT_NAME, so those names must exist as
                    ' columns in the table.
                    For intCount As Integer = 0 To dataRowInputAreaArray2.Length - 1

                        intCSVNo = Me.getCSVno(dataRowInputAreaArray2(intCount))
                        csvData = rowAry(intCSVNo - 1)
                        strCtrlName = Me.getObjectName(dataRowInputAreaArray2(intCount))
                        intCtrlType = Me.getObjectType(dataRowInputAreaArray2(intCount))
                        dr(strCtrlName) = csvData

                    Next
                    ' The row is added only after all its fields are set. An exception partway
                    ' through leaves earlier rows already added.
                    dsInputPackInfo.Tables(0).Rows.Add(dr)
                End If

            Next

            ' True is the only value returned. Every failure leaves through the exception path.
            Return True

        Catch ex As Exception
            Throw New Exception("画面情報設定処理にてエラー" & vbNewLine & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Splits one CSV line into fields. Quote handling is used only when the line contains a quote
    ''' next to a comma. For example, A,"B,C",D splits into A / "B / C" / D, which are rejoined into
    ''' A, B,C and D. The method returns False when a quoted field is never closed.
    ''' </summary>
    Private Function CSV2StrAry(ByVal strLine As String, ByRef rtnStr() As String) As Boolean
        Try

            Dim strAryBuf As New ArrayList
            Dim strOneToken As String = String.Empty    'カンマ１コ分を取得
            Dim strTokennedOne As String = String.Empty  'トークン済みするデータ格納
            Dim NowTokennedSts As Boolean = False       '現在トークン中かどうかの状態判定（ダブルクオートがあった場合、カンマまでトークンしない）
            Dim AryBuf As New ArrayList
            Dim data_quot As String = """"
            Dim data_comma As String = ","

            ' rtnStr starts as a one-element array, and that is what the caller holds when False
            ' is returned.
            ReDim rtnStr(0)     'Initialも含む

            ' A match at index 0 does not count, so only a quote-comma pair found after the first
            ' character switches on quote handling.
            If strLine.IndexOf(data_quot & data_comma) > 0 Or _
                strLine.IndexOf(data_comma & data_quot) > 0 Then    'ダブルクオートとカンマの複合状態、該当行があった場合はダブルクオート付き行として扱う

                ' The split ignores quotes, so commas inside quoted fields also split the text.
                ' The loop below glues those pieces back together.
                strAryBuf.AddRange(strLine.Split(CType(",", Char)))

                If strAryBuf.Count = 0 Then Return False

                For i As Integer = 0 To strAryBuf.Count - 1             'カンマトークンの数だけ、ダブルクオート処理を行う
                    strOneToken = strAryBuf(i)
                    ' While a quoted field is open, each piece is appended with the comma the
                    ' split removed. The field ends at a piece whose last character is a quote.
                    If NowTokennedSts Then

                        ' The closing quote is dropped: with "B already held, the piece C" gives
                        ' B,C.
                        If Microsoft.VisualBasic.Right(strOneToken, 1) = data_quot Then
                            'トークナイズ処理済みの文字列末尾がダブルクオートだった場合、終端に来たことになるので、それまで格納済みのデータをセット
                            strTokennedOne = strTokennedOne & data_comma & Mid(strOneToken, 1, strOneToken.Length - 1)
                            NowTokennedSts = False
                            AryBuf.Add(strTokennedOne)
                        Else
                            'ダブルクオート処理中で終了文字列ではなかった場合、単に格納処理
                            strTokennedOne = strTokennedOne & data_comma & strOneToken
                        End If
                    Else

                        ' A piece starting with a quote loses that quote. If the rest also ends
                        ' with a quote, it is a whole field; otherwise a quoted field is now open.
                        If Microsoft.VisualBasic.Left(strOneToken, 1) = data_quot Then
                            strTokennedOne = Mid(strOneToken, 2)
                            If Microsoft.VisualBasic.Right(strTokennedOne, 1) = data_quot Then

                                'トークナイズ文字列でダブルクオートが始まりダブルクオートで終わっている場合、前後のクオートを取り除き、配列に１レコード格納
                                If strTokennedOne.Length = 1 Then
                                    ' The piece "" (two quotes) leaves a single quote after the
                                    ' first one is dropped, and that becomes an empty field.
                                    strTokennedOne = ""
                                Else
                                    strTokennedOne = Microsoft.VisualBasic.Left(strTokennedOne, strTokennedOne.Length - 1)
                                End If
                                AryBuf.Add(strTokennedOne)
                            Else

                                'トークナイズ文字列でダブルクオートが始まりダブルクオートで終わっていない場合、行跨ぎ処理扱いにする
                                NowTokennedSts = True
                            End If
                        Else

                            'ダブルクオートが先頭についていない行は、通常のトークナイズ処理扱いとする
                            AryBuf.Add(strOneToken)
                        End If
                    End If
                Next

                ' A quoted field still open after the last piece means the closing quote is
                ' missing, so the line is rejected.
                If NowTokennedSts Then

                    'トークナイズ処理後、行跨ぎフラグが立ったままだった場合、明細行クオートフォーマットエラーにつき、強制終了
                    Return False
                End If
                'トークンが取れたデータをString配列に変換
                rtnStr = DirectCast(AryBuf.ToArray(strTokennedOne.GetType), String())

            Else
                ' Lines without a quote-comma pair are split on commas only. Any quotes in them
                ' stay in the field text.
                rtnStr = strLine.Split(CChar(data_comma))
            End If

            Return True
        Catch ex As Exception
            ' The original exception is rethrown without the extra wrapper text the other methods
            ' add.
            Throw (ex)
        End Try

    End Function

#Region "XML関連"

    '******************************************************************
    '機能：入力項目定義ファイルから必要な情報を取得する関数一覧
    '
    '戻り値：：
    '
    '機能説明：
    '
    '備    考：
    '
    '******************************************************************

#Region "共通情報取得"

    '入力定義ファイル情報取得：取込情報´
    Private Function getCsvInfoLength() As Integer
        Dim strBuf As String = String.Empty
        Try
            strBuf = "CSV_LENGTH"
            ' Reads CSV_LENGTH from the first row of CSV_INFO as text and then converts it to an
            ' integer. A missing table, row or column, or a non-numeric value, throws and is
            ' wrapped.
            Return CInt(CStr(Me.dsSetXML.Tables("CSV_INFO").Rows(0)(strBuf)))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：CSV_LENGTH" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：必須項目のCSVNoを取得
    Private Function getMustCsvNo() As ArrayList

        Dim ary_MustCsvNo As New ArrayList
        Dim column_rows() As DataRow = Nothing

        Try
            ' Required fields are rows with ITEM_MUST '1' and INPUT_TYPE '0', compared as text. No
            ' sort order is given.
            column_rows = dsSetXML.Tables("INPUT_COLUMN").Select("ITEM_MUST = '1' AND INPUT_TYPE = '0'")

            If IsNothing(column_rows) Then Return Nothing

            'CSV_NOをArrayListに追加
            For intCount As Integer = 0 To column_rows.Length - 1
                ' Only the numbers are kept, converted to integers, for MustItemCheck to use as
                ' 1-based indexes.
                ary_MustCsvNo.Add(CInt(column_rows(intCount)("CSV_NO")))
            Next

            Return ary_MustCsvNo

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：ITEM_MUST" & vbNewLine & ex.Message)
        End Try
    End Function


    '入力定義ファイル情報取得：DB連携設定情報
    Private Function getColumnDataRow(ByRef paraDr As DataRow, ByVal intCSVNo As Integer) As Boolean

        Try
            Dim listKeyFill As New ArrayList

            Dim lstColumn() As DataRow = Nothing

            ' The number is padded to three digits, so 7 is searched as '007'. This finds a row
            ' only when CSV_NO is stored in that padded text form.
            lstColumn = dsSetXML.Tables("INPUT_COLUMN").Select _
                    ("CSV_NO='" & Format(intCSVNo, "000").ToString & "'")

            If IsNothing(lstColumn) Then
                Throw New Exception("CSV_NO関連取得失敗")
            End If

            ' When no row matches, False is returned and paraDr keeps whatever the caller passed
            ' in.
            If lstColumn.Length = 0 Then Return False

            ' If several rows share the number, the first match is used.
            paraDr = lstColumn(0)

            Return True

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：CSV_NO" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：CSVNo
    Private Function getCSVno(ByRef paraDr As DataRow) As Integer
        Dim strBuf As String = String.Empty

        Try
            strBuf = "CSV_NO"

            ' CInt turns a stored value such as "007" into 7. Callers subtract 1 to index the
            ' field array.
            Return CInt(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：CSV_NO" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：項目名
    Private Function getItemName(ByRef paraDr As DataRow) As String
        Dim strBuf As String = String.Empty

        Try
            strBuf = "ITEM_NAME"

            ' CStr fails on a DBNull name. That failure is wrapped as a settings-read error.
            Return CStr(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：ITEM_NAME" & vbNewLine & ex.Message)
        End Try
    End Function

#Region "【複数行】共通項目関連"

    '入力定義ファイル情報取得：DB連携設定情報(複数行用)
    Private Function getColumnDataRowArray(ByRef paraDr As DataRow()) As Boolean

        Try

            ' An empty filter selects every definition row, sorted by CSV_NO. An empty table gives
            ' an empty array and still returns True.
            paraDr = dsSetXML.Tables("INPUT_COLUMN").Select("", "CSV_NO")

            'データがある場合、trueを返す為datarow配列の数チェック不要

            Return True

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：DB_MAPPING_INFO_DATAROWARRAY" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：属性
    Private Function getItemAttribute(ByRef paraDr As DataRow) As Integer
        Dim strBuf As String = String.Empty

        Try
            strBuf = "ITEM_ATTRIBUTE"

            ' Any missing, DBNull or empty attribute gives 0, which AttributeCheck handles with
            ' its text rule.
            If paraDr.Table.Columns.Contains(strBuf) = False Then Return 0

            If IsDBNull(paraDr(strBuf)) Then Return 0

            If paraDr(strBuf) = String.Empty Then Return 0

            Return CInt(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：ITEM_ATTRIBUTE" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：最大長
    Private Function getItemMaxLength(ByRef paraDr As DataRow) As Integer
        Dim strBuf As String = String.Empty

        Try
            strBuf = "ITEM_MAX_LENGTH"

            ' Without a usable ITEM_MAX_LENGTH, the limit defaults to 2000 characters or digits.
            If paraDr.Table.Columns.Contains(strBuf) = False Then Return 2000

            If IsDBNull(paraDr(strBuf)) Then Return 2000

            If paraDr(strBuf) = String.Empty Then Return 2000

            Return CInt(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：ITEM_ATTRIBUTE" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：文字タイプ(全角か半角か)
    Private Function getTextType(ByRef paraDr As DataRow) As String
        Dim strBuf As String = String.Empty

        Try
            strBuf = "TEXT_TYPE"

            ' Any missing, DBNull or empty text type gives "", which turns off the full-width and
            ' half-width check in AttributeCheck.
            If paraDr.Table.Columns.Contains(strBuf) = False Then Return ""

            If IsDBNull(paraDr(strBuf)) Then Return ""

            If paraDr(strBuf) = String.Empty Then Return ""

            Return CStr(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：TEXT_TYPE" & vbNewLine & ex.Message)
        End Try
    End Function

    '入力定義ファイル情報取得：DB連携設定情報(項目関連複数行用)
    '項目エリア区分 (INPUT_AREA)　　0:出荷予定取込データエリア　1:パック情報取込データエリアを検索する
    Private Function getColumnDataRowArrayByInputAreaType(ByRef paraDr As DataRow(), _
                                              ByVal inputAreaType As Integer) As Boolean

        Try

            ' The area number is compared as text, and rows are sorted by CSV_NO. setPackInfo uses
            ' area 0 for screen controls and area 1 for pack rows.
            paraDr = dsSetXML.Tables("INPUT_COLUMN").Select("INPUT_AREA = '" & CStr(inputAreaType) & "'" _
                                    , "CSV_NO")

            Return True

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：getColumnDataRowArrayByInputAreaType" & vbNewLine & ex.Message)
        End Try
    End Function

    'オブジェクト名取得 (OBJECT_NAME)
    Private Function getObjectName(ByRef paraDr As DataRow) As String
        Dim strBuf As String = String.Empty

        Try
            strBuf = "OBJECT_NAME"

            ' Any missing, DBNull or empty object name gives "". setPackInfo then finds no control
            ' or column under that name.
            If paraDr.Table.Columns.Contains(strBuf) = False Then Return ""

            If IsDBNull(paraDr(strBuf)) Then Return ""

            If paraDr(strBuf) = String.Empty Then Return ""

            Return CStr(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：OBJECT_NAME" & vbNewLine & ex.Message)
        End Try
    End Function

    'コントロールのタイプ取得 (OBJECT_TYPE)
    Private Function getObjectType(ByRef paraDr As DataRow) As Integer
        Dim strBuf As String = String.Empty

        Try
            strBuf = "OBJECT_TYPE"

            ' Any missing, DBNull or empty object type gives 0, so setPackInfo treats the control
            ' as a TextBox.
            If paraDr.Table.Columns.Contains(strBuf) = False Then Return 0

            If IsDBNull(paraDr(strBuf)) Then Return 0

            If paraDr(strBuf) = String.Empty Then Return 0

            Return CInt(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：OBJECT_TYPE" & vbNewLine & ex.Message)
        End Try
    End Function

    '文字長さ制限取得(LENGTH_LIMIT)
    Private Function getLengthLimit(ByRef paraDr As DataRow) As Integer
        Dim strBuf As String = String.Empty

        Try
            strBuf = "LENGTH_LIMIT"

            ' Any missing, DBNull or empty setting gives 0, which AttributeCheck treats as a
            ' maximum length rather than an exact length.
            If paraDr.Table.Columns.Contains(strBuf) = False Then Return 0

            If IsDBNull(paraDr(strBuf)) Then Return 0

            If paraDr(strBuf) = String.Empty Then Return 0

            Return CInt(paraDr(strBuf))

        Catch ex As Exception
            Throw New Exception("入力定義ファイル情報取得失敗：LENGTH_LIMIT" & vbNewLine & ex.Message)
        End Try
    End Function


#End Region

#End Region

#End Region

#End Region

End Class
