' Sets up the trade entry form on load, then gatekeeps each toolbar action (button 0 create, 1
' change, 2 delete) before the record is shown for editing. OnLoad fills two name-keyed control
' collections, cllPfix for the Pfix picture boxes and cllDetail for every control in grpDetails,
' which setPfixVisible later reads by name, so it must run before that method. OnLoad also builds
' the combo boxes and fills sellerInfo and storeInfo with code-to-kana pairs. The toolbar handler
' validates the trade number with checkTradeNo and sets PROC_MODE and blnDataFixation for the
' later display steps. Edits flow back into the bound row through txtList_TextChanged, and
' itemCheck verifies the product codes in LocalDs.
Imports IT2CommonLib
Imports IT2ShareInfo
Imports IT2ScreenCtl
Partial Public Class FrmTradeTelephone
    Inherits frmBaseDetails


    ''' <summary>
    ''' FormLoadイベント
    ''' </summary>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>画面初期表示処理</remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        'ベースクラスのOnLoadをコールする、絶対に必要
        MyBase.OnLoad(e)

        Try
            ' Keys are the control names, and setPfixVisible looks them up as "Pfix" plus 1 to 6,
            ' so these names must stay in step with that loop.
            cllPfix.add(Pfix1, Pfix1.Name)
            cllPfix.add(Pfix2, Pfix2.Name)
            cllPfix.add(Pfix3, Pfix3.Name)
            cllPfix.add(Pfix4, Pfix4.Name)
            cllPfix.add(Pfix5, Pfix5.Name)
            cllPfix.add(Pfix6, Pfix6.Name)

            '画面初期状態設定
            MakeInitDisplay()

            'XMLファイルオープン
            gnXml = New clsGeneralXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, Me.strGNXmlFile))

            ' A failed XML read only shows the message, and loading carries on with the rest of
            ' the setup.
            If gnXml.initReadXml = False Then
                MsgBox(gnXml.ERR_MSG, MsgBoxStyle.Exclamation, Text)
            End If

            setScrollBarVisibleEvent(False)

            '左上コンボボックス類情報編集
            If makeListComboBox() = False Then
                ' A failed combo build leaves OnLoad quietly, skipping the lookup tables, CboSort
                ' and the cllDetail fill.
                Exit Sub
            End If

            '右上コンボボックス類情報編集
            If makeDetailComboBox(False) = False Then
                Exit Sub
            End If

            Dim distAry As DataRow() = Nothing
            Dim distFlg As IT2EXHashTable = New IT2EXHashTable
            Dim dt As DataRow
            '売上者情報取得
            scr.setSingleDBData("grpMasterSellerNameKana", distFlg)
            ' setSingleDBData fills distFlg first, and getSingleDBDataRowAry then uses it to
            ' return the rows into distAry; sellerInfo is keyed by seller code with the kana as
            ' value.
            scr.getSingleDBDataRowAry(distAry, "grpMasterSellerNameKana", distFlg)

            For Each dt In distAry
                sellerInfo.Add(dt(scr.getExtraValue("M_SELLER_CD")), dt(scr.getExtraValue("MT_SELLER_KANA")))
            Next

            distAry = Nothing
            ' A fresh flag table is made so nothing left from the seller query carries into the
            ' store query.
            distFlg = New IT2EXHashTable()

            '納品先マスタ情報取得
            scr.setSingleDBData("grpStoreNameKana", distFlg)
            scr.getSingleDBDataRowAry(distAry, "grpStoreNameKana", distFlg)

            For Each dt In distAry
                storeInfo.Add(dt(scr.getExtraValue("MT_FINL_DELV_CD")), dt(scr.getExtraValue("MT_FINL_DELV_KANA")))
            Next

            'すべて選択項目設定後、CboSortを呼出
            CboSort()

            ' Every control in grpDetails is keyed by its own name, which lets setPfixVisible find
            ' "cboDetailA1" to "cboDetailA6".
            For Each foobar In grpDetails.Controls
                cllDetail.Add(foobar, foobar.Name())
            Next
            '最初のページキー１セット
            Me.txtPageNow.ValueText = 1
        Catch ex As Exception
            ' Any failure shows the message and stack trace, and the form stays open with whatever
            ' was set up so far.
            MsgBox(ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Exclamation, Text)
        End Try

    End Sub


    ''' <summary>
    ''' ToolBarボタンクリックイベント
    ''' </summary>
    ''' <param name="sender">send元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>ツールバーボタンクリック時の処理を行う</remarks>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Try
            Dim KeyNo As String = String.Empty
            Dim loopStartNo As Double

            KeyNo = cboKeyNo.Text.Trim

            ' The key combo is locked while the action is checked, and each message-and-Exit Sub
            ' path below sets it back to enabled first.
            cboKeyNo.Enabled = False

            If cboKeyNo.Text.Trim = String.Empty Then
                cboKeyNo.Text = KeyNo
            End If

            ' The mode is the button's position in the toolbar, so reordering the buttons changes
            ' what each one does.
            Me.PROC_MODE = Me.ToolBar1.Buttons.IndexOf(e.Button)

            Select Case Me.PROC_MODE
                Case 0
                    If cboKeyNo.Text.Trim.Length <= 0 Then

                        ' A value of 1 marks a generated number and 0 marks a typed one; the
                        ' manual-create check further down reads this flag.
                        Me.strFlg_AutoNum = 1
                        ' getAutoTradeNo signals a missing numbering master by returning the text
                        ' of False.
                        If getAutoTradeNo(0) <> False.ToString Then
                            cboKeyNo.Text = getAutoTradeNo(0)
                        Else
                            MsgBox("自動採番マスタの登録をしてください", MsgBoxStyle.Exclamation, Me.Text)
                            cboKeyNo.Enabled = True
                            Exit Sub
                        End If

                        ' The loop tries the next candidate while checkTradeNo("ALL") is above 0;
                        ' offsets 0 to 998 get checked, 999 in all, because the exit fires as soon
                        ' as loopStartNo reaches 1000 after the increment.
                        loopStartNo = 1

                        Do While checkTradeNo("ALL") > 0 '取引NOはすべてのテーブルに存在してはいけない
                            cboKeyNo.Text = getAutoTradeNo(loopStartNo) '次の自動採番コードを出してみる
                            loopStartNo += 1
                            'doLoop1000回したら警告を出してbreakする//
                            If loopStartNo >= 1000 Then
                                MsgBox("次回採番番号の検索回数を超えました" & vbCrLf & _
                                        "自動採番マスタにて【次回採番番号】を見直してください", MsgBoxStyle.Information, Me.Text)
                                cboKeyNo.Enabled = True
                                Exit Sub
                            End If
                        Loop
                    Else
                        Me.strFlg_AutoNum = 0
                    End If
                Case 1
                    If cboKeyNo.Text.Trim.Length <= 0 Then
                        MsgBox("取引番号が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                        cboKeyNo.Enabled = True
                        Exit Sub
                    End If
                Case 2
                    If cboKeyNo.Text.Trim.Length <= 0 Then
                        MsgBox("取引番号が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                        cboKeyNo.Enabled = True
                        Exit Sub
                    End If
            End Select

            ' Fixation can only be set for change or delete, when the FIX count is above 0; create
            ' mode always leaves it at 0.
            blnDataFixation = 0
            TradeNoMultiData = checkTradeNo("FIX")
            If Me.PROC_MODE = 1 And TradeNoMultiData > 0 Then
                blnDataFixation = 1
            ElseIf Me.PROC_MODE = 2 And TradeNoMultiData > 0 Then
                blnDataFixation = 1
            End If

            ' For fixed data the TEL existence checks are skipped, and the fixed-data block below
            ' decides what happens.
            If Not blnDataFixation = 1 Then
                '確定済みデータでなかったら下記チェックを行う
                TradeNoMultiData = checkTradeNo("TEL")

                '③-1 作成モードで取引Noが重複していないかチェック
                If Me.PROC_MODE = 0 And TradeNoMultiData >= 0 Then
                    MsgBox("入力した取引番号は既に存在しているため、作成できません", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    Exit Sub
                End If

                '③②③ 変更または削除モードで取引Noが存在するかチェック
                If Me.PROC_MODE = 1 And TradeNoMultiData <= 0 Then
                    MsgBox("入力・選択した取引番号は存在しないため、変更処理は行えません", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    Exit Sub
                ElseIf Me.PROC_MODE = 2 And TradeNoMultiData <= 0 Then
                    MsgBox("入力・選択した取引番号は存在しないため、削除処理は行えません", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    Exit Sub
                End If
            End If

            '変更または削除モードでコンボボックスの値がリストに存在しなかったらエラーを返す
            If (Me.PROC_MODE = 1 Or Me.PROC_MODE = 2) _
                AndAlso cboKeyNo.FindStringExact(Me.cboKeyNo.Text.Trim) = -1 Then
                MsgBox("入力・選択した取引番号は、指定した取引番号絞込条件外になります" & vbCrLf & _
                       "取引番号絞込条件を変更し、再度該当の取引番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                Exit Sub
            End If

            'マニュアルで新規登録する場合に、同じキーがあればエラーを返す
            If Me.strFlg_AutoNum = 0 And Me.PROC_MODE = 0 And checkTradeNo("ALL") >= 0 Then
                MsgBox("入力・選択した取引番号は既に存在しているため、作成できません" & vbCrLf & "※上記取引番号はオンライン受信データ、送信済データの可能性があります", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                Exit Sub
            End If

            '確定フラグ=1　and 出荷情報なしバージョンでない時は変更、削除処理は行えない
            If Not Info.USER_SHIPTYPE = 0 And blnDataFixation = 1 Then
                Call setDisplayShow()

                grpList.Enabled = False
                grpDetails.Enabled = False

                Call setPfixVisible(True)

                If Me.PROC_MODE = 1 Then
                    MsgBox("入力・選択した取引番号は出荷確定済のため、変更処理を行えません" & vbCrLf & _
                       "変更処理を行うには、当該データの出荷確定解除を行って下さい", MsgBoxStyle.Exclamation, Me.Text)
                ElseIf Me.PROC_MODE = 2 Then
                    MsgBox("入力・選択した取引番号は出荷確定済のため、削除処理を行えません" & vbCrLf & _
                       "削除処理を行うには、当該データの出荷確定解除を行って下さい", MsgBoxStyle.Exclamation, Me.Text)
                End If
                ' blnDataFixation is a member and is only ever set to 1, at the FIX check above,
                ' so it is also reset here before this exit.
                blnDataFixation = 0    '確定フラグ初期化 
                cboKeyNo.Enabled = True
                Exit Sub
            End If

            '画面表示メソッド
            Call setDisplayShow()

            ' Only change and delete rebind the two list combos to row 0 and rebuild the seller
            ' combo.
            If Me.PROC_MODE = 1 Or Me.PROC_MODE = 2 Then
                scr.setSingleObjectDataBind(Me.cboListColC.Name, Me.cboListColC, 0)
                scr.setSingleObjectDataBind(Me.cboListColD.Name, Me.cboListColD, 0)

                makeCboSeller()

            End If
            setDataInputMode()

            If blnDataFixation = 1 Then
                setPfixVisible(True)
                MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
            End If
            '明細数がMaxDetailCount設定以上だったら警告を表示する
            If LocalDs.Tables(0).Rows.Count > intDetailMaxCount Then
                MsgBox("該当データはチェーン指定最大明細数を超過しています" & vbCrLf & _
                   "該当データを確認してください" & vbCrLf & _
                   vbCrLf & _
                   "チェーン指定明細数：" & intDetailMaxCount.ToString & "行" & vbCrLf & _
                   "該当データ明細数　：" & LocalDs.Tables(0).Rows.Count.ToString & "行" _
                   , MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' True shows marker Pfix i only where cboDetailA i is visible, and False hides all six. A
    ''' missing name in either collection is caught here, and the function returns False.
    ''' </summary>
    Private Function setPfixVisible(ByVal blnOn As Boolean) As Boolean

        Dim i As Integer
        Try

            If blnOn = True Then
                For i = 1 To 6
                    If CType(cllDetail("cboDetailA" & i.ToString), IT2EXCcmbBox).Visible = True Then
                        CType(cllPfix("Pfix" & i.ToString), PictureBox).Visible = True
                    End If
                Next

            ElseIf blnOn = False Then
                For i = 1 To 6
                    CType(cllPfix("Pfix" & i.ToString), PictureBox).Visible = False
                Next
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' テキストボックス内容変更時のテキスト格納用
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>テキストボックス内容変更時のイベント</remarks>
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim objName As String
        Dim tempObj As Object

        Try
            ' Without a bound row there is nowhere to write the edit, so the change is dropped
            ' after the message.
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            objName = sender.Name()
            Dim columnName As String = scr.getSingleBindDBColumnName(objName)

            'DBColumnType 0:文字列 1:数値 2:日付

            Select Case scr.getSingleBindDBColumnType(objName)
                Case 0
                    tempObj = sender.text
                Case 1
                    If sender.text = Nothing Then
                        tempObj = 0
                    ElseIf IsNumeric(sender.text) Then
                        tempObj = CDec(sender.text)
                    Else
                        tempObj = sender.text
                    End If
                Case 2
                    If IsNumeric(sender.text) Then
                        '2006.03.14 コード変換
                        tempObj = CInt(sender.text)
                    Else
                        tempObj = sender.text
                    End If
            End Select

            '2006.03.14 コード値をここで代入する

            If CodeListValue(sender, tempObj) = False Then
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Writing the row enables and shows the record buttons, and blnDataChange marks the
            ' screen as having unsaved edits.
            ListDr.Item(columnName) = tempObj

            'ボタン制御
            Call setRecButtonEnabled(True)
            Call setRecButtonVisible(True)
            blnDataChange = True

        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 確定ボタンマウスエンター時イベント
    ''' </summary>
    ''' <param name="sender">呼び出し元オブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>確定ボタンマウスエンター時処理を行う</remarks>
    Private Sub toolbtnRec_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'エラー対策
        grpList.Focus()
    End Sub

#Region "入力チェック関連"
    ''' <summary>
    ''' Every row with a non-null product code must match some item of cboDetailA1, compared through
    ''' CodeListValue_String. blnCodeCheck is reset per row, and blnAllCheck ANDs the results. For
    ''' rows A, null and B, where only A is listed, the result is the "not registered" message. No
    ''' rows, or only null codes, give the "not selected" message.
    ''' </summary>
    Private Function itemCheck() As Boolean

        Try
            Dim blnCodeCheck As Boolean = False
            Dim blnAllCheck As Boolean = True
            Dim blnExistsData As Boolean = False

            For i = 0 To LocalDs.Tables(0).Rows.Count - 1

                'データが入っていたらコードチェックを行う
                If Not LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("cboDetailA")) Is DBNull.Value Then

                    '商品コードチェック
                    For j = 0 To Me.cboDetailA1.Items.Count - 1
                        If LocalDs.Tables(0).Rows(i)(scr.getGroupBindDBColumnName("cboDetailA")) = CodeListValue_String(Me.cboDetailA1.Items.Item(j)) Then
                            blnCodeCheck = True
                        End If
                    Next

                    ' The first unmatched row makes blnAllCheck False for good, but the loop still
                    ' scans the rest so that blnExistsData is set.
                    blnAllCheck = blnAllCheck And blnCodeCheck
                    blnCodeCheck = False

                    blnExistsData = True 'データ存在をTrueに

                End If
            Next

            'マスタに存在しない商品コードが入力されていたらエラー
            '商品コードが選択されていない表示も行う

            If blnAllCheck = True And blnExistsData = True Then
                itemCheck = True
            ElseIf blnExistsData = True Then
                MsgBox("商品マスタに登録されていない商品コードが入力・選択されています", MsgBoxStyle.Exclamation, Me.Text)
                itemCheck = False
            Else
                MsgBox("商品コードが選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                itemCheck = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function
#End Region

End Class
