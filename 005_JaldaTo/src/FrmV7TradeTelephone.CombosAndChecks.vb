' Supports one entry screen's header combos and detail grid: it detaches change handlers, checks
' whether rows exist for a key, fills linked fields from combo selections, and builds combo item
' lists from XML master files and item rows. The existence checks all load a named group from the
' screen helper `scr` with the key combo's trimmed text, then read back its rows, and return 1 or
' -1. Header change handlers copy the text after a colon into a paired text box. One of them can
' discard the detail grid and rebuild it with a single blank line, driven by the shared
' `editMeisai` flag, `DataSet1` and `DetailsDataDataRowAry`. `setComboMakeDataRowAry` fixes the
' combo build order: handlers off, group data loaded, `makeWhereCombo` fills `ComboMakeDataDrAry`,
' `makeKeyNoCombo` consumes it, then handlers back on.
Imports IT2CommonLib
Imports IT2DBEngine
Imports CyveVex
Imports IT2Communication
Imports IT2ScreenCtl
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports IT2History
Imports System.IO
Imports SelsaRex
Imports JaldaTo.clsV7Common

Partial Public Class FrmV7TradeTelephone
    Inherits frmBaseDetailsMR

    ''' <summary>
    ''' ヘッダー項目と明細グリッドのイベントを解除するサブルーチン
    ''' </summary>
    Private Function setHandleOff() As Boolean
        ' Header controls are matched by a substring of their name, so any control whose name
        ' contains "txtList" or "cboList" is cast to the library text box or combo type before its
        ' handler is removed.
        Try
            ' ヘッダーコンボのイベント発生を阻止する
            Dim p As Object
            For Each p In grpList.Controls
                If p.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim txt As IT2CommonLib.IT2EXCtextBox
                    txt = DirectCast(p, IT2CommonLib.IT2EXCtextBox)
                    With txt
                        ' Hidden or read-only boxes are skipped, so any handler on them stays
                        ' attached; RemoveHandler on a delegate that was never added does nothing.
                        If .Visible = True Then
                            If .ReadOnly = False Then
                                RemoveHandler txt.TextChanged, AddressOf txtList_TextChanged
                            End If
                        End If
                    End With
                ElseIf p.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim cbo As IT2CommonLib.IT2EXCcmbBox
                    cbo = DirectCast(p, IT2CommonLib.IT2EXCcmbBox)
                    With cbo
                        If .Visible = True Then
                            ' Editable drop-downs report typing through TextChanged, while other
                            ' drop-down styles report through SelectedIndexChanged; both paths
                            ' lead to the same txtList_TextChanged handler.
                            If .DropDownStyle = ComboBoxStyle.DropDown Then
                                RemoveHandler cbo.TextChanged, AddressOf txtList_TextChanged
                            Else
                                RemoveHandler cbo.SelectedIndexChanged, AddressOf txtList_TextChanged
                            End If
                        End If
                    End With
                End If
            Next
            ' The grid's edit events are detached as well, so that cell values set in code do not
            ' re-enter the grid handlers.
            RemoveHandler GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged
            RemoveHandler GcMultiRow1.CellEndEdit, AddressOf GcMultiRow1_CellEndEdit
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' 取引№存在チェックルーチン
    ''' </summary>
    ''' <param name="checkTradeNo">キー項目処理番号+レコード№</param>
    ''' <returns>1:存在する -1:存在しない</returns>
    ''' <remarks></remarks>
    Private Function checkALL(Optional ByVal checkTradeNo As String = "") As Integer
        ' With no argument the key combo's trimmed text is the lookup value; a passed number is
        ' used exactly as given, without trimming. For example, checkALL() with the combo showing
        ' " 123 " looks up "123".
        Try
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim tmpDr() As DataRow = Nothing
            If checkTradeNo = String.Empty Then
                ht.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)
            Else
                ht.Add(scr.getSingleBindDBColumnName("cboKeyNo"), checkTradeNo)
            End If
            ' The group must be loaded with the key first; getSingleDBDataRowAry then reads the
            ' rows for that same group and key into tmpDr.
            scr.setSingleDBData("grpListALL", ht)
            scr.getSingleDBDataRowAry(tmpDr, "grpListALL", ht)
            ' Any number of matching rows counts as existing, so 1 row and 50 rows both return 1.
            If tmpDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failed query gives the same -1 as "no rows", after the error message has been
            ' shown.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' 出荷未確定チェックルーチン
    ''' </summary>
    ''' <returns>1:存在する -1:存在しない</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function checkShipFix() As Integer
        ' Works like checkALL, but against the group grpListFixed and always keyed by the key
        ' combo's trimmed text.
        Try
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim tmpDr() As DataRow = Nothing
            ht.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)
            scr.setSingleDBData("grpListFixed", ht)
            scr.getSingleDBDataRowAry(tmpDr, "grpListFixed", ht)
            If tmpDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' ファイル取込チェックルーチン
    ''' </summary>
    ''' <returns>1:存在する -1:存在しない</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function checkFileInput() As Integer
        ' Works like checkShipFix, but against the group grpListFileInput.
        Try
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim tmpDr() As DataRow = Nothing
            ht.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)
            scr.setSingleDBData("grpListFileInput", ht)
            scr.getSingleDBDataRowAry(tmpDr, "grpListFileInput", ht)
            If tmpDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Where項目が変更された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overrides Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' キーコンボボックスに値が変更された時の処理
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Public Overrides Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' 売上管理項目コンボタイトルタイトルA（区分）用自動入力関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListColA_TextChanged()
        Try
            Dim i As Integer
            ' Only the part after the first colon is copied. For example, "01:Normal" gives index
            ' 2 and Substring(3) = "Normal". Text with no colon leaves the paired box unchanged,
            ' and a trailing colon gives an empty string.
            i = cboListColA.Text.ToString.IndexOf(":")
            If i <> -1 Then
                txtListColB.Text = cboListColA.Text.Substring(i + 1)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 売上管理項目コンボタイトルC（計上日付）用自動入力関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListColC_TextChanged()
        Try
            Dim i As Integer
            ' Same first-colon split as cboListColA_TextChanged, writing into txtListColD.
            i = cboListColC.Text.ToString.IndexOf(":")
            If i <> -1 Then
                txtListColD.Text = cboListColC.Text.Substring(i + 1)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 売上管理項目コンボタイトルE（届け日）用自動入力関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListColE_TextChanged()
        Try
            Dim i As Integer
            ' Same first-colon split, writing into txtListColF.
            i = cboListColE.Text.ToString.IndexOf(":")
            If i <> -1 Then
                txtListColF.Text = cboListColE.Text.Substring(i + 1)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 売上管理項目コンボタイトルK（発注者名称）用自動入力関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListColK_TextChanged()
        ' While details are being edited (editMeisai True), changing this combo discards all
        ' detail lines and starts over with one blank line. The user is told the cancel button
        ' restores them.
        Try
            Dim i As Integer

            'データセットつくる
            If editMeisai = True Then
                Dim ht As New IT2CommonLib.IT2EXHashTable
                Dim tmpDataSet As New DataSet
                MsgBox(lblListColK.Text & "が変更されたので明細データを削除します" & vbCrLf & _
                "※明細データを元に戻したい場合は、取消ボタンを押してください", _
                MsgBoxStyle.OkOnly, Me.Text)
                'データセットつくる
                DataSet1.Dispose()
                DataSet1 = Nothing
                GcMultiRow1.DataSource = Nothing
                ' DataSet.Clone copies only the schema of ds, so the grid gets an empty table with
                ' the same columns.
                DataSet1 = ds.Clone
                GcMultiRow1.DataSource = DataSet1.Tables(0)
                ' The grid data is queried with an empty D_INDEX value. One new row with line
                ' number "01" is then added, so the detail area starts with a single numbered
                ' line.
                ht.Add(scr.getExtraValue("D_INDEX"), "")
                scr.setGridDBData(GRID_NAME, ht)
                scr.getGridDBDataSet(tmpDataSet, GRID_NAME, False)
                Dim tmpDr As DataRow = tmpDataSet.Tables(0).NewRow
                tmpDr.Item(colLineNo) = "01"
                tmpDataSet.Tables(0).Rows.Add(tmpDr)
                ' After the one-row set is stored back, the helper's row array is refreshed into
                ' DetailsDataDataRowAry, which cboListCol4_Changed later indexes in step with the
                ' grid rows.
                scr.setGridDBDataSet(tmpDataSet, GRID_NAME)
                scr.getGridDBDataRowAry(DetailsDataDataRowAry, GRID_NAME, False)
            End If
            ' Same first-colon split as the other header combos, writing into txtListColL; this
            ' runs whether or not the details were cleared.
            i = cboListColK.Text.ToString.IndexOf(":")
            If i <> -1 Then
                txtListColL.Text = cboListColK.Text.Substring(i + 1)
            End If
            ' The grid is re-laid out from MyDefaultTemplate and DataSet1 on every call, not only
            ' after clearing.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)
            If editMeisai = True Then
                ' Binding and the flag reset happen together. Clearing editMeisai means the next
                ' change to this combo keeps the details, until edit mode is entered again and the
                ' change button is shown.
                scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), DetailsDataDataRowAry, viewID.ToString)
                editMeisai = False
                btnBuyerChange.Visible = False
                btnBuyerChange.Enabled = False
                cboListColK.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '発注者変更ボタン: 明細編集でロックした発注者コンボを選び直せるようにする (選び直すと cboListColK_TextChanged が明細を消す)
    Private Sub btnBuyerChange_Click(ByVal sender As Object, ByVal e As EventArgs)
        cboListColK.Enabled = True
        cboListColK.Focus()
    End Sub

    ''' <summary>
    ''' 売上管理項目コンボタイトルO（）（仕入先コード）用自動入力関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListColO_TextChanged()
        Try
            Dim i As Integer
            Dim ht As IT2CommonLib.IT2EXHashTable
            ' Everything below runs only when the text contains a colon; without one, txtListColP,
            ' Q and R keep their current values and items.
            i = cboListColO.Text.ToString.IndexOf(":")
            If i <> -1 Then
                txtListColP.Text = cboListColO.Text.Substring(i + 1)
                ' Q and R depend on this selection, so their old text and items are dropped before
                ' they are refilled.
                cboListColQ.Text = String.Empty
                cboListColR.Text = String.Empty
                cboListColQ.Items.Clear()
                cboListColR.Items.Clear()
                ' 各種コンボボックスの設定
                ht = New IT2CommonLib.IT2EXHashTable
                ' Both dependent combos are filled by the same M_SELLER_CD filter: the value
                ' CodeListValue_String returns for the trimmed combo text.
                ht.Add(scr.getExtraValue("M_SELLER_CD"), CodeListValue_String(cboListColO.Text.Trim))
                scr.setComboBoxItem(cboListColQ, ht)
                ht.Clear()
                ht.Add(scr.getExtraValue("M_SELLER_CD"), CodeListValue_String(cboListColO.Text.Trim))
                scr.setComboBoxItem(cboListColR, ht)
                ' An item made of a single space is replaced by an empty string, so the blank
                ' choice matches an empty Text.
                If cboListColQ.FindStringExact(" ") <> -1 Then
                    cboListColQ.Items.Item(cboListColQ.FindStringExact(" ")) = String.Empty
                End If
                If cboListColR.FindStringExact(" ") <> -1 Then
                    cboListColR.Items.Item(cboListColR.FindStringExact(" ")) = String.Empty
                End If
                ' When the filter leaves exactly one item, it is selected automatically; with zero
                ' or several items nothing is selected.
                If cboListColQ.Items.Count = 1 Then
                    cboListColQ.SelectedIndex = 0
                End If
                If cboListColR.Items.Count = 1 Then
                    cboListColR.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 税区分変更時税額計算処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListCol4_Changed()
        Try
            ' Grid column 16 is fixed here; its data set column is "Column16", and its DB column
            ' name is looked up for the current view.
            Dim colNo As Integer = 16
            Dim dbColName As String = scr.getDBColInfoFromColNo(GRID_NAME, colNo, 1, viewID.ToString)
            Dim dr As DataRow
            Dim dsDr As DataRow
            Dim i As Integer

            ' Rows are walked by index, so DetailsDataDataRowAry, DataSet1.Tables(0).Rows and the
            ' grid rows must stay in the same order and count.
            For i = 0 To GcMultiRow1.Rows.Count - 1
                dr = DetailsDataDataRowAry(i)
                dsDr = DataSet1.Tables(0).Rows(i)
                Dim subTotal As String = ""
                ' Rows with a null value in column 16 are skipped, so they get no recalculation.
                If IsDBNull(dsDr.Item("Column" & colNo)) = False Then
                    subTotal = dsDr.Item("Column" & colNo)
                    ' The first row for which AutoCalcQuant returns False stops the whole loop,
                    ' leaving the later rows as they were.
                    If AutoCalcQuant(dr, dsDr, dbColName, subTotal) = False Then
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(税区分変更時、税額自動計算)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#Region "関数"

    ''' <summary>
    ''' キーコンボボックスの作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub makeKeyNoCombo()
        Try
            ' ComboMakeDataDrAry must already be filled by makeWhereCombo; the text is then
            ' blanked so no key starts selected.
            scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, cboKeyNo, False)
            cboKeyNo.Text = String.Empty
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The key combo is required for the screen, so a failure here closes the form rather
            ' than leaving it half built.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' リストコンボボックス作成関数
    ''' </summary>
    Private Sub makeListComboBox()
        Try
            ' 汎用XMLアクセスクラス (支払法人マスタ)
            Dim drAry() As DataRow = Nothing
            ' If the payer XML cannot be opened, the thrown exception skips everything after it,
            ' including the buyer combo and the reset of the other combos.
            gnXmlPayer = New clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, FILE_MASTER_PAYER))
            If gnXmlPayer.initWriteXml = False Then
                Throw New Exception("支払法人マスタファイルの読み込みに失敗しました")
            End If
            cboListColM.Items.Clear()
            ' A leading empty item lets the user choose no payer.
            cboListColM.Items.Add("")
            ' Without split mode only VALUE is shown. Otherwise each item is KEY2, SplitChr, then
            ' VALUE; for example, KEY2 "A01", SplitChr ":" and VALUE "X" give "A01:X".
            If cboListColM.SplitMode = splitmode.none Then
                gnXmlPayer.getDataRowAry(drAry, scr.getExtraValue("CBO_PAYER_CODE"))
                For Each dr As DataRow In drAry
                    cboListColM.Items.Add(dr("VALUE"))
                Next
            Else
                gnXmlPayer.getDataRowAry(drAry, scr.getExtraValue("CBO_PAYER_KEY_SPLIT"))
                For Each dr As DataRow In drAry
                    cboListColM.Items.Add(dr("KEY2") & cboListColM.SplitChr & dr("VALUE"))
                Next
            End If
            cboListColM.MySorted(0)
            drAry = Nothing
            ' 汎用XMLアクセスクラス (発注者マスタ)
            gnXmlBuyer = New clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, FILE_MASTER_BUYER))
            If gnXmlBuyer.initWriteXml = False Then
                Throw New Exception("発注者マスタファイルの読み込みに失敗しました")
            End If
            cboListColK.Items.Clear()
            cboListColK.Items.Add("")
            If cboListColK.SplitMode = splitmode.none Then
                gnXmlBuyer.getDataRowAry(drAry, scr.getExtraValue("CBO_BUYER_CODE"))
                For Each dr As DataRow In drAry
                    cboListColK.Items.Add(dr("VALUE"))
                Next
            Else
                gnXmlBuyer.getDataRowAry(drAry, scr.getExtraValue("CBO_BUYER_KEY_SPLIT"))
                For Each dr As DataRow In drAry
                    cboListColK.Items.Add(dr("KEY2") & cboListColK.SplitChr & dr("VALUE"))
                Next
            End If
            cboListColK.MySorted(0)
            drAry = Nothing
            ' 各種クロスが貼り付けられているコンボボックスを全て初期化する
            For Each p As Object In grpList.Controls
                If p.name.ToString.IndexOf("cboList") >= 0 AndAlso _
                    p.name.ToString <> cboListColM.Name AndAlso p.name.ToString <> cboListColK.Name Then
                    scr.setComboBoxItem(p, Nothing)
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダコンボボックス作成失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 詳細グリッドコンボボックス作成関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub makeDetailComboBox()
        Try
            Dim itemCdColName As String = scr.getExtraValue("IM_ITEM_CD")
            ' The shared row arrays are replaced on each call, buyer-specific items in draryBuyer
            ' and general items in drAry.
            drAry = Nothing
            draryBuyer = Nothing
            drAry = getItemDataAry()
            draryBuyer = getItemDataAryBuyer()
            MyDefaultTemplate = Nothing
            ' The template is cloned from DefTemplate, so items added here never build up in the
            ' base template across reloads.
            MyDefaultTemplate = DefTemplate.Clone
            Dim cbc As GrapeCity.Win.MultiRow.ComboBoxCell = CType(MyDefaultTemplate.Row.Cells("Cbo_Cell1"), GrapeCity.Win.MultiRow.ComboBoxCell)
            cbc.Items.Clear()
            cbc.Items.Add(String.Empty)
            ' Buyer items are added first without a duplicate check, and general items only if not
            ' already present. For example, buyer {A, B} and general {B, C} give "", A, B, C.
            For Each dr As DataRow In draryBuyer
                cbc.Items.Add(dr(itemCdColName))
            Next
            For Each dr As DataRow In drAry
                If Not cbc.Items.Contains(dr(itemCdColName)) Then
                    cbc.Items.Add(dr(itemCdColName))
                End If
            Next
            ' Sorting reorders the list, so the buyer-first insertion order does not show to the
            ' user.
            cbc.Sorted = True
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(商品コードコンボボックス作成失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' コンボデータの作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setComboMakeDataRowAry()
        Try
            ' Handlers are detached while the combos are refilled, so building items does not fire
            ' the change handlers.
            setWhereComboHandle(False)
            setKeyNoComboHandle(False)
            '共有データの作成
            scr.setGroupDBData(grpWhere.Name)

            'コンボ構築処理
            makeWhereCombo()
            makeKeyNoCombo()
            setWhereComboHandle(True)
            setKeyNoComboHandle(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Whereコンボボックス作成用データセットの作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub makeWhereCombo()
        Try
            ' This reads the group data loaded by setGroupDBData into ComboMakeDataDrAry, which
            ' makeKeyNoCombo then uses as its item source.
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region " 使われない関数 "
    ''' <summary>
    ''' 売り手データキャッシュ準備関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSellerDataAry()
        Try
            Dim htWhere As New IT2EXHashTable
            ' The where clause for grpSeller is built from an empty value and the group is loaded,
            ' ready for getSellerData to read rows from it.
            scr.setSingleBindDBWhere("grpSeller", "", htWhere)
            scr.setSingleDBData("grpSeller", htWhere)
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 売り手情報接続関数
    ''' </summary>
    ''' <param name="Key">検索項目（売り手コード）</param>
    ''' <remarks></remarks>
    Private Function getSellerData(ByVal Key As String, ByVal target As Integer) As String
        Try
            ' A blank or all-space key returns an empty string without querying.
            If Key.Trim = String.Empty Then
                Return String.Empty
            End If
            Dim ht As New IT2EXHashTable
            Dim resDr As DataRow = Nothing
            Dim tmpSellerBranch As String = String.Empty
            Dim tmpShipCode As String = String.Empty
            ' The seller branch and ship code come from the ListDr columns bound to combos Q and
            ' R, and only when such a binding exists; otherwise they stay empty.
            If IsNothing(scr.getSingleBindDBColumnName(cboListColQ.Name)) = False Then
                tmpSellerBranch = GetStringItem(ListDr.Item(scr.getSingleBindDBColumnName(cboListColQ.Name)))
            End If
            If IsNothing(scr.getSingleBindDBColumnName(cboListColR.Name)) = False Then
                tmpShipCode = GetStringItem(ListDr.Item(scr.getSingleBindDBColumnName(cboListColR.Name)))
            End If
            ht.Add(scr.getExtraValue("S_CLAIM_CD"), Info.USER_CODE)
            ht.Add(scr.getExtraValue("S_SELLER_CD"), Key)
            ' An empty branch or ship code is passed as DBNull.Value rather than as an empty
            ' string.
            If tmpSellerBranch = String.Empty Then
                ht.Add(scr.getExtraValue("M_SELLER_BRANCH"), DBNull.Value)
            Else
                ht.Add(scr.getExtraValue("M_SELLER_BRANCH"), tmpSellerBranch)
            End If
            If tmpShipCode = String.Empty Then
                ht.Add(scr.getExtraValue("M_SHIP_CODE"), DBNull.Value)
            Else
                ht.Add(scr.getExtraValue("M_SHIP_CODE"), tmpShipCode)
            End If

            ' Only the first matching row (index 0) is used.
            scr.getSingleDBDataRow(resDr, "grpSeller", ht, 0)
            Dim resStr As Object = Nothing
            If resDr Is Nothing Then
                resStr = String.Empty
            Else
                ' target selects the field: 0 gives the seller GLN, 1 the seller kana, and 10 the
                ' claim GLN. Any other value leaves resStr as Nothing.
                Select Case target
                    Case 0
                        resStr = resDr.Item(scr.getExtraValue("S_SELLER_GLN"))
                    Case 1
                        resStr = resDr.Item(scr.getExtraValue("S_SELLER_KANA"))
                    Case 10
                        resStr = resDr.Item(scr.getExtraValue("S_CLAIM_GLN"))
                End Select
            End If
            ' A database null comes back as an empty string, so callers get either text or
            ' Nothing.
            If resStr Is DBNull.Value Then resStr = String.Empty
            Return resStr
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function
#End Region

End Class
