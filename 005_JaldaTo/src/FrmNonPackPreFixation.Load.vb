' Sets up the pre-fixation screen for non-packed shipments and runs its search flow. OnLoad calls
' MakeInitDisplay, which builds the shared screen controller scr from the chain XML definition,
' styles the groups, disables the dependent combos and fills the direct-delivery combo from the
' first table of NonPack.dsAll_Select. Any failure there disposes the form, so OnLoad stops early.
' When the final-delivery combo changes, WhereAddComboChanged builds a WHERE hash from the search
' group and filters rows into TempListDataRowAry. It then picks or generates the packing index and
' loads the matching package numbers into LstPackageNoList. Handlers are detached while controls
' are filled and reattached afterward, so changes made by code do not fire them.
Partial Public Class FrmNonPackPreFixation
    Inherits System.Windows.Forms.Form

#Region "起動処理"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Const _THIS_METHOD_NAME As String = "FrmNonPackPreFixation_Load"

        '初期化処理
        Me.MakeInitDisplay()
        ' MakeInitDisplay disposes the form when it fails, so continuing past this point would
        ' touch disposed controls.
        If Me.IsDisposed Then
            Return
        End If


        'マルチ行初期化------------------------
        Me.NonPack.dtFixListSQL.Clear()

        Dim tmpCtl As Object

        ' Holds every control in grpList whose name contains "chkColA", keyed by that control's
        ' name, so later code can look each one up by name.
        Me.ctlList = New Collection

        For Each tmpCtl In grpList.Controls
            If tmpCtl.name.ToString.IndexOf("chkColA") >= 0 Then
                ctlList.Add(tmpCtl, tmpCtl.name, , )
            End If
        Next

        ' Sorting is by string, so a package number "10" is listed before "9".
        LstPackageNoList.Sorted = True
        scr.setGroupDBDataSet(Me.NonPack.dsAll_Select, grpList.Name)

    End Sub

    Private Sub MakeInitDisplay()
        Const _THIS_METHOD_NAME As String = "MakeInitDisplay"

        Try

            ' scr is shared by every method here, and initScreen loads
            ' DIR_CHAIN_XML/DISPLAY_ID.xml. It must run before any other scr call, including
            ' getMyTitle below.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' The OEM icon, background and toolbar images are applied only when the flag equals 1.
            If Info.SYSTEM_OEM_FLG = 1 Then
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.pnlWhere, Me.pnlList)
                ToolBar1.ImageList = oemImageList
                toolbtnExit.ImageIndex = 0
            End If

            Me.Text = scr.getMyTitle

            '
            scr.setGroupBoxAllObjectProperty(grpSearchCondition, False)
            scr.setGroupBoxAllObjectProperty(grpShipmentPackingInfo, False)
            scr.setGroupBoxAllObjectProperty(grpList, True)
            cboDirectDelv.Text = String.Empty
            cboDelvService.Text = String.Empty
            cboFinalDelv.Text = String.Empty

            cboDirectDelv.MySorted(0)
            cboDelvService.MySorted(0)
            cboFinalDelv.MySorted(0)

            ' 初期状態では"運送便"と"最終納品先コード"をdisable状態にする ※「直納先コード」を選択した時点でenable状態となる
            cboDirectDelv.Enabled = True
            ' The service and final-delivery combos stay disabled until a direct-delivery code is
            ' chosen.
            cboDelvService.Enabled = False
            cboFinalDelv.Enabled = False

            ' Registers the direct and final-delivery combos as WHERE sources of the search group;
            ' getComboSQLWhere on that group later reads them back.
            Me.setComboWhereGroup()

            'ここから元々あった機能
            '画面開始をログに書く
            Info.setProcHistory(Me.Text, "画面開始", 0)

            ' Both toolbar sets stay disabled until a search has run. WhereAddComboChanged then
            ' enables the first set and keeps the fix buttons off.
            toolBtnEnabled(False)

            toolBtnFixEnabled(False)

            'ステータスの初期化
            Me.pnlListClear()
            ' Fills the direct-delivery combo from dsAll_Select with its change handlers detached.
            Call first_serach()

            Call setFieldEnabled(False)

        Catch ex As Exception
            ' The form is disposed after the message, and OnLoad checks IsDisposed to stop.
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Removing the handlers before filling keeps item changes made by setComboBoxItemFromDataRow
    ''' from firing WhereDirctComboChanged. RemoveHandler on a handler that is not attached does
    ''' nothing, so the first call is harmless.
    ''' </summary>
    Public Sub first_serach()
        Call setWhereAddComboHandle(False)

        Call makeWhereAddCombo()

        Call setWhereAddComboHandle(True)
    End Sub

    Private Sub makeWhereAddCombo()
        Const _THIS_METHOD_NAME As String = "makeWhereAddCombo"
        Try
            ' Select() with no filter returns every row of the first table. The same field is
            ' later overwritten with the filtered rows in WhereAddComboChanged.
            TempListDataRowAry = Me.NonPack.dsAll_Select.Tables(0).Select()

            Me.scr.setComboBoxItemFromDataRow(TempListDataRowAry, cboDirectDelv, False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Appends ":" and a looked-up value from the code list named by the EDIBasicMessage extra
    ''' value to each service item, so item "X" becomes "X:value". CodeListValue_String strips that
    ''' suffix again.
    ''' </summary>
    Private Sub DelvServiceAddCodeList()
        Const _THIS_METHOD_NAME As String = "makeWhereAddCombo"

        Dim strCListName As String  'コードリスト名
        Dim strIniName As String   'EDI基本情報定義ファイル名
        Dim z As Integer

        Me.cboDelvService.MySorted(0)

        '運送会社データ取り出し
        strIniName = scr.getExtraValue("EDIBasicMessage")

        Dim tmpCListXml As New IT2CommonLib.clsCodeListXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, strIniName))

        tmpCListXml.initCodeList()

        '答を後ろにつける
        For z = 0 To Me.cboDelvService.getItemsCount - 1
            ' Blank items are left blank so that an empty choice stays empty.
            If Me.cboDelvService.Items(z) <> String.Empty Then
                Me.cboDelvService.Items(z) = Me.cboDelvService.Items(z) & ":" & tmpCListXml.getFindCodeToNoCode(Me.scr.getExtraValue("SERVICE_CODE"), Me.cboDelvService.Items(z), 1, ":")
            End If
        Next z

    End Sub

    Private Sub setComboWhereGroup()
        Const _THIS_METHOD_NAME As String = "setComboWhereGroup"

        Try

            Me.scr.setComboSQLWhereGroup(grpSearchCondition.Name, cboDirectDelv)
            Me.scr.setComboSQLWhereGroup(grpSearchCondition.Name, cboFinalDelv)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the text before the first colon. For example, "01:Express" gives a tail of
    ''' "Express"; removing ":Express" leaves "01". Text without a colon is returned unchanged, and
    ''' on error an empty string is returned.
    ''' </summary>
    Private Function CodeListValue_String(ByVal tmpItem As String) As String
        Try

            Dim vIndex As Integer
            Dim vNewString As String

            vIndex = tmpItem.IndexOf(":")
            If vIndex <> -1 Then
                vNewString = tmpItem.Substring(vIndex + 1)
                ' The part before the first colon holds no colon, so ":" plus the tail can only
                ' match at the end, and the result is exactly that prefix.
                CodeListValue_String = tmpItem.Replace(":" & vNewString, "")
            Else
                CodeListValue_String = tmpItem
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
            CodeListValue_String = String.Empty
        End Try

    End Function

    Public Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Const _THIS_METHOD_NAME As String = "WhereAddComboChanged"

        Try


            Dim dt As String
            Dim tmphash As New IT2CommonLib.IT2EXHashTable

            Dim drHeader() As System.Data.DataRow

            dt = DateTime.Now.ToString
            ' A 15-character timestamp (two-digit year through milliseconds), used as a new
            ' packing index when no filtered row carries one.
            dt = Format(DateTime.Now, "yyMMddHHmmssfff")

            grpSearchCondition.Focus()

            ' Returns before any handler is detached, so nothing needs to be reattached on this
            ' path.
            If cboFinalDelv.Text = "" Then
                Return
            End If

            ' Checkbox and text handlers are detached so that filling the list and the text boxes
            ' does not trigger them.
            setHandleOff()

            setHandleOnOff(False)

            tmphash = Me.scr.getComboSQLWhere(grpSearchCondition.Name)

            ' When the service combo has no code part, a DBNull condition is added for its bound
            ' column, so only rows with no service match.
            If Me.CodeListValue_String(Me.cboDelvService.Text) = String.Empty Then
                tmphash.Add(Me.scr.getSingleBindDBColumnName(cboDelvService.Name), DBNull.Value)
            Else
                Me.scr.setDBWhereHashWithComboBox(Me.cboDelvService, tmphash, "")
            End If

            '対象となるヘッダーデータの取り出し
            Me.scr.setGroupDBDataSet(Me.NonPack.dsAll_Select, grpList.Name)
            ' Fills TempListDataRowAry with the list-group rows that match every condition in
            ' tmphash.
            Me.scr.getGroupDBDataRowArray(Me.TempListDataRowAry, grpList.Name, tmphash)

            Call setListShow(0)

            setHandleOn()

            '梱包IDをセット
            Dim i As Integer
            Me.NonPack.sPacking_Index = String.Empty
            ' The first row with a non-null OLPACKING_INDEX supplies the packing index for the
            ' whole list; later rows are ignored.
            For i = 0 To Me.TempListDataRowAry.Length - 1
                '最初に見つかったのを採用する
                '梱包IDの取得
                If Me.TempListDataRowAry(i).Item(Me.scr.getExtraValue("OLPACKING_INDEX")) IsNot DBNull.Value Then
                    Me.NonPack.sPacking_Index = TempListDataRowAry(i).Item(Me.scr.getExtraValue("OLPACKING_INDEX"))
                    Exit For
                End If
            Next i
            If Me.NonPack.sPacking_Index = String.Empty Then
                Me.NonPack.sPacking_Index = dt
            End If

            '登録済みのリストボックスをクリア
            LstPackageNoList.Items.Clear()

            Dim dr() As DataRow
            ' Matches rows whose NPPACKING_INDEX equals the chosen index and whose EDIT_FLG is
            ' null or anything other than DELETE, so rows marked for deletion are left out.
            dr = NonPack.dsNonPackInfo.Tables(0).Select(Me.scr.getExtraValue("NPPACKING_INDEX") & " = '" & Me.NonPack.sPacking_Index & "' and (EDIT_FLG IS NULL or EDIT_FLG <> 'DELETE')")
            If dr.Length > 0 Then 'SQL文において最初の1件のみを表示するため、この「if」は機能していない模様
                '出荷情報を表示
                If dr(0).Item(Me.scr.getSingleBindDBColumnName("txtCagotena")) IsNot DBNull.Value Then
                    txtCagotena.Text = dr(0).Item(Me.scr.getSingleBindDBColumnName("txtCagotena")) 'OK
                End If
                If dr(0).Item(Me.scr.getSingleBindDBColumnName("txtShipDate")) IsNot DBNull.Value Then
                    txtShipDate.Text = dr(0).Item(Me.scr.getSingleBindDBColumnName("txtShipDate")) 'OK
                End If

                '梱包識別子に紐付く全てのパッケージ№をリストボックスに登録
                For i = 0 To dr.Length - 1
                    LstPackageNoList.Items.Add(dr(i).Item(Me.scr.getExtraValue("PACKAGE_NO")))
                Next
            End If

            '買換え後は印刷可能枚数が変わるためclear-----------------------------------------
            '仮荷札印刷のための梱包数をカウント
            Me.txtPackageCount.Text = LstPackageNoList.Items.Count

            toolBtnEnabled(True)

            toolBtnFixEnabled(False)

            ' The search combos are locked once results are shown.
            cboWhereEnabled(False)

            Call setFieldEnabled(True)

            Call setPaging() 'ページ（レコード）カウントの設定

            ' Text handlers are reattached last so that enabling fields and setting up paging do
            ' not raise txtList_TextChanged.
            setHandleOnOff(True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' Each pair detaches before attaching, so a handler that was still attached is not
            ' added twice and does not run twice per event.
            setHandleOff()
            setHandleOn()
            setHandleOnOff(False)
            setHandleOnOff(True)
        End Try
    End Sub

    ''' <summary>
    ''' True attaches and False detaches the change handlers of all three search combos. Calls
    ''' should alternate so that no handler is attached twice.
    ''' </summary>
    Private Sub setWhereAddComboHandle(ByVal setMode As Boolean)

        Const _THIS_METHOD_NAME As String = "setWhereAddComboHandle"

        Try

            If setMode Then
                AddHandler cboFinalDelv.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cboDirectDelv.SelectedIndexChanged, AddressOf WhereDirctComboChanged
                AddHandler cboDelvService.SelectedIndexChanged, AddressOf WhereServiceComboChanged
            Else
                RemoveHandler cboFinalDelv.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cboDirectDelv.SelectedIndexChanged, AddressOf WhereDirctComboChanged
                RemoveHandler cboDelvService.SelectedIndexChanged, AddressOf WhereServiceComboChanged

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#End Region

#Region "Handle制御"
    ''' <summary>
    ''' Rescans grpList rather than using ctlList. DirectCast throws if a matching control is not a
    ''' CheckBox, and the catch then only shows the message.
    ''' </summary>
    Private Function setHandleOn() As Boolean

        Const _THIS_METHOD_NAME As String = "setHandleOn"

        Dim tmpCtl As Object

        Try
            For Each tmpCtl In grpList.Controls
                If tmpCtl.name.ToString.IndexOf("chkColA") >= 0 Then
                    AddHandler DirectCast(tmpCtl, CheckBox).CheckedChanged, AddressOf chkColA_CheckedChanged
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Counterpart of setHandleOn; it must be called before setHandleOn whenever the handlers may
    ''' already be attached.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Const _THIS_METHOD_NAME As String = "setHandleOff"

        Dim tmpCtl As Object

        Try
            For Each tmpCtl In grpList.Controls
                If tmpCtl.name.ToString.IndexOf("chkColA") >= 0 Then
                    RemoveHandler DirectCast(tmpCtl, CheckBox).CheckedChanged, AddressOf chkColA_CheckedChanged
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Toggles the shared txtList_TextChanged handler on both shipment text boxes together.
    ''' </summary>
    Private Sub setHandleOnOff(ByVal setMode As Boolean)
        Const _THIS_METHOD_NAME As String = "setHandleOnOff"

        Try
            If setMode Then

                AddHandler Me.txtShipDate.TextChanged, AddressOf txtList_TextChanged
                AddHandler Me.txtCagotena.TextChanged, AddressOf txtList_TextChanged

            Else

                RemoveHandler Me.txtShipDate.TextChanged, AddressOf txtList_TextChanged
                RemoveHandler Me.txtCagotena.TextChanged, AddressOf txtList_TextChanged

            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Sub
#End Region


    Private Sub ctlToolBer_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer.ButtonClick
        Const _THIS_METHOD_NAME As String = "ctlToolBer_ButtonClick"

        ' Button index 0 runs the temporary fix, and every other button index runs the release.
        If ctlToolBer.Buttons.IndexOf(e.Button) = 0 Then

            Me.procTmpFix()

        Else

            Me.procRelease()

        End If

    End Sub

End Class
