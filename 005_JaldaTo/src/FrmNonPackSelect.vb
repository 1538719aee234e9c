' Lets the user pick a delivery date and a seller, then opens either the pre-fixation form
' (btnNew) or the fixation form (btnDel) for the matching non-pack data. OnLoad calls
' MakeInitDisplay, which builds the screen-control object from the chain XML layout, fills the
' date combo according to the user's shipping condition, attaches the seller-combo handler and
' loads the sellers. ParaSHIPMENT_DELIVERYTYPE decides which date key names both buttons send. The
' NonPack object collects the chosen date, seller and contact fields and is handed by reference to
' the child form. SellerInfoDataDr holds the seller rows that line up with the seller combo.
Imports System.IO
Imports IT2CommonLib

Public Class FrmNonPackSelect
    Inherits System.Windows.Forms.Form

    '-----変数宣言
    '《INIファイルから取得》
    '表示IDの指定(処理Noと置き換える)
    Private DISPLAY_ID As String = "DISP_FrmNonPackSelect"

    '表示名の指定(処理Noと置き換える)
    Private DISPLAY_NAME As String = "FrmNonPackSelect"

    '共通-------------------------------
    '共有情報クラス
    Private Info As IT2ShareInfo.clsShareInfo


    '共有関連-------------------------------
    'クラス変数設定------------
    Private NonPack As New clsNonPack

    '画面制御クラス
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Filled once by makeSellerInfo, and combo item i is built from row i. SellerCdComboChanged
    ''' therefore uses cboSellerCd.SelectedIndex directly as an index into this array.
    ''' </summary>
    Private SellerInfoDataDr() As DataRow 'DataTable
    ''' <summary>
    ''' 0 selects the direct delivery date and 1 the final delivery date. Set in makeWhereAddCombo,
    ''' it is read by both buttons to choose the date key and, for btnDel, the query name.
    ''' </summary>
    Private ParaSHIPMENT_DELIVERYTYPE As Integer

    ''' <summary>
    ''' This is the constructor the form needs in order to work. Info must be set before OnLoad,
    ''' because MakeInitDisplay reads Info.DBECTL first.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '共有情報クラスの参照引渡し
        Info = paraInfo

    End Sub

    ''' <summary>
    ''' Leaves Info as Nothing. When this form loads, MakeInitDisplay then throws at Info.DBECTL,
    ''' shows the error message and disposes the form.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    ' 画面レイアウト作成
    Protected Overloads Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Overrides OnLoad without calling MyBase.OnLoad, so the form's Load event is not raised
        ' and all setup runs through MakeInitDisplay.
        Call MakeInitDisplay()
    End Sub

    '初期画面処理
    Private Sub MakeInitDisplay()
        ' The order matters. scr must exist before any other step. The seller-combo handler is
        ' attached before makeSellerInfo, so when a lone seller is auto-selected the handler
        ' already fires and fills the seller text boxes.
        Try
            '画面制御クラスの作成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            '画面の作成
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'OEM対応
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' In OEM mode the icon, background and panel are handed to the screen control, and
                ' the toolbar switches to oemImageList, where the exit button uses image 0.
                Call scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Panel1)
                ToolBar1.ImageList = oemImageList
                toolbtnExit.ImageIndex = 0
            End If

            'チェーン名設定
            Me.Text = scr.getMyTitle()

            'グループによるコントロール設定
            Call scr.setGroupBoxAllObjectProperty(grpProcDate, False)
            Call scr.setGroupBoxAllObjectProperty(grpSellerInfo, True)


            Call scr.setSimpleObjectProperty(btnNew)
            Call scr.setSimpleObjectProperty(btnDel)


            'テキストボックスのクリア
            Call ClearText()

            'コンボボックスのWhere文字を設定

            Call setComboWhereGroup()

            '初期処理の履歴を処理履歴に残す
            Call Info.setProcHistory(Me.Text, "画面開始", 0)

            ' A False result has already shown its own message, and the form is then disposed.
            If makeWhereAddCombo() = False Then
                Me.Dispose()
            End If

            'コンボボックスイベントの追加
            Call setWhereAddComboHandle(True)

            '初期表示
            Call makeSellerInfo()
            ' The fix-list table is replaced with a new empty DataTable before MakeColumnFixList
            ' is called.
            NonPack.dtFixListSQL = New DataTable()
            Call NonPack.MakeColumnFixList()

        Catch ex As Exception
            ' Any exception during setup ends here. The message and stack trace are shown and the
            ' form is disposed.
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the date combo and its label are filled, or False after showing a message.
    ''' The caller disposes the form on False.
    ''' </summary>
    Private Function makeWhereAddCombo() As Boolean
        Dim dr() As DataRow
        Dim htDeliveryBrand As New IT2CommonLib.IT2EXHashTable()
        Try
            ' Only condition 0 maps to the direct date. Any other value, for example 2, falls to
            ' Case Else and uses the final date (1), the same as condition 1.
            Select Case Info.USER_SHIP_CONDITION
                Case 0
                    'DirctDeliv
                    ParaSHIPMENT_DELIVERYTYPE = 0
                Case 1
                    '※「最終納品先を基準に梱包」の場合はFinlDelivでOK
                    ParaSHIPMENT_DELIVERYTYPE = 1
                Case Else
                    ParaSHIPMENT_DELIVERYTYPE = 1
            End Select

            Select Case ParaSHIPMENT_DELIVERYTYPE
                ' In direct mode the rows come from the grpProcDirctDate query, and the label text
                ' comes from the DIRCT_DATE_NAME extra value.
                Case 0

                    'データの設定
                    scr.setSingleDBData("grpProcDirctDate")

                    'データの取得
                    scr.getSingleDBDataRowAry(dr, "grpProcDirctDate")
                    lblTargetDate.Text = scr.getExtraValue("DIRCT_DATE_NAME")

                ' In final mode the rows come from grpProcFinlDate, and the label text comes from
                ' FINL_DATE_NAME.
                Case 1

                    'データの設定
                    scr.setSingleDBData("grpProcFinlDate")

                    'データの取得
                    scr.getSingleDBDataRowAry(dr, "grpProcFinlDate")

                    'コンボボックスに出力

                    Call scr.setComboBoxItemFromDataRow(dr, cboTargetDate, False)

                    '納品日ラベル

                    lblTargetDate.Text = scr.getExtraValue("FINL_DATE_NAME")
                Case Else
                    MsgBox("納品日の取得に失敗しました", MsgBoxStyle.Critical, Text)
                    Return False

            End Select

            'コンボボックスに出力
            Call scr.setComboBoxItemFromDataRow(dr, cboTargetDate, False)

            'コンボボックスの初期フォーカス
            If cboTargetDate.Items.Count <> 0 Then
                ' Selects the first entry, which is blank: the user chooses the date (else 納品日は必須入力です).
                cboTargetDate.SelectedIndex() = 0
            End If

            '直接納品先納日(ID=00_DIRCT_DATE)が入っていないデータが存在するか判定
            '※「最終納品先を基準に梱包」する場合は特にメッセージは表示しない

            If Not (Info.USER_SHIP_CONDITION = 1) Then
                ' The warning appears for every condition except 1, including values such as 2
                ' that still use the final date. checkDirectNull returns 1 only when the
                ' CheckDirectNull query returns rows.
                If (checkDirectNull() = 1) Then
                    MsgBox("（注）受注データに直接納品日が設定されていないデータが存在します" & vbNewLine & vbNewLine & _
                        "出荷梱包作成条件で『直接納品先納品日』を選択されているため、上記データの出荷確定を行うことはできません" & vbNewLine & _
                        "上記データの出荷確定を行うには出荷梱包作成条件で『最終納品先納品日』を選択する必要があります", _
                        MsgBoxStyle.Exclamation, MyBase.Text)
                End If
            End If

            Return True
        Catch ex As Exception
            MsgBox("納品日の取得に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Registers cboSellerCd under the grpSellerInfo group name. A failure shows a message and
    ''' disposes the form.
    ''' </summary>
    Private Sub setComboWhereGroup()
        Try

            scr.setComboSQLWhereGroup(grpSellerInfo.Name, cboSellerCd)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Each combo item is built as "code:name  branch/shipcd", using the columns bound to those
    ''' four controls. For example, code 10, name A, branch 01 and ship code 5 give "10:A  01/5".
    ''' </summary>
    Private Sub makeSellerInfo()
        Dim htDeliveryBrand As New IT2CommonLib.IT2EXHashTable()
        Try

            scr.setSingleDBData("grpSellerInfo")

            Call scr.getSingleDBDataRowAry(SellerInfoDataDr, "grpSellerInfo")
            For i As Integer = 0 To SellerInfoDataDr.Length - 1
                cboSellerCd.Items.Add(SellerInfoDataDr(i)(scr.getSingleBindDBColumnName("cboSellerCd")) & ":" & _
                SellerInfoDataDr(i)(scr.getSingleBindDBColumnName("txtSellerName")) & "  " & _
                SellerInfoDataDr(i)(scr.getSingleBindDBColumnName("txtSellerBranch")) & "/" & _
                SellerInfoDataDr(i)(scr.getSingleBindDBColumnName("txtShipCd")))
            Next

            ' Exactly one seller is selected automatically, which fires SellerCdComboChanged
            ' because the handler is already attached. With zero sellers or several sellers,
            ' nothing is selected and pSellerCd stays unset until the user chooses.
            If cboSellerCd.Items.Count = 1 Then
                cboSellerCd.SelectedIndex = 0
                NonPack.pSellerCd = SellerInfoDataDr(0)(scr.getSingleBindDBColumnName("cboSellerCd"))
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub


    ''' <summary>
    ''' True attaches SellerCdComboChanged and False detaches it. The only call, in MakeInitDisplay,
    ''' passes True.
    ''' </summary>
    Private Sub setWhereAddComboHandle(ByVal setMode As Boolean)
        Try
            If setMode = True Then
                'インスタンスイベントの追加
                AddHandler cboSellerCd.SelectedIndexChanged, New System.EventHandler(AddressOf SellerCdComboChanged)
            Else
                'インスタンスイベントの削除
                RemoveHandler cboSellerCd.SelectedIndexChanged, AddressOf SellerCdComboChanged
            End If


        Catch ex As Exception
            MsgBox("イベント設定の作成に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
        End Try

    End Sub

    ''' <summary>
    ''' Sets pSellerCd and binds the eight seller and contact text boxes from the row at the
    ''' selected index. A SelectedIndex of -1 would make the array index throw, and the Catch below
    ''' would report it.
    ''' </summary>
    Private Sub SellerCdComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'いったんグループの次に飛ぶ
        grpSellerInfo.Focus()

        Try
            NonPack.pSellerCd = SellerInfoDataDr(cboSellerCd.SelectedIndex)(scr.getSingleBindDBColumnName("cboSellerCd"))


            scr.setSingleObjectDataBind(txtSellerGln.Name, txtSellerGln, SellerInfoDataDr(cboSellerCd.SelectedIndex))

            scr.setSingleObjectDataBind(txtSellerName.Name, txtSellerName, SellerInfoDataDr(cboSellerCd.SelectedIndex))
            scr.setSingleObjectDataBind(txtSellerBranch.Name, txtSellerBranch, SellerInfoDataDr(cboSellerCd.SelectedIndex))
            scr.setSingleObjectDataBind(txtShipCd.Name, txtShipCd, SellerInfoDataDr(cboSellerCd.SelectedIndex))

            scr.setSingleObjectDataBind(txtPerson.Name, txtPerson, SellerInfoDataDr(cboSellerCd.SelectedIndex))
            scr.setSingleObjectDataBind(txtPersonKana.Name, txtPersonKana, SellerInfoDataDr(cboSellerCd.SelectedIndex))

            scr.setSingleObjectDataBind(txtTel.Name, txtTel, SellerInfoDataDr(cboSellerCd.SelectedIndex))
            scr.setSingleObjectDataBind(txtFax.Name, txtFax, SellerInfoDataDr(cboSellerCd.SelectedIndex))

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
        End Try
        Exit Sub
    End Sub

    'コントロールイベント（ツールバー）
    Private Sub ctlToolBar_Exit_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
    Handles ToolBar1.ButtonClick

        'フォームの終了

        Call Me.Close()

    End Sub

    '閉じるボタンをクリックした時の処理
    Protected Overloads Overrides Sub OnClosed(ByVal e As EventArgs)

        ' Disposing on close releases the form as soon as it is closed, whether through the
        ' toolbar or the window's close box.
        Call Me.Dispose()

    End Sub

    ''' <summary>
    ''' Resets the combos and all eight seller and contact text boxes before any data is loaded.
    ''' </summary>
    Private Sub ClearText()
        cboTargetDate.Text = String.Empty
        cboSellerCd.Text = String.Empty
        txtSellerBranch.Text = String.Empty
        txtShipCd.Text = String.Empty


        txtSellerName.Text = String.Empty
        txtSellerGln.Text = String.Empty

        txtPerson.Text = String.Empty
        txtPersonKana.Text = String.Empty

        txtTel.Text = String.Empty
        txtFax.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Checks the date group first and then the seller group. Only the first message of the first
    ''' failing group is shown, and False stops the calling button.
    ''' </summary>
    Public Function procCheckInputMustBe() As Boolean
        Dim arrMsg As System.Collections.ArrayList

        arrMsg = scr.checkInputMustBe(grpProcDate.Controls)

        If arrMsg.Count <> 0 Then
            MsgBox(arrMsg(0), MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If

        arrMsg = scr.checkInputMustBe(grpSellerInfo.Controls)

        If arrMsg.Count <> 0 Then
            MsgBox(arrMsg(0), MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Checks that data exists with the BtnNew query. If it does, reads the non-pack info with
    ''' ReadNPInfo and opens FrmNonPackPreFixation modally with the shared NonPack object.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Try
            Dim ht As New IT2CommonLib.IT2EXHashTable()

            If procCheckInputMustBe() = False Then
                Exit Sub
            End If
            If ParaSHIPMENT_DELIVERYTYPE = 1 Then
                ' The combo text passes through Int, so it is sent as a whole number. For example,
                ' "20.5" is sent as 20.
                ht.Add(scr.getExtraValue("FINL_DELV_DATE"), Int(cboTargetDate.Text))
            Else
                ht.Add(scr.getExtraValue("DIRCT_DELV_DATE"), Int(cboTargetDate.Text))
            End If
            ht.Add(scr.getExtraValue("SELLER_CD"), NonPack.pSellerCd)
            ' For the BtnNew query a blank branch or ship code is sent as DBNull. The ReadNPInfo
            ' query below and btnDel send "" for the same blank value.
            If txtSellerBranch.Text.Trim = String.Empty Then
                ht.Add(scr.getExtraValue("OLSELLER_BRANCH"), DBNull.Value)
            Else
                ht.Add(scr.getExtraValue("OLSELLER_BRANCH"), txtSellerBranch.Text)
            End If
            If txtShipCd.Text.Trim = String.Empty Then
                ht.Add(scr.getExtraValue("OLSHIP_CD"), DBNull.Value)
            Else
                ht.Add(scr.getExtraValue("OLSHIP_CD"), txtShipCd.Text)
            End If

            scr.setSingleDBData("BtnNew", ht)

            scr.getSingleDBDataSet(NonPack.dsAll_Select, "BtnNew")

            ' Select() with no filter returns every row, so this test means the first table is not
            ' empty.
            If NonPack.dsAll_Select.Tables(0).Select().Length > 0 Then
                ht.Clear()
                If ParaSHIPMENT_DELIVERYTYPE = 1 Then
                    ht.Add(scr.getExtraValue("NPFINL_DELV_DATE"), Int(cboTargetDate.Text))
                Else
                    ht.Add(scr.getExtraValue("NPDIRCT_DELV_DATE"), Int(cboTargetDate.Text))
                End If
                ht.Add(scr.getExtraValue("NPSELLER_CD"), NonPack.pSellerCd)
                If txtSellerBranch.Text.Trim = String.Empty Then
                    ht.Add(scr.getExtraValue("NPSELLER_BRANCH"), "")
                Else
                    ht.Add(scr.getExtraValue("NPSELLER_BRANCH"), txtSellerBranch.Text)
                End If
                If txtShipCd.Text.Trim = String.Empty Then
                    ht.Add(scr.getExtraValue("NPSHIP_CD"), "")
                Else
                    ht.Add(scr.getExtraValue("NPSHIP_CD"), txtShipCd.Text)
                End If
                scr.setSingleDBData("ReadNPInfo", ht)

                scr.getSingleDBDataSet(NonPack.dsNonPackInfo, "ReadNPInfo")

                ' np_AddColumn is called only after dsNonPackInfo has been filled by ReadNPInfo.
                Call NonPack.np_AddColumn()

                ' Buttons and combos stay locked while the child form is open, so the date and
                ' seller cannot change under it. They are re-enabled after ShowDialog returns.
                btnNew.Enabled = False
                btnDel.Enabled = False

                cboTargetDate.Enabled = False
                cboSellerCd.Enabled = False
                ' Everything the child form needs is copied into NonPack here. Branch and ship
                ' code are trimmed, unlike the values sent to the queries above.
                NonPack.sProc_Date = cboTargetDate.Text()
                NonPack.sProc_Date_Name = lblTargetDate.Text()
                NonPack.pPerson = txtPerson.Text
                NonPack.pPersonKana = txtPersonKana.Text
                NonPack.pTel = txtTel.Text
                NonPack.pFAX = txtFax.Text
                NonPack.pSellerBranch = txtSellerBranch.Text.Trim()
                NonPack.pShipCd = txtShipCd.Text.Trim()
                Dim ShipFixSelect As New FrmNonPackPreFixation(Info, NonPack)
                ' ShowDialog blocks until the child form closes, and only then does disposal and
                ' re-enabling run.
                ShipFixSelect.ShowDialog() : Me.Enabled = True
                ShipFixSelect.Dispose()

                btnNew.Enabled = True
                btnDel.Enabled = True

                cboTargetDate.Enabled = True
                cboSellerCd.Enabled = True
            Else
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
            ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same checks and keys as btnNew_Click, but the query is ProcFinlDate or
    ''' ProcDirctDate depending on the delivery type. When rows are found it opens
    ''' FrmNonPackFixation.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If procCheckInputMustBe() = False Then Exit Sub

        Dim ht As New IT2CommonLib.IT2EXHashTable()

        If ParaSHIPMENT_DELIVERYTYPE = 1 Then
            ht.Add(scr.getExtraValue("FINL_DELV_DATE"), Int(cboTargetDate.Text))
        Else
            ht.Add(scr.getExtraValue("DIRCT_DELV_DATE"), Int(cboTargetDate.Text))
        End If
        ht.Add(scr.getExtraValue("SELLER_CD"), NonPack.pSellerCd)
        If txtSellerBranch.Text.Trim = String.Empty Then
            ht.Add(scr.getExtraValue("SELLER_BRANCH"), "")
        Else
            ht.Add(scr.getExtraValue("SELLER_BRANCH"), txtSellerBranch.Text)
        End If
        If txtShipCd.Text.Trim = String.Empty Then
            ht.Add(scr.getExtraValue("SHIP_CD"), "")
        Else
            ht.Add(scr.getExtraValue("SHIP_CD"), txtShipCd.Text)
        End If

        If ParaSHIPMENT_DELIVERYTYPE = 1 Then
            scr.setSingleDBData("ProcFinlDate", ht)
            scr.getSingleDBDataSet(NonPack.dsAll_Select, "ProcFinlDate")
        Else
            scr.setSingleDBData("ProcDirctDate", ht)
            scr.getSingleDBDataSet(NonPack.dsAll_Select, "ProcDirctDate")
        End If

        If NonPack.dsAll_Select.Tables(0).Select().Length > 0 Then
            ' The whole form is disabled during the dialog and re-enabled both right after
            ' ShowDialog and after Dispose.
            Me.Enabled = False
            NonPack.sProc_Date = cboTargetDate.Text()
            NonPack.sProc_Date_Name = lblTargetDate.Text()
            ' intSelectMode is set to 1 only on this path. btnNew_Click never sets it, so NonPack
            ' keeps whatever value it last held.
            NonPack.intSelectMode = 1
            Dim ShipFixSelect As New FrmNonPackFixation(Info, NonPack)
            ShipFixSelect.ShowDialog() : Me.Enabled = True
            ShipFixSelect.Dispose()
            Me.Enabled = True
        Else
            MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the CheckDirectNull query returns any rows. It returns -1 when there are none
    ''' or when an error occurs, so an error never triggers the caller's warning.
    ''' </summary>
    Private Function checkDirectNull() As Integer
        Dim dr() As DataRow

        Try
            'データの設定
            scr.setSingleDBData("CheckDirectNull")
            'データの取得
            scr.getSingleDBDataRowAry(dr, "CheckDirectNull")
            If dr.Length = 0 Then
                'データなし
                Return -1
            End If

            Return 1

        Catch ex As Exception
            MsgBox(ex.Message() & vbNewLine & _
            ex.StackTrace(), MsgBoxStyle.Exclamation, Text)
            Return -1
        End Try
    End Function

End Class
