' Rebuilds the order-correction screen for the current slip and starts new slips, either with a
' slip number the user typed or with one taken from the auto-number master. showData binds the
' grid to an empty copy of the data set, loads the list data and calls setDisplayShow.
' setDisplayShow picks the data mode and grid layout for each chain and screen mode, then fills
' the list, detail and message areas. ProcAutoButton and ProcNewButton run the same chain-specific
' master and date checks, then switch to new-entry mode (procMode 0) and call showData. When the
' user keeps a typed number, ProcAutoButton passes control to ProcNewButton.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports GrapeCity.Win.MultiRow


Imports IT2CommonLib.clsCommon
Imports IT2ShareInfo.mdlShareInfo

Partial Public Class FrmV7OrderDataCorrect
    Inherits Form

#Region "画面処理"

    ''' <summary>
    ''' Lays out the screen for the slip in ListDr and returns True, or throws. routeCD is only used
    ''' for chain 24001; showData passes an empty string, so that chain then reads the route from
    ''' ListDr(MODE_SET_COL). The chain switch must run first, because it sets DATA_MODE, GRID_NAME,
    ''' MaxPage and viewID, and setMultiRow uses those to pick the template page.
    ''' </summary>
    Private Function setDisplayShow(Optional ByVal routeCD As String = "") As Boolean
        Try
            ' Event handlers are switched off for the whole rebuild and switched back on by
            ' setHandleOn only at the very end, after the change flags are cleared.
            setHandleOff()

            Dim exMsg1 As String        'エラー時のメッセージＭＳＧ内容
            Dim exMsg2 As String        'エラー時のメッセージＭＳＧ内容
            Dim exMSg3 As String        'チェーン個別メッセージ

            '★チェーン個別項目制御・チェーン情報変更
            Select Case Info.CHAIN_MODE
                Case Info.CHAIN_CODE_24001
                    If scrMode = 0 Then
                        If routeCD = String.Empty Then
                            routeCD = GetStringItem(ListDr(MODE_SET_COL))
                        End If

                        ' Route "01" and any unrecognised route both select the store layout, so a
                        ' blank or unexpected route code still produces a usable grid; only "02"
                        ' selects the center layout.
                        Select Case routeCD
                            Case "01"
                                DATA_MODE = DATA_MODE_STORE
                                GRID_NAME = GRID_NAME_STORE
                            Case "02"
                                DATA_MODE = DATA_MODE_CENTER
                                GRID_NAME = GRID_NAME_CENTER
                            Case Else
                                DATA_MODE = DATA_MODE_STORE
                                GRID_NAME = GRID_NAME_STORE
                        End Select

                        ' MaxPage is the number of template pages defined for the chosen grid.
                        ' With more than one page, the switch button labels the current page
                        ' one-based, e.g. viewID 0 and MaxPage 3 give page 1 of 3 in
                        ' BTN_SWITCH_TITLE.
                        MaxPage = scr.getGridMaxPage(GRID_NAME)
                        GetDetailSwitchXML()        'XMLファイルへの処理

                        '画面上の処理.
                        If MaxPage <= 1 Then
                            btnSwitch.Visible = False
                            viewID = 0
                        Else
                            btnSwitch.Visible = True
                            btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
                        End If

                        ' An empty DATA_MODE disables every object in grpList; otherwise only the
                        ' objects tagged for that mode key are configured.
                        If DATA_MODE.Equals(String.Empty) Then
                            scr.setGroupBoxAllObjectProperty(grpList, False)
                        Else
                            setGroupBoxObjectPropertyForObjKey(grpList, DATA_MODE)
                        End If

                        ' The collection is cleared before it is rebuilt, so objects from the
                        ' previous layout are not carried over into the one just configured.
                        ListObjCollection = Nothing
                        setListObject2Collection()

                        If scrMode = 1 Then
                            '照会の場合商品コードの前段のコンボボックスの作成
                            makeItemCodeComboBox()
                        End If

                        CreateListCombo()

                    End If
                    '★チェーン個別項目制御・チェーン情報変更
                Case Info.CHAIN_CODE_22001
                    ' For chain 22001 the layout depends on the display-type column and the data
                    ' status. Examples: bt 2 gives the file layout; bt 1 with blnDataStatus 2
                    ' gives the file layout; bt 1 with any other status, or any other bt, gives
                    ' the telephone layout.
                    If scrMode = 1 Then
                        'プロセスモードが照会の場合

                        Dim bt As Integer = GetIntegerItem(ListDr(scr.getExtraValue("DISPLAY_COLOMN")))     '表示形式の取得

                        '処理区分の判定
                        If (bt = 1 AndAlso blnDataStatus = 2) OrElse bt = 2 Then     'ファイルからの入力or個別入力による新規作成
                            ' ''グリッドとグリッドネーム設定　ファイルへ書き換え
                            DATA_MODE = DATA_MODE_FILE
                            GRID_NAME = GRID_NAME_FILE
                        Else    '電話受注
                            DATA_MODE = DATA_MODE_TEL
                            GRID_NAME = GRID_NAME_TEL
                        End If

                        ' This chain always uses a single page, so paging is reset and the switch
                        ' button is hidden.
                        MaxPage = 1
                        viewID = 0
                        btnSwitch.Visible = False

                        grpList.Enabled = True

                        If DATA_MODE.Equals(String.Empty) Then
                            scr.setGroupBoxAllObjectProperty(grpList, False)
                        Else
                            setGroupBoxObjectPropertyForObjKey(grpList, DATA_MODE)
                        End If

                        ListObjCollection = Nothing
                        setListObject2Collection()

                        makeItemCodeComboBox()
                        CreateListCombo()

                        ' When procMode is 2, every IT2EXCcmbBox in the list group is changed to
                        ' the DropDown style, which lets the user type free text instead of
                        ' choosing only from the list.
                        If procMode = 2 Then
                            Dim cntrl As Control
                            For Each cntrl In grpList.Controls
                                If TypeOf (cntrl) Is IT2CommonLib.IT2EXCcmbBox Then
                                    CType(cntrl, ComboBox).DropDownStyle = ComboBoxStyle.DropDown
                                End If
                            Next
                        End If
                    End If
                ' For all other chains, GRID_NAME keeps whatever value it already had. Whatever
                ' the page count, the switch button ends hidden here; the preceding block still
                ' resets viewID to 0 when MaxPage is 1 or less.
                Case Else
                    If scrMode = 1 Then
                        MaxPage = scr.getGridMaxPage(GRID_NAME)
                        GetDetailSwitchXML()        'XMLファイルへの処理

                        If MaxPage <= 1 Then
                            btnSwitch.Visible = False
                            viewID = 0
                        Else
                            btnSwitch.Visible = True
                            btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
                        End If

                        btnSwitch.Visible = False

                        grpList.Enabled = True

                        ' Unlike the chain-specific branches, this branch always disables all list
                        ' objects and does not configure them by mode key.
                        scr.setGroupBoxAllObjectProperty(grpList, False)

                        'オブジェクト展開
                        ListObjCollection = Nothing
                        setListObject2Collection()

                        '照会の場合商品コードの前段のコンボボックスの作成
                        makeItemCodeComboBox()

                        '複数選択項目、列選択項目の作成
                        CreateListCombo()
                        If procMode = 2 Then
                            Dim cntrl As Control
                            For Each cntrl In grpList.Controls
                                If TypeOf (cntrl) Is IT2CommonLib.IT2EXCcmbBox Then
                                    CType(cntrl, ComboBox).DropDownStyle = ComboBoxStyle.DropDown
                                End If
                            Next
                        End If
                    End If
            End Select

            ''行タイプの設定タイプの設定は行をコピーして登録するため変わる場合がある
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            ' The list is shown before the detail rows are loaded; the package-style and picking
            ' data are then fetched only when their usage flags allow it.
            setListShow()

            '明細項目の表示
            getDetailData()
            setDetailShow()

            If flagPackStyleUse Then
                '内訳明細データ使用可の場合実行
                getPackageStyleData()
            End If
            If flagPickDataUse Then
                'ピッキングデータ使用可の場合実行
                getPickingData()
            End If

            ' Each message label is hidden and cleared when its extra setting is empty, so text
            ' left over from the previous slip cannot remain on screen.
            exMsg1 = scr.getExtraValueNonErr("MSG_UPPER_CONTENTS")
            exMsg2 = scr.getExtraValueNonErr("MSG_UNDER_CONTENTS")
            If exMsg1.Equals(String.Empty) = False Then
                lblMessage1.Visible = True
                lblMessage1.Text = exMsg1
            Else
                lblMessage1.Visible = False
                lblMessage1.Text = String.Empty
            End If
            If exMsg2.Equals(String.Empty) = False Then
                lblMessage2.Visible = True
                lblMessage2.Text = exMsg2
            Else
                lblMessage2.Visible = False
                lblMessage2.Text = String.Empty
            End If

            CoopBMSMessage()
            '上記に追加する形で共配便の個別メッセージ表示を追加

            exMSg3 = scr.getExtraValueNonErr("MSG_MIDDLE_CONTENTS") '' チェーン個別メッセージ

            ' The center label is only filled and shown when the middle message is non-empty; this
            ' method never hides or clears it.
            Select Case Info.CHAIN_MODE
                Case Info.CHAIN_CODE_22001
                    If Not exMSg3.Equals(String.Empty) Then
                        Me.lblMessageCenter.Text = exMSg3
                        Me.lblMessageCenter.Visible = True
                    End If
            End Select

            BelreVikBMSMessage()

            PalSystemMessage()

            ' For chains 26001 and 25001 the tax rate is rewritten from ListDr after the list
            ' display, so the stored rate is what is shown.
            ' 25001・26001 の電話受注は税率を項目30で表示・入力チェック・保存するので、画面定義が隠していても出し、同じ列の項目10を隠す
            If scrMode = 1 AndAlso (Info.CHAIN_MODE = Info.CHAIN_CODE_25001 OrElse Info.CHAIN_MODE = Info.CHAIN_CODE_26001) Then lblListCol30.Visible = True : txtListCol30.Visible = True : lblListCol10.Visible = False : txtListCol10.Visible = False
            If Info.CHAIN_MODE = Info.CHAIN_CODE_26001 AndAlso scrMode = 1 Then
                '消費税率を表示に戻す
                txtListCol30.Text = ListDr("OL_TAX_RATE").ToString
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 AndAlso scrMode = 1 Then
                '消費税率を表示に戻す
                txtListCol30.Text = ListDr("OL_TAX_RATE").ToString
            End If

            '明細にエラーが表示されていたら解除する
            'インポートに関わらず比較するため初期化
            GcMultiRow1.ValidateErrorCells.Clear()

            ''リストの書式設定
            setMRDataGridStyle()

            '一時保存データは入力チェック
            If Info.CHAIN_MODE = Info.CHAIN_CODE_22001 AndAlso _
               scrMode = 1 AndAlso _
               procMode = 1 AndAlso _
               blnDataStatus <> 2 AndAlso _
               Not blnFileInputData Then
                ' These checks only warn: the screen stays displayed and the method still returns
                ' True. A combo that is blank while ListDr holds a code means the stored code
                ' could not be shown from the combo's master.
                If cboListCol1.Text = String.Empty Then
                    MsgBox("発注者コード[" & GetStringItem(ListDr("OL_BUYER_CD")) & "]は発注者マスタに存在しないため空白で表示されます", MsgBoxStyle.Exclamation, Me.Text)
                End If

                If Not GetStringItem(ListDr("OL_DIRCT_DELV_CD")).Equals(String.Empty) Then
                    If cboListCol5.Text = String.Empty Then
                        MsgBox("直接納品先コード[" & GetStringItem(ListDr("OL_DIRCT_DELV_CD")) & "]は納品先マスタに存在しないため空白で表示されます", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                End If
            End If
            ' For chain 25001 the packing-store code is compared against cboListCol1, and the
            ' warning is skipped when the stored code itself is empty.
            If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 AndAlso scrMode = 1 AndAlso procMode = 1 Then
                'データインテグリティーチェック（梱包店/発注者、特殊コードがない場合）を実施
                If Not blnFileInputData Then
                    If Not GetStringItem(ListDr("OL_FINL_DELV_CD")).Equals(String.Empty) Then
                        If cboListCol1.Text = String.Empty Then
                            MsgBox("梱包店舗コード[" & GetStringItem(ListDr("OL_FINL_DELV_CD")) & "]は納品先マスタに存在しないため空白で表示されます", MsgBoxStyle.Exclamation, Me.Text)
                        End If
                    End If
                End If
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_27001 AndAlso scrMode = 1 AndAlso procMode = 1 Then
                If Not blnFileInputData Then
                    If Not GetStringItem(ListDr("OL_BUYER_CD")).Equals(String.Empty) Then
                        If cboListCol1.Text = String.Empty Then
                            MsgBox("発注者コード[" & GetStringItem(ListDr("OL_BUYER_CD")) & "]は発注者マスタに存在しないため空白で表示されます", MsgBoxStyle.Exclamation, Me.Text)
                        End If
                    End If
                End If
            End If


            ' Change tracking is reset after all loading, so the data as displayed counts as the
            ' unedited baseline and the edit-index list starts empty.
            blnDataChange = False  'リストのテーブルの変更をクリア

            FlagListChange = False  'リストの変更をクリア
            FlagDetailChange = False  '明細の変更をクリア
            EditIndexAry.Clear()

            setHandleOn()

            Return True
        Catch ex As Exception
            ' Only the message text of the original exception is carried into the new one,
            ' prefixed with this method's name.
            Throw New Exception("画面表示処理にて例外エラー発生(setDisplayShow)" & vbCrLf & ex.Message)
        End Try

    End Function

#End Region

#Region "データ取得"

    ''' <summary>
    ''' Rebinds the grid to a fresh, empty copy of ds and redraws the whole screen. Both new-slip
    ''' paths call it after setting procMode, so the redraw already sees new-entry mode.
    ''' </summary>
    Private Function showData() As Boolean

        Try
            Dim CenterData As New IT2CommonLib.IT2EXHashTable    '共通項目（センター報）用テーブル
            Dim Route As String = String.Empty  ''

            ' The grid is unbound before the new set is assigned and rebound right after, so it
            ' never stays bound to the disposed set. DataSet.Clone copies only the schema, so the
            ' grid starts with no rows.
            DataSet1.Dispose()
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing
            DataSet1 = ds.Clone()
            GcMultiRow1.DataSource = DataSet1.Tables(0)

            '****************************
            'リストデータ設定
            '****************************

            getListData()

            ' Route is always empty here, so chain 24001 takes its route from the list row.
            ' setDisplayShow either returns True or throws.
            If setDisplayShow(Route) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("画面表示処理（電話受注用）にて例外エラー発生(showData)" & vbCrLf & ex.Message)
        End Try
    End Function

#End Region

#Region "自動採番処理"

    ''' <summary>
    ''' Handler for the auto-number button. It validates the key inputs, then either hands off to
    ''' ProcNewButton with a typed slip number or draws a free number from the auto-number master,
    ''' and finally opens the slip in new-entry mode.
    ''' </summary>
    Private Sub ProcAutoButton()

        Try

            '自動採番処理
            Dim errMsg As String = String.Empty
            Dim errArray As New ArrayList
            Dim intRet As MsgBoxResult = MsgBoxResult.Cancel
            Dim AutoNumber As String = String.Empty
            Dim blnLoopRead As Boolean = True       '自動採番ループフラグ
            ' The extra setting holds the name of the slip-number combo inside grpKeyItem. That
            ' combo is left out of the required-input check, because a blank value there means a
            ' number should be generated.
            Dim trIndex As String = scr.getExtraValue("TRADE_NO_COMBO_OBJECT")    ''
            Dim cboTrade As IT2CommonLib.IT2EXCcmbBox = DirectCast(grpKeyItem.Controls(trIndex), IT2CommonLib.IT2EXCcmbBox)

            ''# Point 3552 キーエレメントずれ対応
            For Each cntl As Control In grpKeyItem.Controls
                ' Every visible key control whose name contains "cbo" and whose text is blank adds
                ' one message, and all messages are shown together in a single box. A control that
                ' errMsgSet does not know still adds an empty line and still blocks.
                If cntl.Visible AndAlso cntl.Name.ToString.IndexOf("cbo") >= 0 AndAlso cntl.Name <> cboTrade.Name AndAlso cntl.Text.Trim = String.Empty Then
                    errArray.Add(errMsgSet(cntl))

                End If

            Next
            If errArray.Count > 0 Then
                '未入力項目あり
                For Each msgItem As String In errArray
                    errMsg += msgItem + vbNewLine
                Next
                MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Each chain checks its own key combo against the master, the same checks
            ' ProcNewButton makes; the code before the split separator must resolve to a delivery
            ' GLN or a buyer entry.
            If Info.CHAIN_MODE = Info.CHAIN_CODE_22001 Then
                '納品先マスタで納品先の存在チェック
                If getRecieverData(cboKeyItem2.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem2.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 Then
                '納品先マスタで納品先の存在チェック
                If getRecieverData(cboKeyItem3.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem3.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_26001 Then
                '発注者マスタ、納品先マスタで存在チェック
                If Not getXMLMasterItem(cboKeyItem2, cboKeyItem2.getSplitStringBf) Then
                    MsgBox(lblKeyItem2.Text & "で選択されたコードは発注者マスタに登録されていないコードのため新規データの作成はできません" & vbNewLine & _
                           "対象のコードを発注者マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                If getRecieverData(cboKeyItem3.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem3.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_27001 Then
                '納品先マスタで納品先の存在チェック
                If getRecieverData(cboKeyItem2.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem2.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub

                End If
            End If

            ''# End Point 3552
            '伝票日付
            For Each cntrl As Control In grpKeyItem.Controls
                ' Every control named with "cbo" is cast directly to IT2EXCcmbBox, so a control of
                ' another type with such a name would raise an exception here. Combos whose
                ' TextMode is 2 must pass CheckDateChange, i.e. return a non-empty result.
                If cntrl.Name.ToString.IndexOf("cbo") >= 0 Then
                    Dim cbo As IT2CommonLib.IT2EXCcmbBox = DirectCast(cntrl, IT2CommonLib.IT2EXCcmbBox)
                    If cbo.TextMode = 2 Then
                        If cbo.CheckDateChange(cbo.Text) = String.Empty Then
                            MsgBox(cbo.ObjectJpName & "の日付入力形式が正しくありません。" & vbNewLine & _
                                       "日付フォーマットは、「YYYYMMDD」「YYMMDD」で入力して下さい。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' Yes sets procMode to 0 and leaves all remaining checks, including the duplicate
            ' check, to ProcNewButton. No clears the typed number so a generated one replaces it.
            ' Cancel stops.
            If Not cboTrade.Text.Trim = String.Empty Then
                '伝票番号が入力されている場合
                intRet = MsgBox("伝票番号が入力されています" + vbNewLine + "この伝票番号で新規作成を行いますか？" + vbNewLine + vbNewLine + _
                                "はい：入力された伝票番号で新規作成を行う" + vbNewLine + _
                                "いいえ：自動採番マスタを利用して新規作成を行う" + vbNewLine + _
                                "キャンセル：新規作成を行わない", _
                                MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, Me.Text)
                If intRet = MsgBoxResult.Cancel Then
                    Exit Sub
                ElseIf intRet = MsgBoxResult.Yes Then
                    '入力された伝票番号で作成
                    procMode = 0
                    ProcNewButton()
                    Exit Sub
                ElseIf intRet = MsgBoxResult.No Then
                    '自動採番マスタを参照
                    cboTrade.Text = String.Empty
                End If
            End If

            '自動採番マスタより伝票番号を取得
            inOutAuto = New IT2InOutCtl.clsV7AutoNumber(Info)
            AutoNumber = inOutAuto.GetNextAutoNumber(Info.USER_CODE)
            ' A null or empty result from GetNextAutoNumber is treated as a missing auto-number
            ' master for the user.
            If String.IsNullOrEmpty(AutoNumber) Then
                '自動採番マスタが存在しない場合はエラー
                MsgBox("自動採番マスタが登録されていません" + vbNewLine + "自動採番マスタの登録を行ってください", _
                        MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            Else
                ' For chain 25001 the stored number is extended by one check digit, so the
                ' duplicate check and the slip itself use the longer number.
                If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 Then
                    '' 自動採番マスタから取得した伝票番号にチェックデジットの追加
                    AutoNumber = AutoNumber & Calc_CheckDigit_Modulus10Weight3(AutoNumber)
                End If

            End If

            ' Up to MAX_SEARCH candidates are tested against existing slips. Example with
            ' MAX_SEARCH 3: candidates 1, 2 and 3 are each found to exist, a fourth is drawn but
            ' never tested, and the loop ends with blnLoopRead still True. A MAX_SEARCH of 0 or
            ' less skips the loop and shows the same message.
            For i As Integer = 1 To CType(scr.getExtraValue("MAX_SEARCH"), Integer)

                If checkExistData(AutoNumber, cboTrade.Name) > 0 Then
                    '伝票番号が既存存在の場合
                    AutoNumber = inOutAuto.GetNextAutoNumber(Info.USER_CODE)
                    If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 Then
                        '' 自動採番マスタから取得した伝票番号にチェックデジットの追加
                        AutoNumber = AutoNumber & Calc_CheckDigit_Modulus10Weight3(AutoNumber)
                    End If
                Else
                    ' Only a candidate that checkExistData reports as unused clears the flag, so
                    ' the number written to cboTrade is always one that was tested.
                    blnLoopRead = False
                    Exit For
                End If
            Next

            If blnLoopRead Then
                MsgBox("次回採番番号の最大検索回数を超えました" + vbNewLine + "自動採番マスタの次回採番番号を見直してください", _
                     MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If
            cboTrade.Text = AutoNumber   '採番された伝票番号を設定

            ' New-entry mode with AutoMode True separates this path from ProcNewButton, which sets
            ' AutoMode False; both must be set before showData so the redraw uses them.
            procMode = 0    '新規
            editMeisai = False

            AutoMode = True

            showData()

            txtTotal1.Text = "0"
            txtTotal2.Text = "0"
            txtTotal3.Text = "0"

            ' Key inputs are locked and toolbars 1 to 4 are swapped for ToolBar6, so the slip
            ' number cannot change while the new slip is being entered.
            grpKeyItem.Enabled = False
            ToolBar1.Visible = False
            ToolBar2.Visible = False
            ToolBar3.Visible = False
            ToolBar4.Visible = False
            ToolBar6.Visible = True

            btnRowAdd.Enabled = True

        Catch ex As Exception
            Throw New Exception("自動採番ボタン処理にて例外エラー発生(ProcAutoButton)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the missing-input message from the label that belongs to key combo 1 to 5. For any
    ''' other control it returns an empty string.
    ''' </summary>
    Private Function errMsgSet(ByVal ctrl As Control) As String
        Try
            Dim strMsg As String = String.Empty
            Select Case ctrl.Name
                Case cboKeyItem1.Name
                    strMsg = lblKeyItem1.Text & "が入力／選択されていません"
                Case cboKeyItem2.Name
                    strMsg = lblKeyItem2.Text & "が入力／選択されていません"
                Case cboKeyItem3.Name
                    strMsg = lblKeyItem3.Text & "が入力／選択されていません"
                Case cboKeyItem4.Name
                    strMsg = lblKeyItem4.Text & "が入力／選択されていません"
                Case cboKeyItem5.Name
                    strMsg = lblKeyItem5.Text & "が入力／選択されていません"
            End Select
            Return strMsg
        Catch ex As Exception
            Throw New Exception("自動採番必須エラーチェック処理にて例外エラー発生(errMsgSet)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Computes a check digit by weighting digits 3 and 1 alternately, starting from the rightmost
    ''' digit. Example "123": 3×3 + 2×1 + 1×3 = 14, and (1000 − 14) Mod 10 = 6, so 14 + 6 is a
    ''' multiple of 10. The result is a single digit only while the weighted total stays at or below
    ''' 1000; a non-digit character makes the Double conversion throw.
    ''' </summary>
    Private Function LPstrGetCheckDigit(ByVal val As String) As String

        Try
            Dim intFirst As Integer
            Dim intSecond As Integer
            Dim intTotal As Integer

            intFirst = 3
            intTotal = 0
            For i As Integer = val.Length To 1 Step -1
                intTotal = intTotal + CType(val.Substring(i - 1, 1), Double) * intFirst
                ' 4 − 3 = 1 and 4 − 1 = 3, so the weight alternates between 3 and 1 on each step.
                intFirst = 4 - intFirst
            Next
            intSecond = (1000 - intTotal) Mod 10

            Return CStr(intSecond)
        Catch ex As Exception
            Throw New Exception("自動採番取得時例外エラー発生(LPstrGetCheckDigit)" & vbCrLf & ex.Message)
        End Try

    End Function

    'チェックデジット計算（モジュラス10／ウェイト3）
    Private Function Calc_CheckDigit_Modulus10Weight3(ByVal strValue As String) As String
        Dim intWork1 As Integer
        Dim intWork2 As Integer
        Dim TotalVal As Integer

        ' The function starts with an empty result, but any exception in the calculation is
        ' rethrown, so callers get either a digit or an exception.
        Calc_CheckDigit_Modulus10Weight3 = String.Empty

        Try
            intWork1 = 0
            intWork2 = 0
            TotalVal = 0

            ' Characters are read from position 8 − i, i.e. from the 7th character down to the
            ' 1st, so the input is expected to be at most 7 characters long. With more characters
            ' Mid is given a start of 0 or less and raises an exception. Odd steps, starting at
            ' the 7th character, get weight 3.
            For i As Integer = 1 To Len(strValue)
                If (i Mod 2) <> 0 Then

                    intWork2 = intWork2 + GetIntegerItem(Mid(strValue, 8 - i, 1))
                Else

                    intWork1 = intWork1 + GetIntegerItem(Mid(strValue, 8 - i, 1))
                End If
            Next
            intWork2 = intWork2 * 3

            ' Example "1234568": odd steps read 8, 5, 3 and 1, which sum to 17, and 17 × 3 = 51.
            ' Even steps read 6, 4 and 2, which sum to 12. The total is 63, so the digit is 10 − 3
            ' = 7.
            TotalVal = intWork2 + intWork1

            ' A total ending in 0 gives "0" directly; otherwise 10 − last digit yields 1 to 9,
            ' never "10".
            If GetIntegerItem(Strings.Right(CStr(TotalVal), 1)) = 0 Then
                Calc_CheckDigit_Modulus10Weight3 = "0"
            Else

                Calc_CheckDigit_Modulus10Weight3 = GetStringItem(10 - GetIntegerItem(Strings.Right(CStr(TotalVal), 1)))
            End If

        Catch ex As Exception
            Throw New Exception("自動採番取得時例外エラー発生(Calc_CheckDigit_Modulus10Weight3)" & vbCrLf & ex.Message)
        End Try

    End Function

#End Region

#Region "新規ボタン処理"

    ''' <summary>
    ''' Opens a new slip using the key values the user entered, including a typed slip number.
    ''' ProcAutoButton calls it after setting procMode to 0 when the user chooses to keep the number
    ''' they typed.
    ''' </summary>
    Private Sub ProcNewButton()
        Try

            '入力項目の整合性チェック
            '必須チェック
            'プロセスモードの変更

            If IsCheckInputError(grpKeyItem) Then
                Exit Sub
            End If

            Select Case Info.CHAIN_MODE
                Case Info.CHAIN_CODE_24001
                    ' Chain 24001 needs at least six characters in key item 2; the length is taken
                    ' after trimming, so padded spaces do not count.
                    If cboKeyItem2.Text.Trim.Length < 6 Then
                        MsgBox(lblKeyItem2.Text & "は6桁を入力してください", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

            End Select

            If Info.CHAIN_MODE = Info.CHAIN_CODE_22001 Then
                '納品先マスタで納品先の存在チェック
                If getRecieverData(cboKeyItem2.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem2.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 Then
                '納品先マスタで納品先の存在チェック
                If getRecieverData(cboKeyItem3.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem3.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_26001 Then
                '発注者マスタ、納品先マスタで存在チェック
                If Not getXMLMasterItem(cboKeyItem2, cboKeyItem2.getSplitStringBf) Then
                    MsgBox(lblKeyItem2.Text & "で選択されたコードは発注者マスタに登録されていないコードのため新規データの作成はできません" & vbNewLine & _
                           "対象のコードを発注者マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                If getRecieverData(cboKeyItem3.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem3.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If Info.CHAIN_MODE = Info.CHAIN_CODE_27001 Then
                '納品先マスタに納品先の存在チェック
                If getRecieverData(cboKeyItem2.getSplitStringBf, "RM_DELV_GLN") = String.Empty Then
                    MsgBox(lblKeyItem2.Text & "で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません" + vbNewLine + _
                           "対象のコードを納品先マスタに登録してから新規データ作成を行ってください", _
                           MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            '伝票日付
            For Each cntrl As Control In grpKeyItem.Controls
                If cntrl.Name.ToString.IndexOf("cbo") >= 0 Then
                    Dim cbo As IT2CommonLib.IT2EXCcmbBox = DirectCast(cntrl, IT2CommonLib.IT2EXCcmbBox)
                    If cbo.TextMode = 2 Then
                        If cbo.CheckDateChange(cbo.Text) = String.Empty Then
                            MsgBox(cbo.ObjectJpName & "の日付入力形式が正しくありません。" & vbNewLine & _
                                       "日付フォーマットは、「YYYYMMDD」「YYMMDD」で入力して下さい。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' Unlike the auto-number path, which passes a candidate number and the slip combo
            ' name, this call passes empty strings; any positive count blocks creation.
            If checkExistData("", "") > 0 Then
                MsgBox(grpKeyItem.Text & "にて入力された伝票データは既に存在します", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If
            '**伝票入力画面へ移行
            procMode = 0    '新規
            editMeisai = False

            ' AutoMode False marks a slip number entered by hand. showData runs after procMode and
            ' AutoMode are set so the redraw uses the new-entry state.
            AutoMode = False

            showData()

            ' The totals are given the Integer 0, which Option Strict Off lets VB convert to the
            ' text "0", the same value ProcAutoButton sets as a string.
            txtTotal1.Text = 0
            txtTotal2.Text = 0
            txtTotal3.Text = 0

            grpKeyItem.Enabled = False

            ToolBar1.Visible = False
            ToolBar2.Visible = False
            ToolBar3.Visible = False
            ToolBar4.Visible = False
            ToolBar6.Visible = True

            btnRowAdd.Enabled = True

        Catch ex As Exception

            Throw New Exception("新規ボタン処理にて例外エラー発生(ProcNewButton)" & vbCrLf & ex.Message)

        End Try
    End Sub

#End Region


End Class
