' Sets up a screen for correcting goods rows. On load it builds a screen controller from an XML
' layout and fills the five filter combos and a key-number combo. It then shows the rows for
' whichever key the user picks. Changing a filter (WhereComboChanged) rebuilds the key list.
' Changing the key (KeyNoComboChanged) runs setDisplayShow, which calls getListData and
' setListShow to fill the row controls. These methods share scr, the row arrays ComboMakeDataDrAry
' and ListDrAry, cllList, the stored filter texts and the flags blnNoMsg and blnDataChange. Most
' code changes to combos or row controls happen with their handlers detached, and
' DataNextEditCheck decides whether a filter or key switch goes ahead.
Imports IT2CommonLib.CommonSubroutine
Imports IT2CommonLib.IT2EXFormatter

Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナーで生成されたコード "

#End Region

    ''' <summary>
    ''' Base OnLoad runs first. The order of the steps below matters: scr must exist and have read
    ''' its layout through initScreen before any other scr call. cllList must also be filled before
    ''' setTextBoxChangeEvent runs, because it looks controls up in cllList by name. Any exception
    ''' shows a message and disposes the form.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try

            MyBase.OnLoad(e)

            ' The four Pfix controls are stored under their own names so they can be fetched by
            ' name.
            cllPfix.add(Pfix1, Pfix1.Name)
            cllPfix.add(Pfix2, Pfix2.Name)
            cllPfix.add(Pfix3, Pfix3.Name)
            cllPfix.add(Pfix4, Pfix4.Name)

            ' False keeps the first empty result in makeKeyNoCombo silent. makeKeyNoCombo then
            ' sets the flag True, so later empty results show a message.
            blnNoMsg = False

            'initScreenに引き渡す引数の設定
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            'クラス初期設定 （必要情報設定、コントロール配置情報読込）
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))


            'oem対応
            'oemリソース設定
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' In OEM mode, scr swaps the icon, background and panel, and the toolbar buttons
                ' take their images from oemImageList.
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.ctlPanel)
                Me.toolbtnClose.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            'Title設定
            Me.Text = scr.getMyTitle

            'GroupBoxの入力を不活性、入力不可にする
            scr.setGroupBoxAllObjectProperty(Me.grpWhere, False)

            'Listのプロパティを設定（ToolBar以外のみ）
            scr.setGroupBoxAllObjectProperty(Me.grpList, True)

            '単一項目の設定
            scr.setSimpleObjectProperty(Me.cboKeyNo)
            scr.setSimpleObjectProperty(Me.lblKeyNo)
            '==================================================
            'コントロール関連設定
            '==================================================
            'Where条件関係
            setComboWhereGroup()
            '==================================================
            'ToolBar
            setToolButton(False)
            '==================================================
            'コンボボックス使用時有効
            setComboMakeDataRowAry()

            ' Each grpList control is stored under its own name. setTextBoxChangeEvent relies on
            ' txtY1..txtY4, txtX1..txtX4 and cboZ1..cboZ4 being among them. A duplicate name would
            ' make Collection.Add throw.
            cllList = New Collection

            '                                                '【LISTオブジェクトを登録】
            For Each wkControl In grpList.Controls           '【LISTで使用するオブジェクトを登録】
                cllList.Add(wkControl, wkControl.Name)       '【オブジェクト名にて登録】
                '【上記のように全てのオブジェクトはそのオブジェクト名にて登録】
            Next

            NoDataShow()

            ' A False result has already shown its message. Loading stops here, so CboSort and the
            ' start-history entry are skipped.
            If makeComboBox() = False Then Exit Sub

            CboSort()

            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills the item list of each grpList control whose name contains "cbo" anywhere
    ''' (case-sensitive), e.g. "cboZ1". If any fill throws, it shows a message and returns False.
    ''' </summary>
    Private Function makeComboBox() As Boolean
        Try

            For Each wkControl In Me.grpList.Controls
                If wkControl.name.ToString.IndexOf("cbo") >= 0 Then

                    'アイテムの設定
                    scr.setComboBoxItem(wkControl, Nothing)

                End If
            Next

            Return True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細COMBO表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

            Return False
        End Try
    End Function

#Region "関数"
    ''' <summary>
    ''' Enables and shows the record button together, or disables and hides it together. Each helper
    ''' catches its own errors and disposes the form.
    ''' </summary>
    Public Sub setToolButton(ByVal blnOn As Boolean)
        Try

            setRecButtonEnabled(blnOn)

            setRecButtonVisible(blnOn)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Registers all five filter combos with scr under the grpWhere name. getComboSQLWhere later
    ''' builds the filter conditions from this group.
    ''' </summary>
    Public Sub setComboWhereGroup()
        Try

            scr.setComboSQLWhereGroup(Me.grpWhere.Name, Me.cboWhere1)
            scr.setComboSQLWhereGroup(Me.grpWhere.Name, Me.cboWhere2)
            scr.setComboSQLWhereGroup(Me.grpWhere.Name, Me.cboWhere3)
            scr.setComboSQLWhereGroup(Me.grpWhere.Name, Me.cboWhere4)
            scr.setComboSQLWhereGroup(Me.grpWhere.Name, Me.cboWhere5)


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    Public Sub setRecButtonEnabled(ByVal EnabledFlg As Boolean)
        Try

            Me.toolbtnRec.Enabled = EnabledFlg

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    Public Sub setRecButtonVisible(ByVal visibleFlg As Boolean)
        Try

            Me.toolbtnRec.Visible = visibleFlg

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Enabling or disabling the group box affects every filter combo inside it at once.
    ''' </summary>
    Public Sub setCboWhereEnabled(ByVal EnabledFlg As Boolean)
        Try

            Me.grpWhere.Enabled = EnabledFlg

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    Public Sub setCboWhereVisible(ByVal visibleFlg As Boolean)
        Try

            Me.grpWhere.Visible = visibleFlg

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    '================================================
    'コンボ削除、再作成用
    '================================================
    Public Sub setWhereComboHandle(ByVal setMode As Boolean)
        ' True attaches WhereComboChanged to the five filter combos, and False detaches it.
        ' AddHandler attaches again on every call, so each True call here follows a False call;
        ' otherwise the handler would run more than once per change. RemoveHandler with a new
        ' delegate works because delegates with the same target and method compare equal.
        Try

            If setMode Then
                '処理モードComboBOX
                AddHandler Me.cboWhere1.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                AddHandler Me.cboWhere2.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                AddHandler Me.cboWhere3.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                AddHandler Me.cboWhere4.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                AddHandler Me.cboWhere5.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)


            Else
                '処理モードComboBOX
                RemoveHandler Me.cboWhere1.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                RemoveHandler Me.cboWhere2.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                RemoveHandler Me.cboWhere3.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                RemoveHandler Me.cboWhere4.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)
                RemoveHandler Me.cboWhere5.SelectedIndexChanged, New EventHandler(AddressOf WhereComboChanged)

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Sub setKeyNoComboHandle(ByVal setMode As Boolean)
        Try

            ' Same add/remove pairing as for the filter combos, but for the key combo alone.
            If setMode Then
                'ComboBOX
                AddHandler Me.cboKeyNo.SelectedIndexChanged, New EventHandler(AddressOf KeyNoComboChanged)
            Else
                RemoveHandler Me.cboKeyNo.SelectedIndexChanged, New EventHandler(AddressOf KeyNoComboChanged)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '行イベントのON OFF
    Public Sub setTextBoxChangeEvent(ByVal setMode As Boolean)

        ' For rows 1 to 4, attaches or detaches the text handler on txtY and txtX and the
        ' selection handler on cboZ. The lookups fail if cllList lacks one of these names. There
        ' is no catch here, so the caller's catch reports the error.
        Dim intCount As Integer

        If setMode Then

            For intCount = 1 To 4

                AddHandler CType(cllList("txtY" & intCount.ToString()), IT2CommonLib.IT2EXCtextBox).TextChanged, New EventHandler(AddressOf Me.txtYX_TextChanged)
                AddHandler CType(cllList("txtX" & intCount.ToString()), IT2CommonLib.IT2EXCtextBox).TextChanged, New EventHandler(AddressOf Me.txtYX_TextChanged)

                AddHandler CType(cllList("cboZ" & intCount.ToString()), IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, New EventHandler(AddressOf Me.cbo_SelectedIndexChanged)

            Next

        Else

            For intCount = 1 To 4

                RemoveHandler CType(cllList("txtY" & intCount.ToString()), IT2CommonLib.IT2EXCtextBox).TextChanged, New EventHandler(AddressOf Me.txtYX_TextChanged)
                RemoveHandler CType(cllList("txtX" & intCount.ToString()), IT2CommonLib.IT2EXCtextBox).TextChanged, New EventHandler(AddressOf Me.txtYX_TextChanged)

                RemoveHandler CType(cllList("cboZ" & intCount.ToString()), IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, New EventHandler(AddressOf Me.cbo_SelectedIndexChanged)

            Next

        End If

    End Sub

#End Region

#Region "イベント"

    Public Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim intNextFocus As Object

        ' Focus moves to the filter group before the check runs.
        grpWhere.Focus()

        'WHERE未入力でもOK
        Try

            ' True makes makeKeyNoCombo report an empty result caused by a filter change.
            blnNoMsg = True

            ' When DataNextEditCheck returns False, the filter change is not applied. The key
            ' list, the rows and the stored filter texts stay as they were, the changed filter
            ' goes back to its stored text and the focus moves on.
            If DataNextEditCheck() = False Then


                'Where条件用のcomboBoxの処理
                setWhereComboHandle(False)

                ' Index 8 is the ninth character of the sender's name, e.g. "cboWhere3" gives "3".
                ' intNextFocus holds that string, and VB converts it when comparing with the
                ' integers below. The filter handlers are detached while the old text is restored,
                ' so restoring does not rerun this handler. Focus moves to the next combo, and 5
                ' wraps around to 1.
                intNextFocus = sender.name.substring(8, 1)
                If intNextFocus = 1 Then
                    cboWhere1.Text = strCboWhere1
                    cboWhere2.Focus()
                ElseIf intNextFocus = 2 Then
                    cboWhere2.Text = strCboWhere2
                    cboWhere3.Focus()
                ElseIf intNextFocus = 3 Then
                    cboWhere3.Text = strCboWhere3
                    cboWhere4.Focus()
                ElseIf intNextFocus = 4 Then
                    cboWhere4.Text = strCboWhere4
                    cboWhere5.Focus()
                ElseIf intNextFocus = 5 Then
                    cboWhere5.Text = strCboWhere5
                    cboWhere1.Focus()
                End If

                setWhereComboHandle(True)

                Exit Sub

            End If

            ' The check accepted the switch, so the pending-change flag is cleared.
            blnDataChange = False

            '行イベントの無効
            setTextBoxChangeEvent(False)

            Me.cboKeyNo.Text = ""
            Me.cboKeyNo.selectedIndex = -1

            ' The filter is built from all five filter combos. ComboMakeDataDrAry is reloaded with
            ' it, and the key list is rebuilt from those rows.
            Dim whereHash = scr.getComboSQLWhere(Me.grpWhere.Name)

            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, Me.grpWhere.Name, whereHash)

            makeKeyNoCombo()

            '文字列の保持
            '==============================
            ' ドロップダウンから選択したコンボボックスの値によって、格納する変数を変更する。
            '------------------------------

            intNextFocus = sender.name.substring(8, 1)

            ' Only the changed combo's accepted text is stored. These stored texts are what the
            ' rejected path restores on a later change.
            If intNextFocus = 1 Then
                strCboWhere1 = CType(Me.cboWhere1, IT2CommonLib.IT2EXCcmbBox).Text
            ElseIf intNextFocus = 2 Then
                strCboWhere2 = CType(Me.cboWhere2, IT2CommonLib.IT2EXCcmbBox).Text
            ElseIf intNextFocus = 3 Then
                strCboWhere3 = CType(Me.cboWhere3, IT2CommonLib.IT2EXCcmbBox).Text
            ElseIf intNextFocus = 4 Then
                strCboWhere4 = CType(Me.cboWhere4, IT2CommonLib.IT2EXCcmbBox).Text
            ElseIf intNextFocus = 5 Then
                strCboWhere5 = CType(Me.cboWhere5, IT2CommonLib.IT2EXCcmbBox).Text
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.cboWhere1.Focus()

        Try

            ' strNow takes the current time before the edit check runs.
            strNow = DateTime.Now

            If DataNextEditCheck() = False Then
                setKeyNoComboHandle(False)
                ' On rejection, the key of the rows still shown is put back: the cboKeyNo-bound
                ' column of the first ListDrAry row. This relies on ListDrAry holding at least one
                ' row. The handler is detached so setting the text does not rerun this method.
                Me.cboKeyNo.text = ListDrAry(0).Item(scr.getSingleBindDBColumnName("cboKeyNo"))
                setKeyNoComboHandle(True)
                Exit Sub
            End If

            '2008.09.01 欠品修正
            blnDataChange = False

            ' Or evaluates both sides. No selection or blank text gives the empty display;
            ' anything else loads that key's rows.
            If (Me.cboKeyNo.selectedIndex < 0 Or Me.cboKeyNo.Text.Trim() = "") Then
                NoDataShow()
            Else
                setDisplayShow()
            End If

            ' After either path, the record button ends up disabled and hidden.
            setToolButton(False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Sub makeWhereCombo()
        Try

            ' Reads grpWhere rows with no filter into ComboMakeDataDrAry, then fills every filter
            ' combo from them. This overwrites ComboMakeDataDrAry, which makeKeyNoCombo reads
            ' next.
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, Me.grpWhere.Name)

            scr.setComboBoxItemFromDataRowGroup(Me.grpWhere.Name, ComboMakeDataDrAry)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Sub makeKeyNoCombo()
        Try
            'キーNo ComboBox の設定
            scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, Me.cboKeyNo, False)

            ' Nothing and zero rows are both treated as no data. A message appears only when
            ' blnNoMsg is True; otherwise the flag is set. During load, for example, the flag is
            ' False, so the result is silent and the flag becomes True.
            If IsNothing(ComboMakeDataDrAry) = True Then

                If blnNoMsg = True Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    blnNoMsg = True

                End If

            ElseIf ComboMakeDataDrAry.Length = 0 Then

                If blnNoMsg = True Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    blnNoMsg = True

                End If
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' A failure here closes the form rather than disposing it.
            Me.Close()
        End Try
    End Sub

    Public Sub setComboMakeDataRowAry()
        Try

            '一旦はずす
            setWhereComboHandle(False)

            ' Both combo handlers are detached so filling the combos does not run them. The key
            ' combo is then built from the same unfiltered rows as the filter combos, and the
            ' handlers are reattached.
            setKeyNoComboHandle(False)

            scr.setGroupDBData(Me.grpWhere.Name)

            makeWhereCombo()
            makeKeyNoCombo()

            setWhereComboHandle(True)
            setKeyNoComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub


    Public Sub getListData()
        Try

            'Listデータセット
            'キー毎に複数データを抽出する場合
            Dim whereHash = New IT2CommonLib.IT2EXHashTable
            whereHash = scr.getComboSQLWhere(Me.grpWhere.Name)
            ' The selected key's condition is added to the filter conditions in the same hash. ""
            ' is passed through as given.
            scr.setDBWhereHashWithComboBox(Me.cboKeyNo, whereHash, "")

            '一覧表示するデータを登録
            scr.setGroupDBData(Me.grpList.Name, whereHash)

            ' The list group is loaded with the combined conditions, and its rows are copied into
            ' ListDrAry for binding.
            scr.getGroupDBDataRowArray(ListDrAry, Me.grpList.Name)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    Public Sub setDisplayShow()
        Try
            '行イベントの無効
            setTextBoxChangeEvent(False)

            ' Each load first resets the required-input marks on the list controls and hides the
            ' Pfix controls. A ship-fixed result shows them again below.
            DisplayInit()

            getListData()

            ' setListShow turns the row handlers back on at its end, so setPaging,
            ' TotalCalculation and the later steps run with them attached.
            setListShow(0)

            setPaging()

            If Info.CHAIN_MODE = "15001" Then

                'キー項目赤色表示
                setRedText(True)

            End If

            '明細部活性化・入力可
            grpList.Enabled = True

            TotalCalculation()

            '出荷確定時
            'STEP１－１．該当の商品ｺｰﾄﾞに出荷確定済ﾃﾞｰﾀが含まれているかをﾁｪｯｸする
            If (checkShipFix() > 0) Then

                ' A positive checkShipFix count shows the Pfix controls. When USER_SHIPTYPE is
                ' nonzero, the user gets a warning to undo the ship fix first; when it is zero,
                ' only an information message appears.
                setPfixVisible(True)

                If Info.USER_SHIPTYPE <> 0 Then
                    MsgBox("該当の商品コードには、出荷確定済データが含まれています" & vbCrLf & _
                           "出荷確定済データの変更処理を行うには、当該商品コードが含まれるデータの出荷確定解除を行って下さい", _
                           MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                Else
                    MsgBox("該当の商品コードには、出荷確定済データが含まれています", _
                           MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
                End If

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    'ページング処理
    Public Sub setListShow(ByVal RowNo As Integer)
        Try
            '行イベントの無効
            setTextBoxChangeEvent(False)

            ' listRowNo records which row binding starts from.
            listRowNo = RowNo

            '                                                '【データ設定】
            'データバインド
            scr.setGroupObjectDataBind(Me.grpList.Name, ListDrAry, RowNo)

            'データのないオブジェクトをInVisible
            scr.setGroupObjectVisibleFlase(Me.grpList.Name, ListDrAry.Length)

            '行イベントの有効
            setTextBoxChangeEvent(True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    Public Sub DisplayInit()
        Try

            ' Resets the required-input marks on every list control before new rows are loaded.
            scr.initInputMustBe(Me.grpList.Controls)

            setPfixVisible(False)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

#End Region

End Class
