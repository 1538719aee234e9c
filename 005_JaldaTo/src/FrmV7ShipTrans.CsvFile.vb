' Builds the outbound send files for this shipment-transmission form from data sets shared across
' the partial class. It runs one of four flows, chosen by the first true flag among usePick,
' usePack and usePickPack, with the plain shipment flow as the fallback. Each flow fills OutDs
' (and, for packing, OutPackingDs) through the getOutData methods and stops on a failed or empty
' extraction. It then hands the data sets and a path under info.DIR_WK to a writer chosen by
' info.JXCLIENT_APP, info.CHAIN_MODE and sometimes info.CHAIN_CODE, and registers the result
' through the history object with SendRecordCount as the count. The fallback flow first runs
' per-CHAIN_MODE row checks that stop at the first bad row, and the function returns True only
' when a flow finishes.
Option Strict Off
Option Explicit On

Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.clsCommon.ORDER_INSERT
Imports IT2CommonLib.clsCommon.GYOUSYU
Imports IT2CommonLib
Imports IT2DBEngine.ClsDBEngine
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    'CSV作成処理
    Private Function CreateCSVFile() As Boolean

        ' Every failure path sets the result to False and leaves through Exit Function. So the
        ' cleanup at the end, which clears both data sets and forces a collection, runs only on
        ' the success path. Exceptions are caught below and rethrown unchanged, so the caller sees
        ' them with their original stack and no message box is shown for them here.
        Try
            ' The history object comes from info.HISTORY_OBJECT and is cast to clsRegistHistory.
            ' If it holds another type, CType raises InvalidCastException, which the Catch
            ' rethrows before any extraction or file write takes place.
            Dim history As IT2History.clsRegistHistory = CType(info.HISTORY_OBJECT, IT2History.clsRegistHistory)

            ' The branches are tested in order, so when several mode flags are set only the first
            ' true one runs: usePick wins over usePack, which wins over usePickPack. With none of
            ' them set, the plain shipment flow in the final Else runs.
            If usePick Then
                '出荷伝票送信ファイル作成
                If useShip Then
                    ' In the pick flow the shipment data is read first, with the ship SQL id and
                    ' ship table. This is the only getOutData call in the method whose third
                    ' argument is 1; every other call passes 0. OutDs.Tables(0) is read right
                    ' after, so getOutData must leave a table there whenever it returns True.
                    If getOutData(c_DATA_OUT_SHIP_SQL_ID, c_DATA_OUT_SHIP_TABLE, 1) = False Then
                        ' A failed extraction shows a message naming the step and returns False
                        ' before anything is logged to history. Every extraction and writer call
                        ' in this method follows the same pattern.
                        MsgBox("出荷伝票送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        CreateCSVFile = False
                        Exit Function
                    End If

                    ' An empty shipment result is not an error in this flow. It logs a no-data
                    ' entry for DATA_TYPE_SHIP and carries on to the pick data, unlike the empty
                    ' pick check further down, which ends the run.
                    If OutDs.Tables(0).Rows.Count > 0 Then
                        ' Only JXCLIENT_APP 0 has a writer here. For any other value no file is
                        ' written, and the flow goes straight on to register the history entry
                        ' with the shipment file path.
                        Select Case info.JXCLIENT_APP
                            Case 0
                                ' CHAIN_MODE 17001 has its own shipment writer, and every other
                                ' mode uses the general OutputDS2CSV_Shipment. Both write to
                                ' OutFileShipmentName under info.DIR_WK.
                                Select Case info.CHAIN_MODE
                                    Case 17001
                                        If OutputDS2CSV_Shipment_7andi(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                            MsgBox("出荷伝票送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                            CreateCSVFile = False
                                            Exit Function
                                        End If
                                    Case Else
                                        If OutputDS2CSV_Shipment(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                            MsgBox("出荷伝票送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                            CreateCSVFile = False
                                            Exit Function
                                        End If
                                End Select
                        End Select
                        '出荷CSV履歴を登録する
                        history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_SHIP, SendRecordCount, info.DIR_WK & OutFileShipmentName, "正常：送信ファイル出力", 0)
                    Else
                        ' The no-data entry records a count of 0 and an empty path. The success
                        ' entry above records SendRecordCount and the full file path instead.
                        history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_SHIP, 0, "", "正常：送信用データなし", 0)
                    End If
                End If

                ' Blocks the calling thread for one second between the shipment step and the pick
                ' extraction. It runs even when useShip is False.
                System.Threading.Thread.Sleep(1000)

                '集計表出荷送信ファイル作成
                If getOutData(c_DATA_OUT_SQL_ID, c_DATA_OUT_TABLE, 0) = False Then
                    MsgBox("集計表出荷送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' From here OutDs.Tables(0) is read as the pick data from the second extraction,
                ' not the shipment rows. An empty pick result ends the whole run with False, after
                ' logging DATA_TYPE_PICK with no data, even when a shipment file has just been
                ' written above.
                If OutDs.Tables(0).Rows.Count = 0 Then
                    ' This False means there is nothing to send rather than a failure. The return
                    ' value alone does not tell the two apart; the information icon is the only
                    ' difference the user sees.
                    MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PICK, 0, "", "正常：送信用データなし", 0)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' The pick file has a single writer, OutputDS2CSV_PickShip, and it runs only when
                ' JXCLIENT_APP is 0.
                Select Case info.JXCLIENT_APP
                    Case 0
                        If OutputDS2CSV_PickShip(OutDs, info.DIR_WK & OutFilePickShipName) = False Then
                            MsgBox("集計表出荷送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                            CreateCSVFile = False
                            Exit Function
                        End If
                End Select
                ' The pick history entry is registered for any JXCLIENT_APP value. The count
                ' logged is whatever SendRecordCount holds once the writer step has run.
                history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PICK, SendRecordCount, info.DIR_WK & OutFilePickShipName, "正常：送信ファイル出力", 0)

            ElseIf usePack Then
                ' In the pack flow OutDs holds the lines read with the general SQL id and table.
                ' The same rows feed both the shipment file and, later, the packing writers
                ' together with OutPackingDs.
                If getOutData(c_DATA_OUT_SQL_ID, c_DATA_OUT_TABLE, 0) = False Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' An empty line set ends the run before any file is written. It is logged as
                ' DATA_TYPE_PACK, even though the shipment step was never reached.
                If OutDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PACK, 0, "", "正常：送信用データなし", 0)
                    CreateCSVFile = False
                    Exit Function
                End If

                '出荷伝票送信ファイル出力
                If useShip Then
                    ' Same writer choice as in the pick flow: CHAIN_MODE 17001 gets its own
                    ' shipment writer, and every other mode uses the general one.
                    Select Case info.JXCLIENT_APP
                        Case 0
                            Select Case info.CHAIN_MODE
                                Case 17001
                                    If OutputDS2CSV_Shipment_7andi(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                        MsgBox("出荷伝票送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                Case Else
                                    If OutputDS2CSV_Shipment(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                        MsgBox("出荷伝票送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                            End Select
                        ' JXCLIENT_APP 1 matches this empty case. So, like any unlisted value, it
                        ' writes no shipment file, and the history line below still runs.
                        Case 1
                    End Select
                    ' The shipment history entry is registered only when useShip is set. It
                    ' records the shipment file path and SendRecordCount.
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_SHIP, SendRecordCount, info.DIR_WK & OutFileShipmentName, "正常：送信ファイル出力", 0)
                End If

                ' A second one-second pause in this flow, between the shipment step and the
                ' packing extraction. It runs whether or not useShip is set.
                System.Threading.Thread.Sleep(1000)

                '梱包データ取得
                If getOutData_Packing(OutPackingDs) = False Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' getOutData_Packing receives OutPackingDs, and Tables(0) is read right after, so
                ' the call must leave the data set filled when it returns True. No packing rows
                ' ends the run with False and a DATA_TYPE_PACK no-data entry, even when a shipment
                ' file has already been written above.
                If OutPackingDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PACK, 0, "", "正常：送信用データなし", 0)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' The packing writers take both OutDs (the lines) and OutPackingDs (the packing
                ' rows). Within JXCLIENT_APP 0 the writer depends on CHAIN_MODE, and for 17001
                ' also on CHAIN_CODE.
                Select Case info.JXCLIENT_APP
                    Case 0
                        Select Case info.CHAIN_MODE
                            Case 17001
                                ' For CHAIN_MODE 17001, CHAIN_CODE 7000000000002 has a dedicated
                                ' packing writer. Code 7000000000003 and every other code both go
                                ' to OutputDS2CSV_Packing_YB, so the ElseIf and Else branches call
                                ' the same method.
                                If info.CHAIN_CODE = "7000000000002" Then
                                    If OutputDS2CSV_Packing_YorkMart(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                ElseIf info.CHAIN_CODE = "7000000000003" Then
                                    If OutputDS2CSV_Packing_YB(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                Else
                                    If OutputDS2CSV_Packing_YB(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                End If
                            ' CHAIN_MODE 14003 and 20001 each have their own packing writer. Any
                            ' other mode falls back to OutputDS2CSV_Packing.
                            Case 14003
                                If OutputDS2CSV_Packing_Galrovik(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            Case 20001
                                If OutputDS2CSV_Packing_Torleren(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            Case Else
                                If OutputDS2CSV_Packing(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                        End Select
                End Select
                ' Logged as DATA_TYPE_PACK with the packing file path and SendRecordCount. This
                ' line is reached for any JXCLIENT_APP value.
                history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PACK, SendRecordCount, info.DIR_WK & OutFilePackingName, "正常：送信ファイル出力", 0)

            ElseIf usePickPack Then
                ' The pick-and-pack flow uses the same SQL id as the other flows but reads from
                ' c_PICK_DATA_OUT_TABLE instead of the general table. This flow produces no
                ' separate shipment file.
                If getOutData(c_DATA_OUT_SQL_ID, c_PICK_DATA_OUT_TABLE, 0) = False Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' Both empty checks in this flow log DATA_TYPE_PACK with no data and return False.
                If OutDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PACK, 0, "", "正常：送信用データなし", 0)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' One-second pause between the line extraction and the packing extraction.
                System.Threading.Thread.Sleep(1000)

                ' Uses the pick-and-pack variant of the packing query. As in the pack flow,
                ' OutPackingDs.Tables(0) must exist when this returns True.
                If getOutData_PackingForPickPack(OutPackingDs) = False Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    CreateCSVFile = False
                    Exit Function
                End If

                If OutPackingDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PACK, 0, "", "正常：送信用データなし", 0)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' A single writer produces the combined file, and only for JXCLIENT_APP 0. It
                ' receives both data sets and writes to OutFilePackingName.
                Select Case info.JXCLIENT_APP
                    Case 0
                        If OutputDS2CSV_ALVOFEN(OutDs, OutPackingDs, info.DIR_WK & OutFilePackingName) = False Then
                            MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                            CreateCSVFile = False
                            Exit Function
                        End If
                End Select
                ' Logged as DATA_TYPE_PACK under the packing file name, with SendRecordCount as
                ' the count.
                history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_PACK, SendRecordCount, info.DIR_WK & OutFilePackingName, "正常：送信ファイル出力", 0)

            Else
                ' Only this branch runs the per-partner checks below. The first failing row stops
                ' the run, so no file is written and no history is recorded for a validation
                ' failure. CHAIN_MODE 22001 reads the lines with their 荷姿 rows (one row each) for its D records.
                If getOutData(If(info.CHAIN_MODE = 22001, c_DATA_OUT_PACK_STYLE_SQL_ID, c_DATA_OUT_SQL_ID), c_DATA_OUT_TABLE, 0) = False Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' Nothing to send is logged as DATA_TYPE_SHIP, the same type this flow records on
                ' success. The run then returns False before any per-partner check runs.
                If OutDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                    history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_SHIP, 0, "", "正常：送信用データなし", 0)
                    CreateCSVFile = False
                    Exit Function
                End If

                ' For CHAIN_MODE 14003, GalrovikShipDataCheck runs before every other check. A
                ' True result ends the run with False, and this method shows no message of its own
                ' for it.
                If info.CHAIN_MODE = 14003 AndAlso GalrovikShipDataCheck() Then
                    CreateCSVFile = False
                    Exit Function
                End If

                'センター納品書番号が10桁ない場合エラー
                'センター納品書番号の値は、EDIヘルプデスクに問い合わせるよう説明を出す
                If info.CHAIN_MODE = 20001 Then
                    ' Every row's OL_DELV_SHIP_NUMBER must be exactly 10 characters. ToString on a
                    ' DBNull gives an empty string, so a missing value (length 0) fails, just as
                    ' "123456789" (9) or an 11-character value does. The first bad row shows the
                    ' message and ends the run.
                    For Each tempRow As DataRow In OutDs.Tables(0).Rows
                        If tempRow.Item("OL_DELV_SHIP_NUMBER").ToString.Length <> 10 Then
                            MsgBox("[センター納品書番号]が10桁以下のデータが含まれています。" & ControlChars.CrLf & _
                                   "対象データを出荷確定画面から確定解除し、[センター納品書番号]を" & ControlChars.CrLf & _
                                   "10桁に訂正した出荷確定データファイルでファイル入力を行ってください。" & ControlChars.CrLf & _
                                   "センター納品書番号に入力する値については" & ControlChars.CrLf & _
                                   "サンプル情報サービス　EDIヘルプデスクまでお問い合わせください。" & ControlChars.CrLf & _
                                   "※連絡先については、かんたんセットアップガイドの最終ページをご確認ください。", MsgBoxStyle.Exclamation, "センター納品書番号チェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                    Next
                End If

                ' For CHAIN_MODE 22001, each row goes through five code-length checks and then a
                ' negative-value check on eleven amount and quantity columns. The first failure
                ' shows a message naming the trade number (and line number where relevant) and
                ' ends the run without writing a file.
                If info.CHAIN_MODE = 22001 Then

                    '取引先依頼によりチェック追加 Coop BMS Ver1.0

                    '2012/03/21 以下の項目にマイナス値が入っていないか検証する
                    Dim clsDataCheck As New ClsFuncDataSet
                    ' These five strings are declared once and overwritten on each row. What each
                    ' one holds is set by the column read into it below, not by its name; for
                    ' example, makerKanaName holds OL_FINL_DELV_GLN.
                    Dim retBaraCd As String = String.Empty                     '基本JANコード（バラコード）
                    Dim shipNum As String = String.Empty                       '最終納品先コード
                    Dim defaultMaker As String = String.Empty                  '直接納品先コード
                    Dim makerKanaName As String = String.Empty                 '最終納品先GLN
                    Dim retJanCd As String = String.Empty                      '直接納品先GLN

                    For Each tempRow As DataRow In OutDs.Tables(0).Rows

                        ' Each value is turned into a string through DB2String, and the checks
                        ' below compare string lengths. Any padding or extra characters stored in
                        ' a code therefore count towards its length.
                        retBaraCd = clsDataCheck.DB2String(tempRow.Item("OD_GTIN"))   '基本JANコード（バラコード）
                        shipNum = clsDataCheck.DB2String(tempRow.Item("OL_FINL_DELV_CD"))       '最終納品先コード
                        defaultMaker = clsDataCheck.DB2String(tempRow.Item("OL_DIRCT_DELV_CD")) '直接納品先コード
                        makerKanaName = clsDataCheck.DB2String(tempRow.Item("OL_FINL_DELV_GLN")) '最終納品先GLN
                        retJanCd = clsDataCheck.DB2String(tempRow.Item("OL_DIRCT_DELV_GLN"))    '直接納品先GLN
                        '基本JANコード
                        '基本JANコードに[0]または14桁以外のコードが設定されている場合はエラー
                        If retBaraCd.Length <> 14 AndAlso retBaraCd.Equals("0") = False Then
                            ' A GTIN passes only at 14 characters or as exactly "0". A
                            ' 13-character code fails, and so does an empty one, since length 0 is
                            ' neither 14 nor equal to "0".
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_ADD_TRADE_NUMBER")) & "]、明細番号[" & clsDataCheck.DB2String(tempRow.Item("OD_ADD_LINE_NO")) & "]の基本JANコードに[0]または14桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                        "基本JANコードには[0]または14桁のコードを設定してください。", MsgBoxStyle.Exclamation, "基本JANコードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                        '最終納品先コードに8桁以外のコードが設定されている場合はエラー
                        If shipNum.Length <> 8 Then
                            ' The final delivery code must be exactly 8 characters, with no
                            ' exception for empty or "0", so an empty value fails here.
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_ADD_TRADE_NUMBER")) & "]の最終納品先コードに8桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                        "最終納品先コードには8桁のコードを設定してください。", MsgBoxStyle.Exclamation, "最終納品先コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        '直接納品先コードがブランクでない場合、
                        '直接納品先コードに8桁以外のコードが設定されている場合はエラー
                        If Not defaultMaker.Equals(String.Empty) AndAlso defaultMaker.Length <> 8 Then
                            ' The direct delivery code may be left empty. When it is set, it must
                            ' be 8 characters, so "1234567" (7) fails while "" passes.
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_ADD_TRADE_NUMBER")) & "]の直接納品先コードに8桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                    "直接納品先コードには8桁のコードを設定してください。", MsgBoxStyle.Exclamation, "直接納品先コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        '最終納品先GLNに[0]または13桁以外のコードが設定されている場合はエラー
                        If makerKanaName.Length <> 13 AndAlso makerKanaName.Equals("0") = False Then
                            ' The final delivery GLN passes only at 13 characters or as "0".
                            ' Unlike the direct GLN below, an empty value fails.
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_ADD_TRADE_NUMBER")) & "]の最終納品先GLNに[0]または13桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                        "最終納品先GLNには[0]または13桁のコードを設定してください。", MsgBoxStyle.Exclamation, "最終納品先GLNチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                        '直接納品先GLNに[0]または13桁以外のコードが設定されている場合はエラー
                        If Not retJanCd.Equals(String.Empty) AndAlso retJanCd.Length <> 13 AndAlso retJanCd.Equals("0") = False Then
                            ' The direct delivery GLN passes when empty, when exactly "0", or at
                            ' 13 characters. A 14-character value such as "12345678901234" fails.
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_ADD_TRADE_NUMBER")) & "]の直接納品先GLNに[0]または13桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                        "直接納品先GLNには[0]または13桁のコードを設定してください。", MsgBoxStyle.Exclamation, "直接納品先GLNチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        ' amountStr and tokenStr are parallel arrays: index i pairs a column with
                        ' the label shown in the message, so both must keep the same length and
                        ' order when a column is added. Both are rebuilt for each row inside the
                        ' loop.
                        Dim amountStr() As String = {"OD_PACK_QUANT", "OD_SHIP_ORIGNL_PRICE", "OD_SHIP_AMOUNT_ORIGNL_PRICE", _
                                                     "OD_SHIP_SELL_PRICE", "OD_SHIP_AMOUNT_SELL_PRICE", "OD_ORDER_QUANT", _
                                                     "OD_ORDER_UNIT", "OD_ORDER_UNIT_QUANT", "OD_SHIP_QUANT", _
                                                     "OD_SHIP_UNIT_QUANT", "OD_STOCKOUT_QUANT"}
                        Dim tokenStr() As String = {"バンドル数", "日生協原単価", "日生協原価金額", _
                                                    "売単価", "売価金額", "発注数量", _
                                                    "発注単位", "発注単位数", "出荷数量", _
                                                    "出荷単位数", "欠品数量"}
                        ' With 11 entries, UBound is 10 and the loop visits indexes 0 to 10. A
                        ' value below zero from GetDecimalItem ends the run and names the label at
                        ' the same index; zero and positive values pass.
                        For i As Integer = 0 To UBound(amountStr)
                            '金額系と数量の項目にマイナス値が入っている場合はエラーとする
                            If GetDecimalItem(tempRow.Item(amountStr(i)), 0) < 0 Then
                                MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_ADD_TRADE_NUMBER")) & "]、明細番号[" & clsDataCheck.DB2String(tempRow.Item("OD_ADD_LINE_NO")) & "]の" & tokenStr(i) & "にマイナス値が設定されているため、送信できません。", MsgBoxStyle.Exclamation, tokenStr(i) & "チェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Next

                    Next

                End If

                ' For CHAIN_MODE 25001, the department code from OL_MAJOR_CATEG is checked on
                ' every row before any of the tax checks further down run. A True result from
                ' HalfSpaceCheck is treated as a half-width space being present.
                If info.CHAIN_MODE = 25001 Then

                    '取引先依頼によりチェック追加 ア－クランドBMS Ver1.0
                    '部門コードに半角スペースが設定されている場合はエラー
                    '部門コードに4桁以外の値が設定されている場合はエラー
                    Dim clsDataCheck As New ClsFuncDataSet

                    For Each tempRow As DataRow In OutDs.Tables(0).Rows

                        Dim bumonKey As String = clsDataCheck.DB2String(tempRow.Item("OL_MAJOR_CATEG"))
                        ' The space check runs before the length check, so "12 4" is reported as
                        ' containing a space while "123" is reported as not having 4 characters.
                        ' Only a 4-character value with no space passes.
                        If HalfSpaceCheck(bumonKey) Then
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_TRADE_NUMBER")) & "]の[部門コード]（商品分類（大））に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                        "部門コードに設定されている半角スペースを削除し4桁の値を設定してください。", MsgBoxStyle.Exclamation, "部門コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        ElseIf bumonKey.Length <> 4 Then
                            MsgBox("伝票番号[" & clsDataCheck.DB2String(tempRow.Item("OL_TRADE_NUMBER")) & "]の[部門コード]（商品分類（大））に4桁以外の値が設定されているため送信できません。" & ControlChars.CrLf & _
                                        "部門コードには4桁の値を設定してください。", MsgBoxStyle.Exclamation, "部門コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                    Next

                End If

                '取引先依頼によりチェック追加 G-FORCE Ver1.0
                If info.CHAIN_MODE = 27001 Then

                    '①伝票番号
                    '   ・8桁以外の値が設定されている場合はエラー
                    '   ・"半角スペース"が設定されている場合はエラー
                    '②行No
                    '   ・2桁以外の値が設定されている場合はエラー
                    '   ・"半角スペース"が設定されている場合はエラー
                    '③クラスコード
                    '   ・3桁以外の値が設定されている場合はエラー
                    '   ・"半角スペース"が設定されている場合はエラー
                    '④品番
                    '   ・7桁以上の値が設定されている場合はエラー
                    '   ・"半角スペース"が設定されている場合はエラー
                    '⑤JANコード
                    '   ・0または14桁以外の値が設定されている場合はエラー
                    '   ・"半角スペース"が設定されている場合はエラー
                    '⑥色コード
                    '   ・2桁以外の値が設定されている場合はエラー
                    '   ・"半角スペース"が設定されている場合はエラー
                    '⑦サイズコード
                    '   ・4桁以上の値が設定されている場合はエラー
                    Dim clsDataCheck As New ClsFuncDataSet
                    ' These variables are reused across rows, and their names do not match their
                    ' columns: retJANCd holds the final delivery code and retOrderUnit holds the
                    ' buyer code. Go by the assignments in the loop.
                    Dim retTradeNum As String = String.Empty
                    Dim retLineNumber As String = String.Empty
                    Dim retItemCode As String = String.Empty
                    Dim retJANGcd As String = String.Empty
                    Dim retOrderUnit As String = String.Empty
                    Dim retJANCd As String = String.Empty
                    Dim retClassCd As String = String.Empty
                    Dim retColorCode As String = String.Empty
                    Dim retSizeCode As String = String.Empty
                    ' For CHAIN_MODE 27001, the fields are checked in this order: trade number,
                    ' buyer code, store code, line number, class code, item code, GTIN, color
                    ' code, size code, then negative amounts. The buyer and store codes sit
                    ' between the trade and line numbers, which differs from the numbered list
                    ' above. The first failure ends the run.
                    For Each tempRow As DataRow In OutDs.Tables(0).Rows
                        retTradeNum = clsDataCheck.DB2String(tempRow.Item("OL_TRADE_NUMBER"))                  '①伝票番号
                        retLineNumber = clsDataCheck.DB2String(tempRow.Item("OD_LINE_NO"))                      '②行No
                        retItemCode = clsDataCheck.DB2String(tempRow.Item("OD_ORDER_ITEM_CD"))                  '④品番
                        retJANGcd = clsDataCheck.DB2String(tempRow.Item("OD_GTIN"))                             '⑤JANコード
                        retJANCd = clsDataCheck.DB2String(tempRow.Item("OL_FINL_DELV_CD"))                     '店舗コード（最終納品先コード）
                        retOrderUnit = clsDataCheck.DB2String(tempRow.Item("OL_BUYER_CD"))                      '発注者コード
                        retClassCd = clsDataCheck.DB2String(tempRow.Item("OD_MINOR_CATEG"))                     '③クラスコード
                        retColorCode = clsDataCheck.DB2String(tempRow.Item("OD_COLOR_CD"))                      '⑥色コード
                        retSizeCode = clsDataCheck.DB2String(tempRow.Item("OD_SIZE_CD"))                      '⑦サイズコード
                        '①伝票番号
                        If retTradeNum.Length = 8 Then
                            ' Length is tested first, and the space check runs only on 8-character
                            ' values. So "1234 678" fails for the space and "1234567" fails for
                            ' its length.
                            If HalfSpaceCheck(retTradeNum) Then
                                MsgBox("伝票番号[" & retTradeNum & "]の伝票番号に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し8桁の値を設定してください。", MsgBoxStyle.Exclamation, "伝票番号チェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]の伝票番号は8桁以外の値が設定されています。" & ControlChars.CrLf & _
                                         "伝票番号には8桁の値を設定してください。", MsgBoxStyle.Exclamation, "伝票番号チェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        '2012/08/21　発注者コードチェック追加
                        '発注者コード
                        If retOrderUnit.Length = 4 Then
                            ' The buyer code here, and the store code after it, follow the same
                            ' two-step rule with a required length of 4.
                            If HalfSpaceCheck(retOrderUnit) Then
                                MsgBox("伝票番号[" & retTradeNum & "]の発注者コードに半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し4桁の値を設定してください。", MsgBoxStyle.Exclamation, "発注者コードチェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]の発注者コードに4桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                         "発注者コードには4桁のコードを設定してください。", MsgBoxStyle.Exclamation, "発注者コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        '2012/08/21　納品先コードチェック追加
                        '店舗コード（最終納品先コード）
                        If retJANCd.Length = 4 Then
                            If HalfSpaceCheck(retJANCd) Then
                                MsgBox("伝票番号[" & retTradeNum & "]の店舗コード[最終納品先コード]に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し4桁の値を設定してください。", MsgBoxStyle.Exclamation, "店舗コードチェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]の店舗コード[最終納品先コード]に4桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                         "店舗コード[最終納品先コード]には4桁のコードを設定してください。", MsgBoxStyle.Exclamation, "店舗コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        '②行No
                        If retLineNumber.Length = 2 Then
                            ' The line number must be exactly 2 characters. A line stored as "1"
                            ' therefore fails unless it is zero-padded to "01".
                            If HalfSpaceCheck(retLineNumber) Then
                                MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の行No[取引明細番号]に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し2桁の値を設定してください。", MsgBoxStyle.Exclamation, "行Noチェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の行No[取引明細番号]に2桁以外の値が設定されています。" & ControlChars.CrLf & _
                                         "行No[取引明細番号]には2桁の値を設定してください。", MsgBoxStyle.Exclamation, "行Noチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        '③クラスコード
                        If retClassCd.Length = 3 Then
                            ' The class code comes from OD_MINOR_CATEG and must be exactly 3
                            ' characters with no half-width space.
                            If HalfSpaceCheck(retClassCd) Then
                                MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]のクラスコード[商品分類（小）]に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し3桁の値を設定してください。", MsgBoxStyle.Exclamation, "クラスコードチェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]のクラスコード[商品分類（小）]に3桁以外の値が設定されています。" & ControlChars.CrLf & _
                                         "クラスコード[商品分類（小）]には3桁の値を設定してください。", MsgBoxStyle.Exclamation, "クラスコードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                        '④品番
                        If retItemCode.Length <= 6 Then
                            ' The item code passes the length test at 6 characters or fewer,
                            ' including empty. Only values within that limit reach the space
                            ' check; a 7-character value fails on length alone.
                            If HalfSpaceCheck(retItemCode) Then
                                MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の品番[商品コード（発注用）]に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し6桁以内の値を設定してください。", MsgBoxStyle.Exclamation, "品番チェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の品番[商品コード（発注用）]に7桁以上の値が設定されています。" & ControlChars.CrLf & _
                                         "品番[商品コード（発注用）]には6桁以内の値を設定してください。", MsgBoxStyle.Exclamation, "品番チェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                        '⑤JANコード
                        If retJANGcd.Length = 14 Then
                            ' A 14-character GTIN is checked for spaces, and exactly "0" passes
                            ' with no space check. Any other length, including an empty value,
                            ' fails with the length message.
                            If HalfSpaceCheck(retJANGcd) Then
                                MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]のJANコード[商品コード（GTIN）]に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                                "半角スペースを削除し[0]または14桁のコードを設定してください。", MsgBoxStyle.Exclamation, "JANコードチェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        ElseIf retJANGcd.Equals("0") = False Then
                            MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]のJANコード[商品コード（GTIN）]に[0]または14桁以外のコードが設定されています。" & ControlChars.CrLf & _
                                         "JANコード[商品コード（GTIN）]には[0]または14桁のコードを設定してください。", MsgBoxStyle.Exclamation, "JANコードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                        '⑥色コード
                        If retColorCode.Length = 2 Then
                            ' The color code must be exactly 2 characters with no half-width
                            ' space.
                            If HalfSpaceCheck(retColorCode) Then
                                MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の色コード[カラーコード]に半角スペースが設定されているため送信できません。" & ControlChars.CrLf & _
                                             "半角スペースを削除し2桁の値を設定してください。", MsgBoxStyle.Exclamation, "色コードチェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Else
                            MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の色コード[カラーコード]に2桁以外の値が設定されています。" & ControlChars.CrLf & _
                                         "色コード[カラーコード]には2桁の値を設定してください。", MsgBoxStyle.Exclamation, "色コードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If
                        '⑦サイズコード
                        If retSizeCode.Length > 3 Then
                            ' The size code has only an upper bound and no space check. More than
                            ' 3 characters fails, while "12 " or an empty value passes.
                            MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]のサイズコードに4桁以上の値が設定されています。" & ControlChars.CrLf & _
                                         "サイズコードには3桁以内の値を設定してください。", MsgBoxStyle.Exclamation, "サイズコードチェック")
                            CreateCSVFile = False
                            Exit Function
                        End If

                        ' Seven columns are checked for negatives in this mode. The arrays are
                        ' parallel as in the 22001 check, so UBound is 6.
                        Dim amountStr() As String = {"OD_ORIGNL_PRICE", "OD_SHIP_AMOUNT_ORIGNL_PRICE", _
                                                     "OD_SELL_PRICE", "OD_SHIP_AMOUNT_SELL_PRICE", _
                                                     "OD_ORDER_QUANT", "OD_SHIP_QUANT", _
                                                     "OD_STOCKOUT_QUANT"}
                        Dim tokenStr() As String = {"原価単価", "原価金額", _
                                                    "売価単価", "売価金額", _
                                                    "発注数量", "出荷数量", _
                                                    "欠品数量"}
                        For i As Integer = 0 To UBound(amountStr)
                            If GetDecimalItem(tempRow.Item(amountStr(i)), 0) < 0 Then
                                MsgBox("伝票番号[" & retTradeNum & "]、明細番号[" & retLineNumber & "]の" & tokenStr(i) & "にマイナス値が設定されているため、送信できません。", MsgBoxStyle.Exclamation, tokenStr(i) & "チェック")
                                CreateCSVFile = False
                                Exit Function
                            End If
                        Next

                    Next

                End If

                '取引先依頼によりチェック追加 いずみヤ BMS Ver1.0
                '作成元が0以外のデータについて税区分・税率の未設定をチェックする
                If info.CHAIN_MODE = 18001 Then

                    ' For CHAIN_MODE 18001, only rows whose OL_MAKING_ORIGIN string is something
                    ' other than exactly "0" get the tax checks; rows with "0" are skipped. A new
                    ' ClsFuncDataSet is created for each row.
                    For Each tempRow As DataRow In OutDs.Tables(0).Rows
                        Dim cDataSetBelnedex As New IT2CommonLib.ClsFuncDataSet
                        Dim retShipNum As String = String.Empty
                        Dim makingOrigin As String = String.Empty
                        Dim zeiritsu As String = String.Empty
                        Dim shouhizeiKubunBMS As String = String.Empty

                        makingOrigin = cDataSetBelnedex.DB2String(tempRow.Item("OL_MAKING_ORIGIN"))

                        If Not makingOrigin = "0" Then
                            ' In this mode the messages identify the row by OL_SHIP_NUMBER,
                            ' whereas the 14003 and 25001 checks use OL_TRADE_NUMBER. Emptiness is
                            ' tested by equality with an empty string, so a value made only of
                            ' spaces counts as set.
                            retShipNum = cDataSetBelnedex.DB2String(tempRow.Item("OL_SHIP_NUMBER"))    '出荷管理番号
                            shouhizeiKubunBMS = cDataSetBelnedex.DB2String(tempRow.Item("OL_TAXTYPE_CD"))       '税区分
                            zeiritsu = cDataSetBelnedex.DB2String(tempRow.Item("OL_TAX_RATE"))       '税率

                            ' 税区分・税率ともに未設定の場合   税区分／税率のエラー
                            ' 税区分のみ未設定の場合           税区分のエラー
                            ' 税率のみ未設定の場合             税率のエラー
                            If shouhizeiKubunBMS.Equals(String.Empty) Then
                                If zeiritsu.Equals(String.Empty) Then
                                    MsgBox("出荷管理番号[" & retShipNum & "]の[税区分][税率]が未設定です。" & ControlChars.CrLf & _
                                            "税区分・税率を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分・税率を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                Else
                                    MsgBox("出荷管理番号[" & retShipNum & "]の[税区分]が未設定です。" & ControlChars.CrLf & _
                                            "税区分を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税区分チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            Else
                                If zeiritsu.Equals(String.Empty) Then
                                    MsgBox("出荷管理番号[" & retShipNum & "]の[税率]が未設定です。" & ControlChars.CrLf & _
                                            "税率を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税率を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税率チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            End If
                        End If
                    Next
                End If
                '取引先依頼によりチェック追加 いずみヤ

                '取引先依頼によりチェック追加 イオンBMS Ver1.0
                '作成元が0以外のデータについて税区分・税率の未設定をチェックする
                If info.CHAIN_MODE = 14003 Then

                    ' CHAIN_MODE 14003 reaches this loop only after GalrovikShipDataCheck has returned
                    ' False.
                    For Each tempRow As DataRow In OutDs.Tables(0).Rows
                        ' Same tax rule as the 18001 loop, but the row is identified by
                        ' OL_TRADE_NUMBER, still held in a variable named retShipNum.
                        Dim cDataSetBelnedex As New IT2CommonLib.ClsFuncDataSet
                        Dim retShipNum As String = String.Empty
                        Dim makingOrigin As String = String.Empty
                        Dim zeiritsu As String = String.Empty
                        Dim shouhizeiKubunBMS As String = String.Empty

                        makingOrigin = cDataSetBelnedex.DB2String(tempRow.Item("OL_MAKING_ORIGIN"))

                        If Not makingOrigin = "0" Then
                            retShipNum = cDataSetBelnedex.DB2String(tempRow.Item("OL_TRADE_NUMBER"))   '取引番号
                            shouhizeiKubunBMS = cDataSetBelnedex.DB2String(tempRow.Item("OL_TAXTYPE_CD"))       '税区分
                            zeiritsu = cDataSetBelnedex.DB2String(tempRow.Item("OL_TAX_RATE"))       '税率

                            ' 税区分・税率ともに未設定の場合   税区分／税率のエラー
                            ' 税区分のみ未設定の場合           税区分のエラー
                            ' 税率のみ未設定の場合             税率のエラー
                            If shouhizeiKubunBMS.Equals(String.Empty) Then
                                If zeiritsu.Equals(String.Empty) Then
                                    MsgBox("取引番号[" & retShipNum & "]の[税区分][税率]が未設定です。" & ControlChars.CrLf & _
                                            "税区分・税率を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分・税率を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                Else
                                    MsgBox("取引番号[" & retShipNum & "]の[税区分]が未設定です。" & ControlChars.CrLf & _
                                            "税区分を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税区分チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            Else
                                If zeiritsu.Equals(String.Empty) Then
                                    MsgBox("取引番号[" & retShipNum & "]の[税率]が未設定です。" & ControlChars.CrLf & _
                                            "税率を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税率を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税率チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            End If
                        End If
                    Next
                End If
                '取引先依頼によりチェック追加 イオンBMS

                '税区分・税率チェック
                '2012/08/13　「摘要半角カナ」値チェック追加
                '自由使用欄半角カナ（摘要） ユーザー使用欄 15桁以下 半角文字のみ
                If info.CHAIN_MODE = 25001 Then

                    ' For CHAIN_MODE 25001 this is a second pass over all rows, after the
                    ' department-code pass above. For rows whose making origin is not "0", it
                    ' applies the same three-way tax rule and then checks the free kana field.
                    For Each tempRow As DataRow In OutDs.Tables(0).Rows

                        Dim cDataSetTekiyo As New ClsFuncDataSet
                        Dim retTradeNum As String = String.Empty
                        Dim makingOrigin As String = String.Empty
                        Dim zeiritsu As String = String.Empty
                        Dim shouhizeiKubunBMS As String = String.Empty

                        makingOrigin = cDataSetTekiyo.DB2String(tempRow.Item("OL_MAKING_ORIGIN"))

                        If Not makingOrigin = "0" Then
                            retTradeNum = cDataSetTekiyo.DB2String(tempRow.Item("OL_TRADE_NUMBER"))                         '伝票番号
                            shouhizeiKubunBMS = cDataSetTekiyo.DB2String(tempRow.Item("OL_TAXTYPE_CD"))       '税区分
                            zeiritsu = cDataSetTekiyo.DB2String(tempRow.Item("OL_TAX_RATE"))       '税率

                            If shouhizeiKubunBMS.Equals(String.Empty) Then
                                If zeiritsu.Equals(String.Empty) Then
                                    MsgBox("伝票番号[" & retTradeNum & "]の[税区分][税率]が未設定です。" & ControlChars.CrLf & _
                                            "税区分・税率を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分・税率を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                Else
                                    MsgBox("伝票番号[" & retTradeNum & "]の[税区分]が未設定です。" & ControlChars.CrLf & _
                                            "税区分を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税区分チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            Else
                                If zeiritsu.Equals(String.Empty) Then
                                    MsgBox("伝票番号[" & retTradeNum & "]の[税率]が未設定です。" & ControlChars.CrLf & _
                                            "税率を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、税率を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "税率チェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                            End If

                            ' lenInt counts characters and lenByteInt counts Shift-JIS bytes.
                            ' Half-width characters take one byte and full-width ones two, so the
                            ' counts match only for text that is all half-width. For example,
                            ' "ｱｲｳ" is 3 characters and 3 bytes and passes, while "アイ" is 2
                            ' characters and 4 bytes and fails.
                            Dim lenInt As Integer = 0
                            Dim lenByteInt As Integer = 0
                            Dim retTekiyoKana As String = cDataSetTekiyo.DB2String(tempRow.Item("OL_FREE_KANA"))                      '摘要半角カナ(自由使用欄半角カナ)

                            ' An empty free-kana field skips both the half-width check and the
                            ' length check.
                            If retTekiyoKana.Equals(String.Empty) = False Then

                                '半角であることのチェック
                                lenInt = Len(retTekiyoKana)
                                ' The Shift-JIS encoding is looked up by name for each row that
                                ' has a free-kana value.
                                lenByteInt = System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(retTekiyoKana)

                                If lenInt.Equals(lenByteInt) = False Then
                                    MsgBox("伝票番号[" & retTradeNum & "]の[摘要]（自由使用欄半角カナ）に全角値が設定されています。" & ControlChars.CrLf & _
                                            "[摘要]（自由使用欄半角カナ）には半角値のみを設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、[摘要]（自由使用欄半角カナ）に全て半角値を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "自由使用欄半角カナチェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                                '文字数15を超えていたらエラー(ユーザーが登録できる文字数にとどめる。)
                                If Len(retTekiyoKana) > 15 Then
                                    ' Once the half-width check has passed, characters equal
                                    ' bytes, so the limit of 15 is also 15 bytes. A 16-character
                                    ' value fails.
                                    MsgBox("伝票番号[" & retTradeNum & "]の[摘要]（自由使用欄半角カナ）に16桁以上が設定されています。" & ControlChars.CrLf & _
                                            "[摘要]（自由使用欄半角カナ）には15桁以内の値を設定してください。" & ControlChars.CrLf & _
                                            "※受注ファイル入力データの場合は対象伝票を削除した上で、[摘要]（自由使用欄半角カナ）に15桁以内の値を設定したデータで再度取込を行ってください。", MsgBoxStyle.Exclamation, "自由使用欄半角カナチェック")
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            End If
                        End If
                    Next
                End If
                '取引先依頼によりチェック追加 アークランド

                '送信ファイル出力処理
                Select Case info.JXCLIENT_APP
                    ' These are the writers for the plain shipment flow, and all of them write to
                    ' OutFileShipmentName. Only JXCLIENT_APP 0 writes a file; any other value
                    ' skips straight to the history entry.
                    Case 0
                        Select Case info.CHAIN_MODE
                            Case 17001
                                ' For CHAIN_MODE 17001, CHAIN_CODE 7000000000002 and 7000000000003
                                ' each get a dedicated shipment writer. Any other code uses the
                                ' same 17001 writer the pick and pack flows use.
                                If info.CHAIN_CODE = "7000000000002" Then
                                    If OutputDS2CSV_Shipment_Norremex(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                ElseIf info.CHAIN_CODE = "7000000000003" Then
                                    If OutputDS2CSV_Shipment_YB(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                Else
                                    If OutputDS2CSV_Shipment_7andi(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                        CreateCSVFile = False
                                        Exit Function
                                    End If
                                End If
                            ' The 18001 writer takes msgStrBelnedex as a third argument, and this
                            ' method reads it back after the call to choose which message to show.
                            Case 18001

                                'エラーメッセージ用
                                Dim msgStrBelnedex As String = String.Empty

                                ' If msgStrBelnedex is non-empty after the call, that text replaces
                                ' the generic error message.
                                If OutputDS2CSV_Shipment_Belnedex(OutDs, info.DIR_WK & OutFileShipmentName, msgStrBelnedex) = False Then

                                    If msgStrBelnedex = String.Empty Then
                                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    Else
                                        MsgBox(msgStrBelnedex, MsgBoxStyle.Exclamation, Me.Text)
                                    End If

                                    ' The failure path for 18001 returns False after either
                                    ' message, just like the other writers.
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            ' Modes 20001, 23001, 22001, 25001, 27001 and 30001 each have their
                            ' own writer. For 22001, OutDs holds the rows read with the pack-style
                            ' SQL id chosen at the start of this flow, not the general SQL.
                            Case 20001
                                If OutputDS2CSV_Shipment_Torleren(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            Case 23001
                                If OutputDS2CSV_Shipment_Norritro(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                                '2012/03/21　Coop BMS Ver1.0追加
                            Case 22001
                                If OutputDS2CSV_Shipment_CoopBMS(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            ' 25001 reaches its writer only after both of its row passes above
                            ' have found no problem. Likewise, 22001 and 27001 reach theirs only
                            ' after their own row checks.
                            Case 25001
                                If OutputDS2CSV_Shipment_Talneza(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            Case 27001
                                If OutputDS2CSV_Shipment_GFoot(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            Case 30001
                                If OutputDS2CSV_Shipment_ObvinoBMS(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If

                            Case Else
                                ' Any CHAIN_MODE not listed, including 14003, uses the general
                                ' OutputDS2CSV_Shipment writer.
                                If OutputDS2CSV_Shipment(OutDs, info.DIR_WK & OutFileShipmentName) = False Then
                                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                                    CreateCSVFile = False
                                    Exit Function
                                End If
                        End Select
                End Select

                '出荷CSV履歴を登録する
                history.registInOutHistoryNotDBE(0, 1, DATA_TYPE_SHIP, SendRecordCount, info.DIR_WK & OutFileShipmentName, "正常：送信ファイル出力", 0)
            End If

            '後処理
            OutDs = Nothing
            ' Both data sets are released only on this success path. Every early exit, and every
            ' exception, leaves OutDs and OutPackingDs holding the last extraction.
            OutPackingDs = Nothing

            'ガーベージコレクション
            System.GC.Collect()

            ' True is set only here, after a flow has finished its write and history steps. Every
            ' other path returns False after a message, or throws.
            CreateCSVFile = True
        Catch ex As System.Exception

            '   //＜エラー処理＞***************************************
            Throw
        End Try
    End Function

End Class
