' Shows and edits one order-ship slip: a header row (ListDr) bound to grpList and detail rows
' (DetailDrAry) bound to grpDetails through the screen controller scr, which MakeInitDisplay loads
' from the screen XML. Choosing a slip in cboKeyNo runs setDisplayShow, which loads the header and
' lines, pages the lines and checks whether the slip is already ship-fixed. Typing in a header or
' line control writes the value back into its bound row, recalculates line amounts and header
' totals, and sets blnDataChange. setHandleOff and setHandleOn bracket each programmatic change so
' these recalculations do not re-enter the handlers. Saving writes the header and then each line
' in one transaction; in chain mode 15001 it can first insert a separate slip carrying the
' quantities removed from the lines, numbered from the auto-numbering master.
Imports IT2CommonLib
Imports IT2DBEngine


Public Class FrmTradeCorrect
    Inherits IT2ScreenCtl.frmBaseDetails

    ''' <summary>
    ''' Detail controls of grpDetails keyed by control name, filled in OnLoad; a lookup such as
    ''' cllDetail("txtDetailL" &amp; i) in txtDetail_TextChanged reaches the control for that column
    ''' on visible row i.
    ''' </summary>
    Private cllDetail As Object = New Collection
    ''' <summary>
    ''' The six picture boxes Pfix1 to Pfix6, keyed by name, so setPfixVisible can address the mark
    ''' of row i as "Pfix" &amp; i.
    ''' </summary>
    Private cllPfix As Object = New Collection
    ''' <summary>
    ''' Set to 1 by setDisplayShow when the loaded slip is ship-fixed and the user's ship type still
    ''' allows editing. While it is 1, saving asks for confirmation and UpdateList clears
    ''' SHIPFIX_DATE, and also CREDITSALE_DATE in credit-sale mode. DisplayInit and a successful
    ''' save put it back to 0.
    ''' </summary>
    Private blnDataFixation As Integer = 0            '出荷確定済データフラグ
    '負荷軽減  2014/06/27  START --------------------
    Private AutoMaster As CyveVex.FrmAutoNumberingMaster
    ''' <summary>
    ''' Header row of the split slip, built in coopGarvitraNewOrder.
    ''' </summary>
    Private ListDrGarvitra As DataRow
    ''' <summary>
    ''' WHERE hash built by the latest getItemDataAry call. updateAutoTradeNo reads the master
    ''' through getItemDataAry and then reuses this same hash as the WHERE of its AUTONUM_UPDATE, so
    ''' the read and the update address the same master row.
    ''' </summary>
    Private AutoNumWHash As IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Numeric candidate for the split slip number. It is set by getAutoTradeNo and read by
    ''' checkTradeNo, coopGarvitraNewOrder and updateAutoTradeNo.
    ''' </summary>
    Private strUpdateTradeNoGarvitra As Double
    '負荷軽減  2014/06/27  END   --------------------

    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo)
        MyBase.New(info)

        InitializeComponent()
        ' Both constructors set DISPLAY_ID, which MakeInitDisplay turns into the screen XML file
        ' name inside Info.DIR_CHAIN_XML.
        DISPLAY_ID = "DISP_FrmTradeCorrect"
        DISPLAY_NAME = "TradeCorrect"
    End Sub
    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo, ByVal strKeyNo As String)
        ' This overload passes strKeyNo to the base form; getListData and checkShipFix add the
        ' base KeyNo to their WHERE hashes whenever it is set.
        MyBase.New(info, strKeyNo)

        InitializeComponent()
        DISPLAY_ID = "DISP_FrmTradeCorrect"
        DISPLAY_NAME = "TradeCorrect"
    End Sub

    ''' <summary>
    ''' Fills both lookup collections before MakeInitDisplay runs, because display and handler code
    ''' reach controls through them. Collection.Add raises an error on a duplicate key, so two
    ''' detail controls with the same name would stop the load here.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' フォイントを一括処理するためコレクションに格納
        cllPfix.add(Pfix1, Pfix1.Name)
        cllPfix.add(Pfix2, Pfix2.Name)
        cllPfix.add(Pfix3, Pfix3.Name)
        cllPfix.add(Pfix4, Pfix4.Name)
        cllPfix.add(Pfix5, Pfix5.Name)
        cllPfix.add(Pfix6, Pfix6.Name)

        ' 明細内のオプジェクトを一括処理できるよう　Collectionに格納
        Dim oCtl As Object
        For Each oCtl In Me.grpDetails.Controls
            cllDetail.Add(oCtl, oCtl.Name)
        Next

        '-------表示項目のセット処理-----------
        Call MakeInitDisplay()

    End Sub

    ''' <summary>
    ''' Builds the screen in a fixed order: load the screen XML into a new scr, apply OEM images,
    ''' set the group properties, fill the where combos and list bindings, set the buttons, then
    ''' fill the slip combo according to the display mode. Any exception shows its message with the
    ''' stack trace and disposes the form.
    ''' </summary>
    Public Overrides Sub MakeInitDisplay()
        Try
            ' --- 画面XMLをロードする ----------------------------------------------------
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' With SYSTEM_OEM_FLG 1 the icon, background, panel and toolbar image list come from
            ' OEM resources, and the exit button then uses image 0 of oemImageList.
            If Info.SYSTEM_OEM_FLG = 1 Then      ''#1 Add 2016/02/15
                ' --- 画面XMLでOEM設定を行う -------------------------------------------------
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.ctlPanel)
                Me.toolBtn1.ImageList = oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            ' --- 画面Textプロパティの一括設定 -------------------------------------------
            Me.Text = scr.getMyTitle()

            ' --- Where部の変数設定（変数、COMBO表示項目、WHERE項目）-----------------------
            ' --- 一覧部の設定--------------------------------------------------------------
            ' --- 明細部の設定--------------------------------------------------------------
            '     グループボックス部をロック後、コントロールをINPUT_MUST_NOに設定。and OBJECT NULL                  

            ' --- Where部の初期設定 ------------------------------------------------
            scr.setGroupBoxAllObjectProperty(grpWhere, False)
            scr.setGroupBoxAllObjectProperty(grpList, False)
            scr.setGroupBoxAllObjectProperty(grpDetails, True)           'FALSE明細同時ロック
            scr.setSimpleObjectProperty(cboKeyNo)               '##6 ADD 2012.09.15 
            scr.setSimpleObjectProperty(lblKeyNo)

            Call setComboWhereGroup()
            Call setListObject2Collection()
            ' --- ボタンのON/OFF設定
            Call setToolButton()

            ' NEW_WINDOW mode hides the back/next buttons and the where combos and takes its slip
            ' list from the calling list form. Other modes set blnNoMsg to False first, so that
            ' the first empty result in makeKeyNoCombo passes without a message, then build the
            ' list from the where combos, sort them and show the empty state until a slip is
            ' chosen.
            Select Case DispayMode()
                Case ScreenMode.NEW_WINDOW
                    setBackNextButtonVisible(False)
                    setCboWhereVisible(False)
                    ' makeComboBox has already shown its own message on failure, so this just
                    ' returns and the start is not written to the process history.
                    If makeComboBox() = False Then Return
                    Call setComboMakeDataRowAryFromListForm()
                Case Else
                    blnNoMsg = False
                    Call setComboMakeDataRowAry()
                    Call CboSort()
                    Call NoDataShow()    '該当データなし表示
                    If makeComboBox() = False Then Return
                    Call setBackNextButton()
            End Select

            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Starts with back/next disabled and the save button hidden and disabled; the input handlers
    ''' turn save on at the first edit.
    ''' </summary>
    Overridable Sub setToolButton()
        Try
            setBackNextButtonEnabled(False)
            setRecButtonEnabled(False)
            setRecButtonVisible(False)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Attaches txtList_TextChanged to each list-group text box and combo (name containing txtList
    ''' or cboList) and to the three total boxes, and attaches txtDetail_TextChanged to each detail
    ''' text box and combo. Every AddHandler adds a further subscription, so the calls in this class
    ''' follow a setHandleOff; a second setHandleOn without one would run each handler twice per
    ''' change.
    ''' </summary>
    Private Function setHandleOn() As Boolean
        Try
            ' --- イベントマニュアル取得 lazy-------------------------------------------------
            ' --- 一覧部内のコントロールイベント設定
            ' --- 一覧部合計ー処理イベント設定------------------
            Dim oCtl As Object
            For Each oCtl In Me.grpList.Controls
                If oCtl.name.ToString.IndexOf("txtList") >= 0 Then
                    AddHandler DirectCast(oCtl, IT2EXCtextBox).TextChanged, AddressOf txtList_TextChanged
                ElseIf oCtl.name.ToString.IndexOf("cboList") >= 0 Then
                    AddHandler DirectCast(oCtl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtList_TextChanged
                End If
            Next
            ' The total boxes share the list handler, so a manual edit of a total is written to
            ' its ListDr column like any header field. TotalCalculation fills them while handlers
            ' are detached and sets the ListDr columns itself.
            AddHandler txtTotal1.TextChanged, AddressOf txtList_TextChanged
            AddHandler txtTotal2.TextChanged, AddressOf txtList_TextChanged
            AddHandler txtTotal3.TextChanged, AddressOf txtList_TextChanged

            ' --- 明細部内のコントロールイベント設定-------------------------
            ' txtDetailのTag中身変更時のイベント設定（リスト設定）
            ' txtDetail変更時、その他計算処理を行うイベント設定
            For Each oCtl In Me.grpDetails.Controls
                If oCtl.name.ToString.IndexOf("txtDetail") >= 0 Then
                    AddHandler DirectCast(oCtl, IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
                ElseIf oCtl.name.ToString.IndexOf("cboDetail") >= 0 Then
                    AddHandler DirectCast(oCtl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtDetail_TextChanged
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of setHandleOn with the same name tests. RemoveHandler on a handler that is not
    ''' attached does nothing, so calling this twice in a row, as DisplayInit and setDetailShow can,
    ''' is harmless.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Try
            ' --- イベントマニュアル取得 lazy-------------------------------------------------
            ' --- 一覧部内のコントロールイベント設定
            ' --- 一覧部合計ー処理イベント設定------------------
            Dim oCtl As Object
            For Each oCtl In Me.grpList.Controls
                If oCtl.name.ToString.IndexOf("txtList") >= 0 Then
                    RemoveHandler DirectCast(oCtl, IT2EXCtextBox).TextChanged, AddressOf txtList_TextChanged
                ElseIf oCtl.name.ToString.IndexOf("cboList") >= 0 Then
                    RemoveHandler DirectCast(oCtl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtList_TextChanged
                End If
            Next
            RemoveHandler txtTotal1.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler txtTotal2.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler txtTotal3.TextChanged, AddressOf txtList_TextChanged

            ' --- 明細部内のコントロールイベント設定-------------------------
            ' txtDetailのTag中身変更時のイベント設定（リスト設定）
            ' txtDetail変更時、その他計算処理を行うイベント設定
            For Each oCtl In Me.grpDetails.Controls
                If oCtl.name.ToString.IndexOf("txtDetail") >= 0 Then
                    RemoveHandler DirectCast(oCtl, IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
                ElseIf oCtl.name.ToString.IndexOf("cboDetail") >= 0 Then
                    RemoveHandler DirectCast(oCtl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtDetail_TextChanged
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' Copies the edited header control's text into ListDr under the column bound to the control's
    ''' name, converted by the bound type: 0 keeps the text, 1 converts to Decimal with empty text
    ''' becoming 0, and 2 converts to Integer. Non-numeric text is stored as typed. It then shows
    ''' the save button and marks the screen as edited.
    ''' </summary>
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strObjName As String
        Dim objValue As Object
        Dim strColName As String
        Dim iType As Integer

        Try
            ' ListDr is set by getListData; until a slip has been loaded there is no row to write
            ' into.
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            strObjName = sender.Name
            strColName = scr.getSingleBindDBColumnName(strObjName)
            iType = scr.getSingleBindDBColumnType(strObjName)

            Select Case iType
                Case 0  'String型
                    objValue = sender.text
                Case 1  'Decimal型
                    If sender.text = Nothing Then
                        objValue = 0    '消されてから入力した場合数値だと認識されないため。
                    ElseIf IsNumeric(sender.text) Then
                        objValue = CDec(sender.text)
                    Else
                        objValue = sender.text
                    End If
                Case 2  'Integer型
                    If IsNumeric(sender.text) Then
                        objValue = CInt(sender.text)
                    Else
                        objValue = sender.text
                    End If
            End Select

            'コードリストの中は値のみを取り出す。
            If Me.CodeListValue(sender, objValue) = False Then  '002 ADD
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            ' For a code-list entry such as "A1:Name", CodeListValue has already replaced the
            ' converted value with the text before the colon, "A1". The write reaches only the
            ' in-memory row; nothing goes to the database until the save button runs UpdateList.
            ListDr.Item(strColName) = objValue
            setRecButtonEnabled(True)   '保存ボタンON
            setRecButtonVisible(True)
            blnDataChange = True    'データ更新の判定をTureにする。

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

        End Try
    End Sub


    ''' <summary>
    ''' Same conversion as txtList_TextChanged, for a detail control: the control's Tag (the column
    ''' key without a row number) picks the group bind column, and DetailNo, the 1-based visible
    ''' row, picks the data row. A lone "." in a decimal field is stored as 0.
    ''' </summary>
    Private Sub DetailDrAry_Update(ByVal sender As Object, ByVal DetailNo As Integer)
        Dim strObjName As String
        Dim objValue As Object
        Dim strColName As String
        Dim iType As Integer
        Dim icnt As Integer
        Try
            If IsNothing(DetailDrAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            strObjName = sender.tag
            strColName = scr.getGroupBindDBColumnName(strObjName)
            iType = scr.getGroupBindDBColumnType(strObjName)

            Select Case iType
                Case 0  'String型
                    objValue = sender.text
                Case 1  'Decimal型
                    If sender.text = Nothing Then
                        objValue = 0    '消されてから入力した場合数値だと認識されないため。
                    ElseIf IsNumeric(sender.text) Then
                        objValue = CDec(sender.text)
                    ElseIf sender.text = "." Then   '###.##の場合小数点のみ入力の場合は「１０」に変換されるため。
                        objValue = 0
                    Else
                        objValue = sender.text
                    End If
                Case 2  'Integer型
                    If IsNumeric(sender.text) Then
                        objValue = CInt(sender.text)
                    Else
                        objValue = sender.text
                    End If
            End Select

            'コードリストの中は値のみを取り出す。
            icnt = DetailRowNo + (DetailNo - 1)

            If Me.CodeListValue(sender, objValue) = False Then  '002 ADD
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            ' DetailRowNo is the index of the first row on the current page, so the row written is
            ' DetailRowNo + DetailNo − 1: on page 2 (DetailRowNo 9), visible row 3 updates
            ' DetailDrAry(11).
            DetailDrAry(icnt).Item(strColName) = objValue
            setRecButtonEnabled(True)   '保存ボタンON
            setRecButtonVisible(True)
            blnDataChange = True    'データ更新の判定をTureにする。

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

        End Try
    End Sub

    '----------------001-----------------Start---------------------
    'コードリストの中は値のみを取り出す。
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean

        Try
            Dim str2 As String
            Dim pInt As Integer
            Dim strGinomi As String

            ' Keeps only the part before the first colon: Replace removes ":" plus everything
            ' after it, so "A1:Name" gives "A1". Text without a colon leaves objValue as the
            ' caller converted it. The result is True unless reading the text throws.
            pInt = sender.Text.ToString().IndexOf(":")
            If pInt <> -1 Then
                '｢:｣が見つかった場合
                str2 = sender.Text.Substring(pInt + 1)
                strGinomi = ":" & str2
                objValue = sender.Text.Replace(strGinomi, "")
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' String overload used when the where combos are restored after a save. It returns the text
    ''' before the first colon, or the whole text when there is no colon.
    ''' </summary>
    Private Function CodeListValue(ByVal strText As String) As String

        Try
            Dim str2 As String
            Dim pInt As Integer
            Dim strGinomi As String
            Dim strRet As String = String.Empty

            pInt = strText.IndexOf(":")
            If pInt <> -1 Then
                '｢:｣が見つかった場合
                str2 = strText.Substring(pInt + 1)
                strGinomi = ":" & str2
                strRet = strText.Replace(strGinomi, "")

            Else
                strRet = strText

            End If

            Return strRet

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    '----------------001-----------------End---------------------
    Public Overrides Sub setDisplayShow()
        ' Loads and shows the chosen slip: the header, the lines starting at row 0, then paging.
        ' The back/next toolbar is disabled while loading and enabled again on both the normal
        ' exit and the ship-fixed exit.
        Try
            toolbtnB.Enabled = False
            DisplayInit()

            Call getListData()
            Call setListShow()
            Call getDetailData()
            Call setDetailShow(0)
            Call setPaging()
            ' Chain mode 15001 only. When the key value in ListDr differs from the value bound to
            ' txtListCol2, the date fields U, V and X become editable and txtListCol2 is tinted.
            ' When the two match, or no slip is selected, the dates are read-only and the tint is
            ' cleared.
            If Info.CHAIN_MODE = "15001" Then
                If Me.cboKeyNo.Text.Trim <> "" Then
                    If Not (ListDr.Item(scr.getSingleBindDBColumnName("cboKeyNo")) = ListDr.Item(scr.getSingleBindDBColumnName("txtListCol2"))) Then
                        Me.txtListColU.ReadOnly = False
                        Me.txtListColV.ReadOnly = False
                        Me.txtListColX.ReadOnly = False
                        Me.txtListCol2.BackColor = Color.FromArgb(255, 255, 208, 209)
                    Else
                        Me.txtListColU.ReadOnly = True
                        Me.txtListColV.ReadOnly = True
                        Me.txtListColX.ReadOnly = True
                        Me.txtListCol2.BackColor = Color.Empty
                    End If
                Else
                    Me.txtListColU.ReadOnly = True
                    Me.txtListColV.ReadOnly = True
                    Me.txtListColX.ReadOnly = True
                    Me.txtListCol2.BackColor = Color.Empty
                End If
            End If

            ' checkShipFix returns 1 when the slip has ship-fix rows and −1 otherwise. A fixed
            ' slip shows the marks. With USER_SHIPTYPE 0 editing continues with blnDataFixation
            ' set; any other ship type locks both groups and returns before the delivery combo is
            ' set up.
            If checkShipFix() > 0 Then  '> ADD 2013/01/15
                'データが出荷確定している場合
                Call setPfixVisible(True)
                '------------------------------ ADD 2011.10.25 --------------------------------------
                If Info.USER_SHIPTYPE = 0 Then      'Change 2013/06/12
                    blnDataFixation = 1
                    MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("入力・選択した取引番号は出荷確定済のため、変更処理を行えません" & ControlChars.CrLf & "変更処理を行うには、当該データの出荷確定解除を行って下さい", MsgBoxStyle.Exclamation, Me.Text)
                    grpList.Enabled = False
                    grpDetails.Enabled = False
                    toolbtnB.Enabled = True
                    Return
                End If
            End If

            '-------------------------------------------------------------------------------------------------

            grpList.Enabled = True
            grpDetails.Enabled = True
            toolbtnB.Enabled = True
            '----------直接納品先コード----ST 2013.10.22---
            setCboDelvSet()
            '----------直接納品先コード----ED 2013.10.22---
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the detail controls to DetailDrAry starting at dataRowNo. Handlers are detached during
    ''' the binding so that filling the controls does not count as an edit, and DetailRowNo records
    ''' the page offset that DetailDrAry_Update adds to the visible row number.
    ''' </summary>
    Public Overrides Sub setDetailShow(ByVal dataRowNo As Integer)
        Try
            setHandleOff()  'マニュアルコントロールイベント設定
            scr.setGroupObjectDataBind(grpDetails.Name, DetailDrAry, dataRowNo)
            MakeStatus()        '各合計ー取得処理
            DetailRowNo = dataRowNo 'データ行数を設定（焦点を合わせる行を記録）
            ' Hides the rows past the end of the data. The visible count is the data count minus
            ' the rows on earlier pages at nine per page, so 20 rows on page 3 leave 20 − 18 = 2
            ' visible rows.
            scr.setGroupObjectVisibleFlase(grpDetails.Name, scr.getGroupDBDataCount(grpDetails.Name) - ((txtPageNow.ValueText - 1) * 9))
            setScrollBar()
            setHandleOn() 'マニュアルコントロールイベント設定

            ' The count is checked after the display is built, so an empty slip still shows its
            ' empty grid behind the message.
            If scr.getGroupDBDataCount(grpDetails.Name) <= 0 Then
                MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs for any detail edit. The row number is the control name minus its Tag: name
    ''' "txtDetailL3" with Tag "txtDetailL" gives i = 3. Tag.Substring(9) drops the nine characters
    ''' of "txtDetail" and leaves the column letter, which chooses the recalculation. Handlers are
    ''' detached while the derived boxes are rewritten, so those writes do not call back into this
    ''' method.
    ''' </summary>
    Private Sub txtDetail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        '##3 2011.09.13 INSERT
        If Not IsNumeric(sender.Name.Replace(sender.tag, "")) Then
            MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        Else
            i = sender.Name.Replace(sender.tag, "")
        End If

        ' A lone "-" is skipped, so a negative number can be typed without a recalculation running
        ' on text that is not numeric yet.
        If sender.TEXT.TRIM <> "-" Then

            Call setHandleOff()
            Try
                Select Case sender.Tag.Substring(9)
                    Case "I", "J"   'Tag("txtDetailI")="scrDtlI00" or Tag("txtDetailJ")="scrDtlJ00"
                        ' センド時の戻り先オブジェクト名を指定（戻り先が複数のとき「：」区切りでつなげる ex."aa:bb")
                        '入数、単位数量 変更時金額の処理（原単価　売単価）も行う
                        '入数、単位数量 変更時以下は全部再計算
                        '単位数量＝発注数量／入数
                        '数量の場合は原単価と販売単価の要素となりますから再計算の必要もある。

                        'txtDetailL.txtLより戻す正しくはtxtDetailOに
                        'txtDetailI.txtInsuより戻す
                        'txtDetailJ.txtUnitより戻す
                            'txtDetailO.txtOL　-> O.Len　Edit Len
                        'txtDetailP.txtSL
                            'txtDetailQ.txtIL　-> Q.Len　Edit Len--商品名（補足）

                        'txtDetailO.txtOG =　txtDetailL.txtL * txtDetailM.txtOPrice      '金額(原単価)
                        'txtDetailP.txtSL =　txtDetailL.txtL * txtDetailN.txtSPrice      '金額(販売単価)

                        
                        CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).Text = RoundMath(CType(cllDetail("txtDetail" & "I" & i.ToString), IT2EXCtextBox).ValueText * CType(cllDetail("txtDetail" & "J" & i.ToString), IT2EXCtextBox).ValueText, 2, 1)


                        CType(cllDetail("txtDetail" & "O" & i.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetail" & "M" & i.ToString), IT2EXCtextBox).ValueText)
                        CType(cllDetail("txtDetail" & "P" & i.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetail" & "N" & i.ToString), IT2EXCtextBox).ValueText)

                        ' The derived boxes were written while handlers were off, so their rows
                        ' are updated explicitly here. The edited box itself is written after the
                        ' Select.
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "L" & i.ToString), i)
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "O" & i.ToString), i)
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "P" & i.ToString), i)

                    Case "L"   '00385 赤黒伝票対応 2017/08/30 BGN

                        'P.金額(売単価)
                        'O.金額(原単価)
                        'L.数量

                        '単位数量＝数量／入数
                        'txtDetailO.txtOL　-> O.Len　Edit Len
                        'txtDetailP.txtSL
                        'txtDetailQ.txtIL　-> Q.Len　Edit Len--商品名（補足）

                        'txtDetailO.txtOG =  txtDetailL.txtL * txtDetailM.txtOPrice      '金額(原単価)
                        'txtDetailP.txtSL =  txtDetailL.txtL * txtDetailN.txtSPrice      '金額(販売単価)

                        If CType(cllDetail("txtDetail" & "I" & i.ToString), IT2EXCtextBox).ValueText <> 0 Then
                            Select Case Info.CHAIN_MODE
                                Case 0
                                    CType(cllDetail("txtDetail" & "J" & i.ToString), IT2EXCtextBox).Text = RoundMath(CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText / CType(cllDetail("txtDetail" & "I" & i.ToString), IT2EXCtextBox).ValueText, 0, 3)
                                Case 14002
                                    CType(cllDetail("txtDetail" & "J" & i.ToString), IT2EXCtextBox).Text = RoundMath(RoundMath(CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, 0, 2) / RoundMath(CType(cllDetail("txtDetail" & "I" & i.ToString), IT2EXCtextBox).ValueText, 0, 2), 0, 2)
                                Case Else
                                    CType(cllDetail("txtDetail" & "J" & i.ToString), IT2EXCtextBox).Text = RoundMath(CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText / CType(cllDetail("txtDetail" & "I" & i.ToString), IT2EXCtextBox).ValueText, 0, 3)
                            End Select
                        Else
                            CType(cllDetail("txtDetail" & "J" & i.ToString), IT2EXCtextBox).Text = 0
                        End If

                        CType(cllDetail("txtDetail" & "O" & i.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetail" & "M" & i.ToString), IT2EXCtextBox).ValueText)
                        CType(cllDetail("txtDetail" & "P" & i.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetail" & "N" & i.ToString), IT2EXCtextBox).ValueText)

                        ' Here L is the edited box, so J, O and P are the derived rows written
                        ' back.
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "J" & i.ToString), i)
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "O" & i.ToString), i)
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "P" & i.ToString), i)
                        '00385 赤黒伝票対応 2017/08/30 E N D

                    Case "M"                                                                                   ''金額（売上単価）2015/07/22 BGN
                        ' An M change recalculates only the original-price amount O; an N change,
                        ' in the next case, recalculates only the selling amount P.
                        CType(cllDetail("txtDetail" & "O" & i.ToString), IT2EXCtextBox).Text = AmountPriceMath("ORIGNL", CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetail" & "M" & i.ToString), IT2EXCtextBox).ValueText)
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "O" & i.ToString), i)                  ''金額（売上単価）2015/07/22 END
                    Case "N"                                                                                   ''金額（販売単価）2015/10/23 BGN
                        CType(cllDetail("txtDetail" & "P" & i.ToString), IT2EXCtextBox).Text = AmountPriceMath("SELL", CType(cllDetail("txtDetail" & "L" & i.ToString), IT2EXCtextBox).ValueText, CType(cllDetail("txtDetail" & "N" & i.ToString), IT2EXCtextBox).ValueText)
                        DetailDrAry_Update(cllDetail.Item("txtDetail" & "P" & i.ToString), i)                  ''金額（販売単価）2015/10/23 END
                End Select

                ' The edited control is written last, after its derived values, and the totals are
                ' then rebuilt from every row.
                DetailDrAry_Update(sender, i)  ' 対象オブジェクトの処理
                TotalCalculation()             ' 一覧内合計算出処理
                setHandleOn()
            Catch ex As Exception
                MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sums four columns over every row of DetailDrAry, not only the visible page: quantity (L),
    ''' original amount (O), selling amount (P) and unit quantity (J). The first three go to
    ''' txtTotal1 to txtTotal3 and to their ListDr columns. The unit-quantity total has no box and
    ''' goes straight to the ListDr column bound to txtTotal4.
    ''' </summary>
    Private Sub TotalCalculation()
        Dim dblTotal1 As Double = 0
        Dim dblTotal2 As Double = 0
        Dim dblTotal3 As Double = 0
        Dim dblTotal4 As Double = 0

        '-------------------------------
        '合計の計算
        '-------------------------------
        Try
            For Index As Integer = 0 To DetailDrAry.Length - 1
                dblTotal1 = dblTotal1 + DetailDrAry(Index).Item(scr.getGroupBindDBColumnName("txtDetailL"))    '合計数量
                dblTotal2 = dblTotal2 + DetailDrAry(Index).Item(scr.getGroupBindDBColumnName("txtDetailO"))    '合計売上（原単価）
                dblTotal3 = dblTotal3 + DetailDrAry(Index).Item(scr.getGroupBindDBColumnName("txtDetailP"))    '合計売上（販売単価）
                dblTotal4 = dblTotal4 + DetailDrAry(Index).Item(scr.getGroupBindDBColumnName("txtDetailJ"))    '合計単位数量
            Next

            txtTotal1.Text = dblTotal1
            txtTotal2.Text = dblTotal2
            txtTotal3.Text = dblTotal3
            ListDr.Item(scr.getSingleBindDBColumnName("txtTotal1")) = txtTotal1.Text
            ListDr.Item(scr.getSingleBindDBColumnName("txtTotal2")) = txtTotal2.Text
            ListDr.Item(scr.getSingleBindDBColumnName("txtTotal3")) = txtTotal3.Text
            ListDr.Item(scr.getSingleBindDBColumnName("txtTotal4")) = dblTotal4
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on CalCD to FuncMath: 1 to Round, 2 to RoundDown, 3 to RoundUp, each at s decimal
    ''' places. Any other CalCD falls out of the Select and returns 0, the Double default. FuncMath
    ''' is created again on every call.
    ''' </summary>
    Private Function RoundMath(ByVal value As Double, ByVal s As Integer, ByVal CalCD As Integer) As Double
        'CHAIN_MASTER("CAL_CHECK_DECIMAL")を基に計算方法変更 00001
        Try
            FuncMath = New ClsFuncMathematics()
            Select Case CalCD
                Case 1
                    Return FuncMath.Round(value, s)
                Case 2
                    Return FuncMath.RoundDown(value, s)
                Case 3
                    Return FuncMath.RoundUp(value, s)
            End Select

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' Amount is quantity × price, rounded to whole units according to the chain setting for the
    ''' price type: setting 0 uses RoundMath mode 1, setting 1 uses mode 2, setting 2 uses mode 3.
    ''' Setting 14 first rounds the quantity with mode 2; ORIGNL then rounds the product with mode
    ''' 1, while SELL returns the product unrounded. For example, quantity 2.5 at price 101 gives
    ''' 252.5 before rounding. An unknown type or setting returns 0.
    ''' </summary>
    Private Function AmountPriceMath(ByVal Type As String, ByVal Quant As Double, ByVal Price As Double) As Double

        Try
            If Type.ToUpper = "ORIGNL" Then
                Select Case Info.CHAIN_CAL_ORIGNL_PRICE
                    Case 0
                        Return RoundMath(Quant * Price, 0, 1)
                    Case 1
                        Return RoundMath(Quant * Price, 0, 2)
                    Case 2
                        Return RoundMath(Quant * Price, 0, 3)
                    Case 14
                        Return RoundMath(RoundMath(Quant, 0, 2) * Price, 0, 1)
                End Select
                Exit Function
            End If

            If Type.ToUpper = "SELL" Then
                Select Case Info.CHAIN_CAL_SELL_PRICE
                    Case 0
                        Return RoundMath(Quant * Price, 0, 1)
                    Case 1
                        Return RoundMath(Quant * Price, 0, 2)
                    Case 2
                        Return RoundMath(Quant * Price, 0, 3)
                    Case 14
                        Return RoundMath(Quant, 0, 2) * Price
                End Select
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    '負荷軽減  2014/06/27  START ---------------------------------------------------------------
    Private Function getTaxCal(ByVal tax As Double, ByVal kind As Integer) As Double

        ' Tax on an amount, using the slip's tax type and rate from ListDr. The rate falls back to
        ' Info.CHAIN_TAX_RATE when the slip rate is DBNull or 0, and a missing tax type counts as
        ' "00". Type 01 extracts included tax: 1100 at rate 10 gives 1100 × 10 / 110 = 100. Types
        ' 02 and 05 add tax on top: 1000 × 10 / 100 = 100. Types 00, 03, 04 and unknown types give
        ' 0.
        Try
            Dim taxtype As String
            Dim rate As Double

            If ListDr(scr.getExtraValue("TAXTYPE_CD")) Is DBNull.Value Or ListDr(scr.getExtraValue("TAXTYPE_CD")) Is String.Empty Then
                taxtype = "00"
            Else
                taxtype = CStr(ListDr(scr.getExtraValue("TAXTYPE_CD")))
            End If

            If ListDr(scr.getExtraValue("TAX_RATE")) Is DBNull.Value Then
                rate = Info.CHAIN_TAX_RATE
            ElseIf ListDr(scr.getExtraValue("TAX_RATE")) = 0 Then
                rate = Info.CHAIN_TAX_RATE
            Else
                rate = CDbl(ListDr(scr.getExtraValue("TAX_RATE")))
            End If

            Select Case taxtype
                Case "00", "03", "04"
                    getTaxCal = 0
                Case "01"     '内税
                    getTaxCal = tax * rate / (100 + rate)
                Case "02", "05"    '外税
                    getTaxCal = tax * rate / 100
                Case Else
                    getTaxCal = 0
            End Select

            ' 明細行毎と合計で端数計算区分が異なる場合

            Select Case kind
                ' kind 0 rounds with the per-line setting CHAIN_DECIMAL_TAX_CALC and kind 1 with
                ' the total setting CHAIN_DECIMAL_TAXSUM_CALC. Both map values 0, 1 and 2 to
                ' RoundMath modes 1, 2 and 3; any other setting value leaves the tax unrounded.
                Case 0  '明細行毎
                    Select Case Info.CHAIN_DECIMAL_TAX_CALC
                        Case 0
                            getTaxCal = RoundMath(getTaxCal, 0, 1)
                        Case 1
                            getTaxCal = RoundMath(getTaxCal, 0, 2)
                        Case 2
                            getTaxCal = RoundMath(getTaxCal, 0, 3)
                    End Select
                Case 1  '合計
                    Select Case Info.CHAIN_DECIMAL_TAXSUM_CALC
                        Case 0
                            getTaxCal = RoundMath(getTaxCal, 0, 1)
                        Case 1
                            getTaxCal = RoundMath(getTaxCal, 0, 2)
                        Case 2
                            getTaxCal = RoundMath(getTaxCal, 0, 3)
                    End Select
            End Select

        Catch ex As Exception
            ' Errors are rethrown, so the caller's Catch reports them; UpdateList, for example,
            ' shows its own message and returns False.
            Throw ex
        End Try

    End Function

    '負荷軽減  2014/06/27  END    ---------------------------------------------------------------

    Private Sub toolbtnRec_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolbtnRec.MouseEnter
        ' Moves focus to grpList as the pointer reaches the save button, so the control being
        ' edited has lost focus before the click is handled.
        grpList.Focus()
    End Sub
    ''' <summary>
    ''' Saves the edited slip. The steps run in this order: refuse when nothing changed, confirm
    ''' releasing a ship fix, lock the groups, and in chain mode 15001 check the dates and
    ''' optionally create the split slip. Then the header and lines are updated in one transaction
    ''' and the screen is refreshed. Finally unlocks the groups on every path.
    ''' </summary>
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick
        Try
            Dim strIndexOld As String = String.Empty   '00385 赤黒伝票対応 2017/08/30
            Dim strCIndexOld As String = String.Empty   '00385 赤黒伝票対応 2017/08/30
            Dim strClineNOld As String = String.Empty   '00385 赤黒伝票対応 2017/08/30
            Dim strCtradeNumOld As String = String.Empty   '00385 赤黒伝票対応 2017/08/30
            Dim strNowTradeNO As String = String.Empty   '00385 赤黒伝票対応 2017/08/30

            If blnDataChange = False Then
                MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                Return
            End If
            '------------------------------ ADD STA 2011.10.25------------------------------------
            If blnDataFixation = 1 Then
                ' Answering No keeps the edits on screen; Finally re-enables the groups.
                If MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & ControlChars.CrLf & "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            '------------------------------ ADD END 2011.10.25------------------------------------

            '00385 赤黒伝票対応 2017/08/30 BGN
            Call setGarvitraEnabled(False)
            If Info.CHAIN_MODE = "15001" Then
                '選択データの数量変更が入っていないか確認する
                '数量変更：数量以外に単位数量、発注金額、売上金額

                Dim myDateCHK As Integer
                Dim myNoCHK As Integer
                Dim blnChk As Boolean = False

                myDateCHK = 0
                '--- 必須項目入力のチェック ---
                If Me.txtListColU.Text = String.Empty Then
                    MsgBox("直接納品日は入力必須です", MsgBoxStyle.Exclamation, scr.getMyTitle)
                    txtListColU.Focus()
                    Exit Sub
                End If
                If Me.txtListColV.Text = String.Empty Then
                    MsgBox("最終納品日は入力必須です", MsgBoxStyle.Exclamation, scr.getMyTitle)
                    txtListColV.Focus()
                    Exit Sub
                End If
                If Me.txtListColX.Text = String.Empty Then
                    MsgBox("計上日は入力必須です", MsgBoxStyle.Exclamation, scr.getMyTitle)
                    txtListColX.Focus()
                    Exit Sub
                End If
                ' A line counts as reduced when its ship quantity is below OD_EXTRA_NUM1, the
                ' quantity stored by the previous save (UpdateDetail writes it in this chain
                ' mode). One reduced line is enough to offer the split.
                For iCnt As Integer = 0 To DetailDrAry.Length - 1
                    If DetailDrAry(iCnt).Item("OD_SHIP_QUANT") < DetailDrAry(iCnt).Item("OD_EXTRA_NUM1") Then
                        blnChk = True
                        Exit For
                    End If
                Next

                If blnChk Then
                    ' Yes creates the split slip before the normal update, No saves only the
                    ' changed quantities, and Cancel stops without saving.
                    Select Case MsgBox("数量が変更されています。" & ControlChars.CrLf & "残数分の伝票分かれ伝票を自動作成しますか？" & ControlChars.CrLf & ControlChars.CrLf & "「はい」…作成する" & ControlChars.CrLf & "「いいえ」…作成しない（数量変更のみ）" & ControlChars.CrLf & "「キャンセル」…保存しない", MsgBoxStyle.Information + MsgBoxStyle.YesNoCancel, scr.getMyTitle)
                        Case MsgBoxResult.Yes

                            '伝票分かれ伝票を作成する
                            If getAutoTradeNo(0) = "False" Then
                                MsgBox("自動採番マスタの登録をしてください", MsgBoxStyle.Exclamation, Me.Text)
                                Me.cboKeyNo.Enabled = True
                                Exit Sub
                            End If
                            ' Offset 0, tried just above, takes NXT_TRADENUM itself as the first
                            ' candidate. A "False" result there means no auto-numbering master row
                            ' was found.
                            myNoCHK = 0
                            ' Steps the candidate forward one number at a time past numbers
                            ' already used by a slip, and gives up after 1000 tries so that a
                            ' fully used range cannot loop forever.
                            While checkTradeNo("ALL") > 0
                                myNoCHK = myNoCHK + 1
                                Call getAutoTradeNo(myNoCHK)
                                If myNoCHK >= 1000 Then
                                    MsgBox("次回採番番号の検索回数を超えました" & ControlChars.CrLf & "自動採番マスタにて【次回採番番号】を見直してください", MsgBoxStyle.Information, Me.Text)
                                    Me.cboKeyNo.Enabled = True
                                    Return
                                End If
                            End While
                            ' The user may reject the proposed number up to ten times. Each
                            ' rejection moves the offset further and skips used numbers again
                            ' before asking.
                            While True
                                '確認メッセージ　TRUE＝初期値
                                If MsgBox("新しい伝票番号を「" & Format(strUpdateTradeNoGarvitra, "000000000") & "」で作成します。" & ControlChars.CrLf & "よろしいですか？", MsgBoxStyle.YesNo, scr.getMyTitle) = MsgBoxResult.Yes Then
                                    Exit While
                                End If
                                myDateCHK = myDateCHK + 1
                                '再選択が10回の場合、新伝票作成処理を中止する。
                                If myDateCHK >= 10 Then
                                    MsgBox("伝票番号の再選択が10回以上行われました。新伝票作成処理を中止します。", MsgBoxStyle.Exclamation, scr.getMyTitle)
                                    Exit Sub
                                End If
                                Call getAutoTradeNo(myNoCHK + myDateCHK)
                                While checkTradeNo("ALL") > 0
                                    Call getAutoTradeNo(myNoCHK + myDateCHK)
                                    myNoCHK = myNoCHK + 1
                                    '検索回数が1000の場合、次回採番検索処理を中止し採番マスタの確認を促す
                                    If myNoCHK >= 1000 Then
                                        MsgBox("次回採番番号の検索回数を超えました" & ControlChars.CrLf & "自動採番マスタにて【次回採番番号】を見直してください", MsgBoxStyle.Information, Me.Text)
                                        'ComboBoxを選択できるようにする
                                        Me.cboKeyNo.Enabled = True
                                        Exit Sub
                                    End If
                                End While
                            End While

                            '新伝票作成
                            If coopGarvitraNewOrder() = -1 Then
                                ' The new slip is left in an open transaction of the slip engine,
                                ' which the header and detail update below joins: it is committed
                                ' or rolled back with them. The numbering update commits on its own.
                                MsgBox("新伝票作成エラー。伝票分かれ伝票を作成できませんでした。", MsgBoxStyle.Critical, scr.getMyTitle)
                                Exit Sub
                            End If
                            '採番更新
                            If updateAutoTradeNo() = False Then
                                ' The rollback targets the list-group engine that
                                ' coopGarvitraNewOrder used for its inserts. The numbering master
                                ' is written through the grpAutoNum engine in its own transaction.
                                Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name)).engineTransRollBack()
                                MsgBox("採番更新エラー", MsgBoxStyle.Critical, scr.getMyTitle)
                                Exit Sub
                            End If
                        Case MsgBoxResult.No
                            '通常更新

                        Case MsgBoxResult.Cancel
                            '中止
                            Exit Sub
                    End Select
                End If
            End If

            ' The normal save runs from here for every path that did not leave above, including
            ' the No answer and chains other than 15001.
            If Information.IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            ' Header and lines go through the list group's engine in one transaction, so a failure
            ' in either rolls back both.
            Dim MyEngine As clsBaseEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))
            If Information.IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            ' -- トランザクション　開始
            MyEngine.engineTransStart()

            'ヘッダー更新　change area start 
            If UpdateList(MyEngine) = False Then
                MyEngine.engineTransRollBack()
                MsgBox("ヘッダ更新失敗", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            '明細更新　one row detail upd
            If UpdateDetail(MyEngine) = False Then
                MyEngine.engineTransRollBack()
                MsgBox("明細更新失敗", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If
            'トランザクションコミット
            MyEngine.engineTransCommit()
            ' Cleared only after the commit, so a failed save leaves the screen marked as edited
            ' and DataNextEditCheck still warns.
            blnDataChange = False   '保存した（EDIT済フラグをＯＦＦ）
            MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
            ' After saving, NEW_WINDOW mode resets the marks and the scroll position and, in chain
            ' 15001, rebuilds the row list from the list form. The other mode rebuilds the where
            ' combos and the slip combo, then reselects the previous entries by their text.
            Select Case DispayMode()
                Case ScreenMode.NEW_WINDOW
                    Call setRecButtonEnabled(False)
                    setRecButtonVisible(False) '保存ボタンOFF
                    setPfixVisible(False)
                    blnDataFixation = 0
                    ' --- イベントマニュアル取得 lazy-------------------------------------------------
                    Call setHandleOff()
                    ScrollBar.Value = 1
                    Call setHandleOn()
                    If Info.CHAIN_MODE = "15001" Then
                        setComboMakeDataRowAryFromListForm()
                    End If
                    '00385 赤黒伝票対応 2017/08/30 BGN
                    If Info.CHAIN_MODE = "15001" Then
                        ' The CKculTotal values hold the totals of the last split slip from
                        ' coopGarvitraNewOrder; in this chain mode they are zeroed after every
                        ' save.
                        CKculTotal1 = 0
                        CKculTotal2 = 0
                        CKculTotal3 = 0
                        CKculTotal4 = 0
                        CKculTotal5 = 0
                    End If
                    '00385 赤黒伝票対応 2017/08/30 E N D
                Case Else
                    setWhereComboHandle(False)
                    Call setRecButtonEnabled(False)

                    Call setRecButtonVisible(False)
                    ' The current where and slip texts are captured before setGroupDBData and
                    ' makeWhereCombo rebuild the combos and replace their items.
                    strIndexOld = Me.cboWhere1.Text()
                    strCIndexOld = Me.cboWhere2.Text()
                    strClineNOld = Me.cboWhere3.Text()
                    strCtradeNumOld = Me.cboWhere4.Text()
                    strNowTradeNO = Me.cboKeyNo.Text()
                    scr.setGroupDBData(grpWhere.Name)
                    Call makeWhereCombo()
                    '表示のたびに並び順にSORTさせるとき使う
                    Call CboSort()

                    ' A where combo is reselected only when its old code still equals the code in
                    ' ListDr; the match is then made on the full item text, code and name
                    ' together.
                    If CodeListValue(strIndexOld) <> String.Empty Then
                        If CStr(ListDr.Item(scr.getSingleBindDBColumnName("cboWhere1"))) = CodeListValue(strIndexOld) Then
                            For index As Integer = 0 To Me.cboWhere1.Items.Count - 1

                                If Me.cboWhere1.Items.Item(index) = strIndexOld Then
                                    Me.cboWhere1.SelectedIndex = index
                                    Exit For 'Next
                                End If
                            Next
                        End If
                    End If

                    If CodeListValue(strCIndexOld) <> String.Empty Then
                        If CStr(ListDr.Item(scr.getSingleBindDBColumnName("cboWhere2"))) = CodeListValue(strCIndexOld) Then
                            For index As Integer = 0 To Me.cboWhere2.Items.Count - 1
                                If Me.cboWhere2.Items.Item(index) = strCIndexOld Then
                                    Me.cboWhere2.SelectedIndex = index
                                    Exit For 'Next
                                End If
                            Next
                        End If
                    End If

                    If CodeListValue(strClineNOld) <> String.Empty Then
                        If CStr(ListDr.Item(scr.getSingleBindDBColumnName("cboWhere3"))) = CodeListValue(strClineNOld) Then
                            For index As Integer = 0 To Me.cboWhere3.Items.Count - 1
                                If Me.cboWhere3.Items.Item(index) = strClineNOld Then
                                    Me.cboWhere3.SelectedIndex = index
                                    Exit For 'Next
                                End If
                            Next
                        End If
                    End If

                    If CodeListValue(strCtradeNumOld) <> String.Empty Then
                        If CStr(ListDr.Item(scr.getSingleBindDBColumnName("cboWhere4"))) = CodeListValue(strCtradeNumOld) Then
                            For index As Integer = 0 To Me.cboWhere4.Items.Count - 1

                                If Me.cboWhere4.Items.Item(index) = strCtradeNumOld Then
                                    Me.cboWhere4.SelectedIndex = index
                                    Exit For 'Next
                                End If
                            Next
                        End If
                    End If
                    ' The slip list is queried again with the rebuilt where values, the slip combo
                    ' is refilled with its handler detached, and the saved slip number is
                    ' reselected by text.
                    Dim SQLWHash As IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)   'whereKeyNo
                    scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name, SQLWHash)

                    Call makeKeyNoCombo()
                    setWhereComboHandle(True)

                    '-----------------------------------------------
                    For Index As Integer = 0 To Me.cboKeyNo.Items.Count - 1
                        If Me.cboKeyNo.Items.Item(Index) = strNowTradeNO Then
                            Me.cboKeyNo.SelectedIndex = Index
                            Exit For 'Next
                        End If
                    Next
                    setPfixVisible(False)
                    blnDataFixation = 0
                    If ScrollBar.Value > 1 Then ScrollBar.Value = 1
                    '00385 赤黒伝票対応 2017/08/30 BGN
                    If Info.CHAIN_MODE = "15001" Then
                        CKculTotal1 = 0
                        CKculTotal2 = 0
                        CKculTotal3 = 0
                        CKculTotal4 = 0
                        CKculTotal5 = 0

                    End If
                    '00385 赤黒伝票対応 2017/08/30 E N D
            End Select

        Catch ex As Exception
            MsgBox("更新処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        Finally
            '00385 赤黒伝票対応 2017/08/30 BGN
            Call setGarvitraEnabled(True)
            '00385 赤黒伝票対応 2017/08/30 E N D
        End Try

    End Sub
    ''' <summary>
    ''' Builds and runs the header UPDATE. setSingleUpdateSet supplies the grpList columns from
    ''' ListDr; the totals, the update time, the cleared print dates and the tax total are added on
    ''' top. The WHERE is ListWHash, the hash getListData used to load the row, so the update
    ''' reaches that same header. A nonzero executeSQL result counts as failure.
    ''' </summary>
    Private Function UpdateList(ByRef MyEngine As clsBaseEngine) As Boolean
        Dim objHash As IT2EXHashTable
        Dim objDr As DataRow
        Dim TempWHash As IT2EXHashTable

        Try
            Dim pUtil As New clsSQLEdit

            '明細更新用
            Dim DfKey As String

            ' --- 更新するオブジェクトを設定
            If Information.IsNothing(ListDr) Then 'beta　CHEK
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            objHash = Nothing
            scr.setSingleUpdateSet(ListDr, grpList, objHash)

            '######## ５，６用は　利益があるためAdd  00001###################
            objHash.Add(scr.getSingleBindDBColumnName(txtTotal1.Name), ListDr.Item(scr.getSingleBindDBColumnName(txtTotal1.Name)))
            objHash.Add(scr.getSingleBindDBColumnName(txtTotal2.Name), ListDr.Item(scr.getSingleBindDBColumnName(txtTotal2.Name)))
            objHash.Add(scr.getSingleBindDBColumnName(txtTotal3.Name), ListDr.Item(scr.getSingleBindDBColumnName(txtTotal3.Name)))
            '###############################################################
            '#### 07 INSERT 2013.10.22 START----
            ' 合計(付加税額)はそのまま再提示する。
            objHash.Add(scr.getSingleBindDBColumnName("txtTotal4"), ListDr.Item(scr.getSingleBindDBColumnName("txtTotal4")))
            '#### 07 INSERT 2013.10.22 END-----

            objHash.Add(scr.getExtraValue("UP_DATE"), Format(System.DateTime.Now, "yyyy/MM/dd HH:mm:ss"))

            ' 印刷情報クリア
            objHash.Add(scr.getExtraValue("PRINT_PICK_DATE"), DBNull.Value)
            objHash.Add(scr.getExtraValue("PRINT_ORDER_DATE"), DBNull.Value)
            objHash.Add(scr.getExtraValue("PRINT_STOCKOUT_DATE"), DBNull.Value)
            objHash.Add(scr.getExtraValue("PRINT_TRANSLIST_DATE"), DBNull.Value)

            ' A save confirmed on a ship-fixed slip also clears the fix date; this is how
            ' confirming the save releases the fix.
            If blnDataFixation = 1 Then
                ' 出荷情報削除
                objHash.Add(scr.getExtraValue("SHIPFIX_DATE"), DBNull.Value)
                If Info.CREDITSALE_MODE = 1 Then
                    '掛売上出荷確定日削除
                    objHash.Add(scr.getExtraValue("CREDITSALE_DATE"), DBNull.Value)
                End If
            End If

            Dim i As Integer

            '負荷軽減  2014/06/27  START ---------------------------------------------------------------

            '※明細毎の消費税計算時は改めて計算
            For i = 0 To DetailDrAry.Length - 1
                ' Each line's tax is recalculated from its original-price amount before
                ' TaxSumCalculation reads these values. UpdateDetail later writes the same
                ' D_SHIP_ITEM_TAX cells, so UpdateList must run before UpdateDetail.
                DetailDrAry(i).Item(scr.getExtraValue("D_SHIP_ITEM_TAX")) = getTaxCal(DetailDrAry(i).Item(scr.getGroupBindDBColumnName("txtDetailO")), 0)
            Next

            ' TaxSumCalculation stores SHIP_TAX_TOTAL in ListDr, and the next line copies it into
            ' the update.
            TaxSumCalculation()

            objHash.Add(scr.getExtraValue("SHIP_TAX_TOTAL"), ListDr.Item(scr.getExtraValue("SHIP_TAX_TOTAL")))
            '負荷軽減  2014/06/27  END ---------------------------------------------------------------

            ' データ・ロー作成　

            MyEngine.makeDataRowUpdate(objDr, "ORDERSHIP_LIST_UPDATE")  'ヘッダー　アップデート

            ' makeSQLUpdate combines the template row from ORDERSHIP_LIST_UPDATE with the SET hash
            ' and the WHERE hashes into the SQL text.
            DfKey = pUtil.makeSQLUpdate(objDr, objHash, ListWHash, TempWHash, "")
            If MyEngine.executeSQL(DfKey) > 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox("List更新処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs one UPDATE per detail row. For each row the SET hash takes every visible txtDetail or
    ''' cboDetail control that has a group bind column, reading the value from DetailDrAry for that
    ''' row rather than from the control. It adds the stock-out pair, the line tax and, in chain
    ''' 15001, EXTRA_NUM1. Rows are keyed by the txtNo column together with DetailWHash.
    ''' </summary>
    Private Function UpdateDetail(ByRef MyEngine As clsBaseEngine) As Boolean
        Dim objHash As New IT2EXHashTable
        Dim objDr As DataRow
        Dim pUtil As New clsSQLEdit
        Dim iCount As Integer
        Dim ctl As Object
        Dim DfKey As String = Nothing

        Dim TempWHash As New IT2CommonLib.IT2EXHashTable   ' 00044対応 Add 20120820

        'TempWHash検索Where
        '00044対応 Add                         'Start  20120820
        Try
            If Information.IsNothing(DetailDrAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            '明細を更新　one detail upd

            Dim StockQ As Double
            Dim StockU As Double

            For iCount = 0 To DetailDrAry.Length - 1
                DfKey = Nothing
                For Each ctl In grpDetails.Controls
                    If ctl.visible = True AndAlso (ctl.name.ToString.IndexOf("txtDetail") >= 0 Or ctl.name.ToString.IndexOf("cboDetail") >= 0) Then
                        If scr.getGroupBindDBColumnName(ctl.tag.ToString) <> Nothing Then
                            objHash.Add(scr.getGroupBindDBColumnName(ctl.tag.ToString), DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName(ctl.tag.ToString)), True, "")
                        End If
                    End If
                Next
                '負荷軽減  2014/06/27  START ----------------
                '在庫引当変更を追加

                If RoundMath(DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("txtDetailK")) - DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("txtDetailL")), 2, 1) < 0.0 Then
                    '出荷数量が在庫数量を超える際
                    StockQ = 0.0
                    StockU = 0.0
                Else
                    ' Stock-out quantity is K minus L, rounded to 2 places with mode 1: K = 10 and
                    ' L = 7 give 3. When L exceeds K, both stock-out values are 0. Otherwise the
                    ' unit figure is OrderU minus J, rounded at 0 places with mode 2.
                    StockQ = RoundMath(DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("txtDetailK")) - DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("txtDetailL")), 2, 1)
                    StockU = RoundMath(DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("OrderU")) - DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("txtDetailJ")), 0, 2)
                End If

                objHash.Add(scr.getGroupBindDBColumnName("StockOutQ"), StockQ, True, "")
                objHash.Add(scr.getGroupBindDBColumnName("StockOutU"), StockU, True, "")
                objHash.Add(scr.getExtraValue("D_SHIP_ITEM_TAX"), DetailDrAry(iCount).Item(scr.getExtraValue("D_SHIP_ITEM_TAX")), True, "")

                TempWHash.Add(scr.getGroupBindDBColumnName("txtNo"), DetailDrAry(iCount).Item(scr.getGroupBindDBColumnName("txtNo")), True, "")
                ' Chain 15001 stores the current ship quantity as EXTRA_NUM1, the baseline for the
                ' next split check. After cutting 10 to 7, the next save offers a split only if
                ' the quantity drops below 7.
                If Info.CHAIN_MODE = "15001" Then  '00385 赤黒伝票対応 2017/08/30
                    'OD_EXTRA_NUM1をアップデートする
                    objHash.Add(scr.getExtraValue("EXTRA_NUM1"), DetailDrAry(iCount).Item("OD_SHIP_QUANT"), True, "")
                End If
                MyEngine.makeDataRowUpdate(objDr, "ORDERSHIP_DETAILS_UPDATE")   ' 明細データの更新

                DfKey = pUtil.makeSQLUpdate(objDr, objHash, DetailWHash, TempWHash, "")

                ' One failed row ends the loop; the caller then rolls back the rows already
                ' updated together with the header.
                If MyEngine.executeSQL(DfKey) > 0 Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox("Detail更新処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 00007 ADD 2013/01/07
    ''' 消費税集計方法により、集計金額を行単位計算又は単純集計にて求める
    ''' </summary>
    Private Sub TaxSumCalculation()
        ' Sets SHIP_TAX_TOTAL in ListDr. Settings 0, 1 and 2 compute the tax once on the
        ' original-price total (txtTotal2), rounded by the total setting. Setting 3 adds up the
        ' per-line D_SHIP_ITEM_TAX values and skips DBNull. Any other setting leaves the total as
        ' it was loaded.
        Try
            ''負荷軽減  2014/06/27  START --------------------
            Dim dblSum As Double = 0

            '変更項目が多いため、以下処理のみ転用
            Select Case Info.CHAIN_DECIMAL_TAXSUM_CALC
                Case 0, 1, 2        ''明細単位に計算し金額を求める
                    ListDr(scr.getExtraValue("SHIP_TAX_TOTAL")) = getTaxCal(ListDr(scr.getSingleBindDBColumnName("txtTotal2")), 1)

                Case 3  ''税の合計金額に対して再計算する
                    For i As Integer = 0 To DetailDrAry.Length - 1
                        If DetailDrAry(i).Item(scr.getExtraValue("D_SHIP_ITEM_TAX")) Is DBNull.Value = False Then
                            dblSum += DetailDrAry(i).Item(scr.getExtraValue("D_SHIP_ITEM_TAX"))
                        End If
                    Next i
                    ListDr(scr.getExtraValue("SHIP_TAX_TOTAL")) = dblSum
            End Select
            ''負荷軽減  2014/06/27  END    --------------------
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Resets the screen before a slip is loaded: detaches the slip combo handler and the input
    ''' handlers, clears the edit flag and the required-field marks, hides the ship-fix marks and
    ''' clears blnDataFixation.
    ''' </summary>
    Public Overrides Sub DisplayInit()
        Try
            setKeyNoComboHandle(False)     '#6 2011.09.15

            If Info.CHAIN_MODE = "15001" Then
                Me.txtListCol2.BackColor = Color.Empty '取引番号
            End If

            ' --- イベントマニュアル取得 lazy-------------------------------------------------
            setHandleOff()

            blnDataChange = False

            scr.initInputMustBe(grpList.Controls)             '必須項目を解除
            scr.initInputMustBe(grpDetails.Controls)          '必須項目を解除

            Call setPfixVisible(False)
            blnDataFixation = 0

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try

    End Sub

    '#7 2011.09.15 START
    Public Overrides Sub NoDataShow()
        ' Shows the empty state: resets through DisplayInit, disables the header group and hides
        ' every detail row by passing a visible count of 0.
        Try
            toolbtnB.Enabled = False

            Call DisplayInit()
            '------  List部表示しない -------
            grpList.Enabled = False

            '------  Detail部表示しない -------
            Call scr.setGroupObjectVisibleFlase(grpDetails.Name, 0)
            grpDetails.Enabled = False

            toolbtnB.Enabled = True
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the item list of every detail combo from the screen XML; False means the message has
    ''' already been shown.
    ''' </summary>
    Private Function makeComboBox() As Boolean

        Try
            '----- 明細用 -------
            Dim oCtl As Object
            For Each oCtl In Me.grpDetails.Controls
                If oCtl.name.ToString.IndexOf("cboDetail") >= 0 Then
                    scr.setComboBoxItem(oCtl, Nothing)
                End If
            Next
            Return True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細COMBO表示失敗)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function


    '###7 2011.09.15 START
    Public Overrides Sub makeKeyNoCombo()
        ' Fills the slip combo from ComboMakeDataDrAry. On Nothing or no rows, the combo is
        ' cleared and back/next is disabled. The no-data message appears only when blnNoMsg is
        ' True; a False flag is switched to True instead, so only the first empty result after
        ' MakeInitDisplay passes without a message.
        Try
            If IsNothing(ComboMakeDataDrAry) Then
                If blnNoMsg Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    blnNoMsg = True
                End If
                cboKeyNo.Items.Clear()
                setBackNextButtonEnabled(False)
                Exit Sub
            End If

            If ComboMakeDataDrAry.Length = 0 Then
                If blnNoMsg Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    blnNoMsg = True
                End If
                cboKeyNo.Items.Clear()
                setBackNextButtonEnabled(False)
                Exit Sub
            End If
            ' --- 該当するコンボが複数の時 ---
            scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, cboKeyNo, False)

            setBackNextButton()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try

    End Sub
    '###7 2011.09.15 END

    Public Sub setKeyNoComboHandle(ByVal setMode As Boolean)
        ' Attaches or detaches the base class's KeyNoComboChanged; setKeyNoComboHandleMe does the
        ' same for this class's own method.
        Try
            If setMode Then
                AddHandler cboKeyNo.SelectedIndexChanged, AddressOf MyBase.KeyNoComboChanged
            Else
                RemoveHandler cboKeyNo.SelectedIndexChanged, AddressOf MyBase.KeyNoComboChanged
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Sub setKeyNoComboHandleMe(ByVal setMode As Boolean)
        Try
            If setMode Then
                AddHandler cboKeyNo.SelectedIndexChanged, AddressOf Me.KeyNoComboChanged
            Else
                RemoveHandler cboKeyNo.SelectedIndexChanged, AddressOf Me.KeyNoComboChanged
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the newly chosen slip. If there are unsaved edits and the user keeps them, the combo
    ''' text is set back to the loaded slip's key with the handler detached, so the revert does not
    ''' run this method again. Otherwise the page is reset to 1 and the slip is shown, or the empty
    ''' state when nothing valid is selected.
    ''' </summary>
    Overrides Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim blnOld As Boolean = False
            '＜htb_041a2.asp.showList２１行目＞
            '画面の仕切り直し = TRUE;
            '更新データを編集中ではない = FALSE;

            blnOld = blnDataChange '編集済みフラグ保存
            ' blnDataChange is saved and restored around the focus move, so the check below sees
            ' the flag as it was before focus left the edited control.
            Me.cboWhere1.Focus()
            blnDataChange = blnOld '編集済みフラグ復元

            If Not DataNextEditCheck() Then
                Call setKeyNoComboHandleMe(False)
                cboKeyNo.Text = ListDr.Item(scr.getSingleBindDBColumnName("cboKeyNo"))
                Call setKeyNoComboHandleMe(True)
                Exit Sub
            End If

            Call setRecButtonEnabled(False)
            setRecButtonVisible(False) '保存ボタンOFF
            blnDataChange = False
            txtPageNow.ValueText = 1        'Add 2014/05/09 伝票No・取引先コードのComboを変更時に必ず１ページ目を表示する。
            If cboKeyNo.SelectedIndex < 0 Or cboKeyNo.Text.Trim = "" Then
                Call NoDataShow()    '該当データなし表示
            Else
                Call setDisplayShow()
            End If
            Call setBackNextButton()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub


    ''' <summary>
    ''' After the edit check, clears the slip selection, turns paging off and queries the slip list
    ''' again for the new where values. blnNoMsg is set to True first, so an empty result is
    ''' reported.
    ''' </summary>
    Public Overrides Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs) '00146対応 コンソールエラー検知対応 2013/02/22 Add
        grpWhere.Focus()  ' フォーカスの移動 ' ADD 2013/01/15

        Try

            blnNoMsg = True
            If Not DataNextEditCheck() Then
                Exit Sub
            Else
                blnDataChange = False
            End If

            cboKeyNo.Text = ""
            cboKeyNo.SelectedIndex = -1
            Call setPagingOff()
            Dim SQLWHash As IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)   'whereKeyNo
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name, SQLWHash)

            Call makeKeyNoCombo()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Cancels the close when the user keeps unsaved edits, then turns off the leave events of the
    ''' slip combo and the three date fields.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        '＜htb_001a3.asp.pgSubBeforeUnload６行目＞
        If Not DataNextEditCheck() Then
            e.Cancel = True
        End If
        '**************************************************************************************************
        cboKeyNo.setLeaveEvent(False)       '### 15 2011.09.15

        txtListColU.setLeaveEvent(False)       '###  2011.09.15
        txtListColV.setLeaveEvent(False)       '###  2011.09.15
        txtListColX.setLeaveEvent(False)       '###  2011.09.15
        '****************************************************************************************************

    End Sub
    ''' <summary>
    ''' True means the caller may discard the current state: either nothing is edited or the user
    ''' agreed to discard. An exception falls through to the default False.
    ''' </summary>
    Overrides Function DataNextEditCheck() As Boolean
        Try
            '＜htb_006a3.asp.checkDataSaved１１行目＞
            'データ編集中の場合
            If blnDataChange Then
                ' 一覧タイプの画面で更新していないデータがある場合に確認メッセージを出力する。
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Each where combo sorts with MySorted(1) when its TextMode is 2, and with MySorted(0)
    ''' otherwise.
    ''' </summary>
    Private Sub CboSort()

        If cboWhere1.TextMode = 2 Then      'COMBOの設定により表示順を変更
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If
        If cboWhere2.TextMode = 2 Then      'COMBOの設定により表示順を変更
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If

        If cboWhere3.TextMode = 2 Then      'COMBOの設定により表示順を変更
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If

        If cboWhere4.TextMode = 2 Then      'COMBOの設定により表示順を変更
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If

    End Sub

    Private Sub ctlToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnB.ButtonClick
        If cboKeyNo.Text.Trim = String.Empty Then
            Select Case toolbtnB.Buttons.IndexOf(e.Button)
                Case 0
                    If cboKeyNo.SelectedIndex > 1 Then
                        cboKeyNo.SelectedIndex = cboKeyNo.SelectedIndex - 1
                    End If
                Case 1
                    cboKeyNo.SelectedIndex = cboKeyNo.SelectedIndex + 1
            End Select
        End If
    End Sub

    ''' <summary>
    ''' 出荷確定済データの件数取得
    ''' </summary>
    Private Function checkShipFix() As Integer

        Dim CheckDr() As DataRow

        Try
            ' Queries grpListFixed with the slip number and any KeyNo. The result is 1 when a row
            ' exists, and −1 when none does or the query fails, so callers test for > 0.
            Dim WHash As New IT2EXHashTable
            WHash.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)
            If Not IsNothing(KeyNo) Then
                scr.setSingleBindDBWhere(grpWhere.Name, KeyNo, WHash)
            End If

            scr.setSingleDBData("grpListFixed", WHash)
            scr.getSingleDBDataRowAry(CheckDr, "grpListFixed", WHash)

            If CheckDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' 出荷確定済マークの表示切替
    ''' </summary>
    Private Function setPfixVisible(ByVal blnOn As Boolean) As Boolean
        ' Showing makes each of Pfix1 to Pfix6 visible only where that detail row's txtDetailA box
        ' is visible, so rows hidden for lack of data get no mark. Hiding clears all six.
        Try
            If blnOn Then
                For i As Integer = 1 To 6
                    If CType(cllDetail("txtDetailA" & i.ToString), IT2EXCtextBox).Visible Then
                        CType(cllPfix("Pfix" & i.ToString), System.Windows.Forms.PictureBox).Visible = True
                    End If
                Next
            ElseIf Not blnOn Then
                For i As Integer = 1 To 6
                    CType(cllPfix("Pfix" & i.ToString), System.Windows.Forms.PictureBox).Visible = False
                Next
            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function

    Overrides Sub ClickpicBefore()
        Try
            ' Moves one page back, sets the arrows from the new page number, and shows rows
            ' starting at (page − 1) × 9, so page 2 starts at row 9. The marks are switched off
            ' and on again so they follow the rows now visible.
            txtPageNow.ValueText -= 1
            If txtPageNow.ValueText <= 1 Then
                picBefore.Visible = False
                picNext.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If
            Call setDetailShow((txtPageNow.ValueText - 1) * 9)
            ScrollBar.Value = 1
            If Pfix1.Visible Then
                Call setPfixVisible(False)
                Call setPfixVisible(True)
            End If
        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub
    Overrides Sub ClickpicNext()
        Try
            ' Same as ClickpicBefore, one page forward; the next arrow hides once the page reaches
            ' txtPageMax.
            txtPageNow.ValueText += 1
            If txtPageNow.ValueText >= txtPageMax.ValueText Then
                picNext.Visible = False
                picBefore.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If
            Call setDetailShow((txtPageNow.ValueText - 1) * 9)
            ScrollBar.Value = 1
            If Pfix1.Visible Then
                Call setPfixVisible(False)
                Call setPfixVisible(True)
            End If
        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the header WHERE from the where combos, the slip combo and any KeyNo, loads grpList
    ''' and takes row 0 as ListDr. The hash is kept in ListWHash, which UpdateList reuses as its
    ''' WHERE.
    ''' </summary>
    Overrides Sub getListData()
        Try
            Dim WHash As IT2EXHashTable = New IT2EXHashTable
            WHash = scr.getComboSQLWhere(grpWhere.Name)
            scr.setDBWhereHashWithComboBox(cboKeyNo, WHash, "")
            If Not IsNothing(KeyNo) Then
                scr.setSingleBindDBWhere(grpWhere.Name, KeyNo, WHash)
            End If

            scr.setSingleDBData(grpList.Name, WHash)
            ListWHash = WHash
            scr.getSingleDBDataRow(ListDr, grpList.Name, 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub
    '負荷軽減  2014/06/27  START ---------------------------------------------------------------
    ''' <summary>
    ''' 採番マスタの情報を取得
    ''' </summary>
    Private Function getAutoTradeNo(ByVal i As Double) As String

        ' Only the False result is used by the caller. The number put on the new slip is
        ' strUpdateTradeNoGarvitra, which this sets as a side effect.
        Dim AutoNumDr As DataRow
        Dim NextTradeNO As String
        Dim TradeNumMin As String
        Dim TradeNumMax As String
        Dim MyFORMAT As String
        Dim CheckType As String
        Dim MyChkCdKey1 As String
        Dim MyChkCdKey2 As String

        Try

            Call getItemDataAry(AutoNumDr)

            If AutoNumDr Is Nothing Then
                Return "False"
            Else
                NextTradeNO = AutoNumDr.Item(scr.getSingleBindDBColumnName("NXT_TRADENUM"))
                TradeNumMin = AutoNumDr.Item(scr.getSingleBindDBColumnName("MIN_NUM"))
                TradeNumMax = AutoNumDr.Item(scr.getSingleBindDBColumnName("MAX_NUM"))
                MyFORMAT = AutoNumDr.Item(scr.getSingleBindDBColumnName("FORMAT"))
                CheckType = AutoNumDr.Item(scr.getSingleBindDBColumnName("CHECK_DISIT"))
                AutoMaster = New CyveVex.FrmAutoNumberingMaster(Info)
                ' Candidate = NXT_TRADENUM + i, reset to MIN_NUM when it falls outside the range.
                ' With NXT_TRADENUM 998, i = 3 and MAX_NUM 999, the sum 1001 exceeds the maximum
                ' and the candidate becomes MIN_NUM.
                NextTradeNO = CStr(CDbl(NextTradeNO) + i)
                If (CDbl(NextTradeNO)) > CDbl(TradeNumMax) Then
                    NextTradeNO = TradeNumMin
                ElseIf CDbl(NextTradeNO) < CDbl(TradeNumMin) Then
                    NextTradeNO = TradeNumMin
                End If
                ' With a check digit in use, a format of 10 or more characters is cut to the nine
                ' characters that start at index 1.
                If CDbl(CheckType) <> 0 And MyFORMAT.Length >= 10 Then
                    MyFORMAT = MyFORMAT.Substring(1, 9)
                End If

                strUpdateTradeNoGarvitra = CDbl(NextTradeNO)
                MyChkCdKey1 = Format(CDbl(NextTradeNO), MyFORMAT)


                If CDbl(CheckType) <> 0 Then
                    ' The check digit from AutoMaster is appended to the formatted number, and
                    ' only the last 10 characters are kept.
                    MyChkCdKey2 = MyChkCdKey1 & CStr(AutoMaster.CheckDidit_Calculation(MyChkCdKey1, CheckType))
                    If MyChkCdKey2.Length > 10 Then
                        MyChkCdKey2 = MyChkCdKey2.Substring(MyChkCdKey2.Length - 10, 10)
                    End If
                Else
                    MyChkCdKey2 = MyChkCdKey1
                End If
                getAutoTradeNo = MyChkCdKey2
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 採番マスタからDataRowを取得
    ''' </summary>
    Private Sub getItemDataAry(ByRef AutoNumDr As DataRow)

        Try

            ' Reads the auto-numbering master row through grpAutoNum into AutoNumDr and keeps the
            ' WHERE hash in AutoNumWHash. On an error the message is shown, and each caller's
            ' Nothing test on AutoNumDr decides what follows.
            AutoNumWHash = New IT2CommonLib.IT2EXHashTable
            Call scr.setSingleBindDBWhere("grpAutoNum", "", AutoNumWHash)

            scr.setSingleDBData("grpAutoNum", AutoNumWHash)

            scr.getSingleDBDataRow(AutoNumDr, "grpAutoNum", AutoNumWHash, 0)

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub


    ''' <summary>
    ''' 採番マスタの情報を更新
    ''' </summary>
    Private Function updateAutoTradeNo() As Boolean
        Dim objHash As IT2EXHashTable
        Dim objDr As DataRow
        Dim AutoNumDr As DataRow

        Dim TradeNumberMin As String
        Dim TradeNumberMax As String
        Dim MyEngine As clsBaseEngine = Nothing
        Dim blnTrans As Boolean = False

        Try
            Dim pUtil As New clsSQLEdit

            ' 一覧用データ更新に必要な変数を定義
            Dim DfKey As String
            Dim TempWHash As IT2EXHashTable

            ' --- 更新するオブジェクトを設定
            objHash = New IT2EXHashTable
            TempWHash = New IT2EXHashTable

            If Information.IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If


            ' Runs on the grpAutoNum engine in its own transaction, which is committed here
            ' separately from the slip update.
            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S("grpAutoNum"))
            If Information.IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Call getItemDataAry(AutoNumDr)
            If AutoNumDr Is Nothing Then Return False

            ' -- トランザクション　開始

            MyEngine.engineTransStart()
            blnTrans = True

            TradeNumberMin = AutoNumDr.Item(scr.getSingleBindDBColumnName("MIN_NUM"))
            TradeNumberMax = AutoNumDr.Item(scr.getSingleBindDBColumnName("MAX_NUM"))
            ' Stores the number after the one just used and wraps at the top: a candidate of 500
            ' stores 501, and a candidate equal to MAX_NUM stores MIN_NUM.
            If strUpdateTradeNoGarvitra = CDbl(TradeNumberMax) Then
                objHash.Add(scr.getSingleBindDBColumnName("NXT_TRADENUM"), TradeNumberMin)
            Else
                objHash.Add(scr.getSingleBindDBColumnName("NXT_TRADENUM"), strUpdateTradeNoGarvitra + 1)
            End If
            MyEngine.makeDataRowUpdate(objDr, "AUTONUM_UPDATE")
            DfKey = pUtil.makeSQLUpdate(objDr, objHash, AutoNumWHash, TempWHash, "")
            If MyEngine.executeSQL(DfKey) > 0 Then
                MyEngine.engineTransRollBack()
                Return False
            End If


            'トランザクションコミット
            MyEngine.engineTransCommit()
            Return True

        Catch ex As Exception
            If blnTrans Then MyEngine.engineTransRollBack()
            MsgBox("List更新処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 仮伝票かぶり件数取得
    ''' </summary>
    ''' <param name="strCheckType"></param>
    Private Function checkTradeNo(ByVal strCheckType As String) As Integer

        Dim CheckDr() As DataRow

        ' Returns 1 when a slip with the candidate number exists and −1 when none does; the save
        ' handler keeps stepping the candidate while the result is above 0.
        Try
            Dim WHash As New IT2EXHashTable
            ' Slips are matched on the nine-digit zero-padded number. For 123 the key is
            ' 000000123, the same form coopGarvitraNewOrder writes.
            WHash.Add(scr.getSingleBindDBColumnName("cboKeyNo"), Format(strUpdateTradeNoGarvitra, "000000000"))
            Select Case strCheckType

                Case "ALL"

                    scr.setSingleDBData("grpTradeNo", WHash)
                    scr.getSingleDBDataRowAry(CheckDr, "grpTradeNo", WHash)

            End Select

            If CheckDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' 伝票分かれ伝票を作成する
    ''' </summary>
    Private Function coopGarvitraNewOrder() As Integer
        ' Builds one new slip holding only the remaining quantities. If EXTRA_NUM1 is 10 and the
        ' ship quantity was changed to 7, the new line ships 3. Header and lines are inserted in
        ' one transaction, which the caller commits together with its header and detail update.
        Dim i As Integer = 0
        Dim sql_ins_header As String
        Dim sql_ins_detail As String
        Dim strClineNo As String
        Dim dsTmpHeader As DataSet
        Dim dsTmpDetail As DataSet
        Dim dsTmpHeaderGarvitra As DataSet
        Dim dsTmpDetailGarvitra As DataSet
        Dim pUtil As New clsSQLEdit '00385 赤黒伝票対応 2017/08/30
        Dim KQty As Double
        Dim drD2 As DataRow
        Dim dateNOW As String
        Dim MyEngine As clsBaseEngine = Nothing
        Dim blnTrans As Boolean = False

        Try

            dsTmpHeader = New DataSet
            dsTmpDetail = New DataSet
            dsTmpHeaderGarvitra = New DataSet
            dsTmpDetailGarvitra = New DataSet

            ' The 15-character timestamp (yyMMddHHmmssfff) becomes OD_INDEX of each new line and
            ' OL_INDEX of the new header, which ties the lines to that header.
            strClineNo = Format(System.DateTime.Now, "yyMMddHHmmssfff")

            '画面のDataSetを取得
            Call scr.getSingleDBDataSet(dsTmpHeader, grpList.Name)
            Call scr.getGroupDBDataSet(dsTmpDetail, grpDetails.Name)

            sql_ins_header = Nothing

            If Information.IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return -1
            End If

            'ヘッダ、明細をそれぞれのINSERT文にて実行する。
            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))
            If Information.IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return -1
            End If

            MyEngine.engineTransStart()
            blnTrans = True

            dateNOW = Now

            ' The screen's header and detail DataSets are copied so the new rows share their table
            ' schema; the copied detail table is then emptied and holds only the split lines.
            dsTmpHeaderGarvitra = dsTmpHeader.Copy
            dsTmpDetailGarvitra = dsTmpDetail.Copy
            ListDrGarvitra = dsTmpHeaderGarvitra.Tables(0).NewRow
            ' ListDrGarvitra starts as a copy of the current header's values; setDataList later
            ' overwrites its number, index, dates and totals.
            ListDrGarvitra.ItemArray() = ListDr.ItemArray

            dsTmpDetailGarvitra.Tables(0).Rows.Clear()

            CKculTotal1 = 0
            CKculTotal2 = 0
            CKculTotal3 = 0
            CKculTotal4 = 0
            CKculTotal5 = 0

            '止まり伝票作成
            For k As Integer = 0 To DetailDrAry.Length - 1
                ' Only reduced lines go to the new slip, renumbered 01, 02 and so on in their
                ' original order.
                If DetailDrAry(k).Item("OD_SHIP_QUANT") < DetailDrAry(k).Item("OD_EXTRA_NUM1") Then
                    KQty = DetailDrAry(k).Item("OD_EXTRA_NUM1") - DetailDrAry(k).Item("OD_SHIP_QUANT")

                    i = i + 1
                    drD2 = dsTmpDetailGarvitra.Tables(0).NewRow()
                    drD2.ItemArray = DetailDrAry(k).ItemArray
                    drD2.Item("OD_LINE_NO") = Format(i, "00")
                    drD2.Item("OD_INDEX") = strClineNo
                    drD2.Item("OD_TRADE_NUMBER") = Format(strUpdateTradeNoGarvitra, "000000000")
                    drD2.Item("OD_SHIP_QUANT") = KQty
                    drD2.Item("OD_EXTRA_NUM1") = KQty
                    drD2.Item("OD_ADD_DATE") = dateNOW
                    ''数量計算start
                    drD2.Item("OD_SHIP_UNIT_QUANT") = RoundMath(KQty / drD2.Item("OD_ORDER_UNIT"), 0, 3)
                    ' The amounts are recomputed for the remaining quantity through
                    ' AmountPriceMath with the line's own unit prices, after the unit quantity
                    ' above was set to KQty / OD_ORDER_UNIT through RoundMath mode 3. The line tax
                    ' that follows uses the column bound to txtDetailO, the same one
                    ' TotalCalculation sums for total 2.
                    drD2.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE") = AmountPriceMath("ORIGNL", drD2.Item("OD_SHIP_QUANT"), drD2.Item("OD_SHIP_ORIGNL_PRICE"))
                    drD2.Item("OD_SHIP_AMOUNT_SELL_PRICE") = AmountPriceMath("SELL", drD2.Item("OD_SHIP_QUANT"), drD2.Item("OD_SHIP_SELL_PRICE"))
                    ''数量計算end

                    ''税額計算
                    drD2.Item("OD_SHIP_ITEM_TAX") = getTaxCal(drD2.Item(scr.getGroupBindDBColumnName("txtDetailO")), 0)
                    ''ヘッダに加算
                    CKculTotal1 += drD2.Item("OD_SHIP_QUANT")
                    ' The CKculTotal values are cleared before this loop, so the new header totals
                    ' cover this slip alone.
                    CKculTotal2 += drD2.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE")
                    CKculTotal3 += drD2.Item("OD_SHIP_AMOUNT_SELL_PRICE")
                    CKculTotal4 += drD2.Item("OD_SHIP_UNIT_QUANT")
                    CKculTotal5 += drD2.Item("OD_SHIP_ITEM_TAX")

                    dsTmpDetailGarvitra.Tables(0).Rows.Add(drD2)

                    ' Each line's INSERT is built from table row i − 1, the row just added, and
                    ' runs at once; a failure rolls back the whole new slip.
                    sql_ins_detail = pUtil.makeSelectDs2InsertSQL(dsTmpDetailGarvitra, i - 1)
                    If MyEngine.executeSQL(sql_ins_detail) > 0 Then
                        MyEngine.engineTransRollBack()
                        Return -1
                    End If
                End If
            Next

            'ヘッダー作成
            sql_ins_header = Nothing

            'ヘッダ作成
            Call setDataList(strClineNo, dateNOW, Format(strUpdateTradeNoGarvitra, "000000000"))
            '*** ListDR内容自体を変更するため、複製をしていない。
            dsTmpHeaderGarvitra.Tables(0).Rows.Clear()
            ' The header INSERT runs after every line, so its totals include all the split lines.
            dsTmpHeaderGarvitra.Tables(0).Rows.Add(ListDrGarvitra)
            '----------------

            sql_ins_header = pUtil.makeSelectDs2InsertSQL(dsTmpHeaderGarvitra, 0)
            If MyEngine.executeSQL(sql_ins_header) > 0 Then
                MyEngine.engineTransRollBack()
                Return -1
            End If

        Catch ex As Exception
            If blnTrans Then MyEngine.engineTransRollBack()
            MsgBox(ex.Message + ex.StackTrace)
            Throw ex
        End Try

        ' 0 means success. Failures inside return −1 after a rollback, and exceptions are rethrown
        ' to the save handler.
        Return 0
    End Function


    Private Sub setDataList(ByVal strIndex As String, ByVal strDateNow As String, ByVal strTradeNo As String)

        Try

            ' Fills ListDrGarvitra for the new header. The update time is the same dateNOW written
            ' to the lines, the print, ship-fix and credit-sale dates are cleared, and the five
            ' totals come from the CKculTotal sums.
            ListDrGarvitra.Item(scr.getExtraValue("UP_DATE")) = strDateNow                     'Change-00342 2016/08/17

            ' 印刷情報クリア
            ListDrGarvitra.Item(scr.getExtraValue("PRINT_PICK_DATE")) = DBNull.Value
            ListDrGarvitra.Item(scr.getExtraValue("PRINT_ORDER_DATE")) = DBNull.Value
            ListDrGarvitra.Item(scr.getExtraValue("PRINT_STOCKOUT_DATE")) = DBNull.Value
            ListDrGarvitra.Item(scr.getExtraValue("PRINT_TRANSLIST_DATE")) = DBNull.Value
            ListDrGarvitra.Item(scr.getExtraValue("SHIPFIX_DATE")) = DBNull.Value
            ListDrGarvitra.Item(scr.getExtraValue("CREDITSALE_DATE")) = DBNull.Value

            ListDrGarvitra.Item("OL_TRADE_NUMBER") = strTradeNo
            ListDrGarvitra.Item("OL_INDEX") = strIndex

            ListDrGarvitra.Item("OL_SHIP_QUANT_TOTAL") = CKculTotal1
            ListDrGarvitra.Item("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL") = CKculTotal2
            ListDrGarvitra.Item("OL_SHIP_AMOUNT_SELL_PRICE_TOTAL") = CKculTotal3
            ListDrGarvitra.Item("OL_SHIP_UNITQUANT_TOTAL") = CKculTotal4
            '負荷軽減  2014/06/27  START ---------------------------------------------------------------
            ListDrGarvitra.Item("OL_SHIP_TAX_TOTAL") = CKculTotal5

            '負荷軽減  2014/06/27  END -----------------------------------------------------------------

        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
            Throw ex
        End Try
    End Sub
    '00385 赤黒伝票対応 2017/08/30 E N D

    Private Sub setGarvitraEnabled(ByVal bln As Boolean)
        ' Enables or disables the where, header and detail groups together; the save handler
        ' disables them for the whole save and re-enables them in Finally.
        Try
            grpWhere.Enabled = bln
            grpList.Enabled = bln
            grpDetails.Enabled = bln
        Catch ex As Exception
            MsgBox(ex.Message + ex.StackTrace)
            Throw ex
        End Try
    End Sub
    '----------直接納品先コード----ST 2013.10.22---
    Private Sub setCboDelvSet()
        Dim clsXml As clsGeneralXml
        Dim strPath As String
        Dim dr() As DataRow
        Try

            'init
            cboDelvSet.Items.Clear()
            '直接納品先コード
            '直納マスタが存在する場合は、表示
            strPath = IO.Path.Combine(Info.DIR_CHAIN_XML, c_GalrovikDelvMaster)
            ' When the delivery master XML exists, the combo and the M and N fields are enabled
            ' and the combo gets KEY3, SplitChr and VALUE for each DELV row. Without the file the
            ' combo and label are hidden and M and N are read-only.
            If IO.File.Exists(strPath) Then
                cboDelvSet.Visible = True
                cboDelvSet.Enabled = True
                Me.txtListColM.ReadOnly = False
                Me.txtListColN.ReadOnly = False
                lblDelvSet.Visible = True

                clsXml = New clsGeneralXml(strPath)
                ' A read failure shows its message, but the DELV rows are still requested
                ' afterwards.
                If clsXml.initReadXml() = False Then
                    MsgBox(clsXml.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                End If
                'Collectionに直納Xmlを格納する
                clsXml.getDataRowAry(dr, "DELV")
                For Each drValue As DataRow In dr
                    cboDelvSet.Items.Add(drValue.Item("KEY3") & cboDelvSet.SplitChr & drValue.Item("VALUE"))
                Next
            Else
                cboDelvSet.Visible = False
                cboDelvSet.Enabled = False
                Me.txtListColM.ReadOnly = True
                Me.txtListColN.ReadOnly = True
                lblDelvSet.Visible = False
            End If

        Catch ex As Exception
            MsgBox("直接納品先マスタ読込失敗" & ControlChars.CrLf _
                   & ex.Message & ControlChars.CrLf & ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub cboDelvSet_SelectedIndexChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cboDelvSet.SelectedIndexChanged
        Try
            ' Splits the selected item at SplitChr: the part before it goes to txtListColM and the
            ' part after it to txtListColN.
            Me.txtListColM.Text = Me.cboDelvSet.getSplitStringBf()
            Me.txtListColN.Text = Me.cboDelvSet.getSplitStringAf()

        Catch ex As Exception
            MsgBox("直接納品先セット失敗" & ControlChars.CrLf _
                   & ex.Message & ControlChars.CrLf & ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    '----------直接納品先コード----ED 2013.10.22---
End Class
