' Sets up the editing side of the trade telephone form: it wires change tracking onto the detail
' rows, loads item master rows and fills the list and detail combo boxes. It also splits
' "code:name" combo text, switches controls by processing mode, and checks or lists key numbers.
' Data flows from getItemDataAry into ItemDrAry, which makeDetailComboBox pushes into every
' cboDetailA combo. setDetailHandleOn decides which rows to wire by reading those A combos, so it
' needs them filled and loaded first. State shared with the rest of the class includes ItemDrAry,
' buyerInfo, ComboMakeDataDrAry, blnDataChange and PROC_MODE.
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails


#Region "明細ハンドルON"

    ''' <summary>
    ''' Row 1 is always wired; rows 2 to 6 are wired only when their B text box is visible and their
    ''' A combo holds non-blank text. Each call adds further subscriptions, because AddHandler never
    ''' replaces an existing one, so repeated calls make txtDetail_TextChanged run once per
    ''' subscription.
    ''' </summary>
    Private Sub setDetailHandleOn()

        AddHandler txtDetailB1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailC1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailD1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailE1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailF1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailI1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailJ1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailK1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailL1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailM1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailN1.TextChanged, AddressOf txtDetail_TextChanged
        AddHandler txtDetailT1.TextChanged, AddressOf txtDetail_TextChanged
        ' The S combo raises SelectedIndexChanged rather than TextChanged, but it is routed to the
        ' same handler so a selection counts as an edit.
        AddHandler cboDetailS1.SelectedIndexChanged, AddressOf txtDetail_TextChanged

        '2行目タイトルがある？
        If txtDetailB2.Visible = True And cboDetailA2.Text.Trim <> String.Empty Then
            ' And (not AndAlso) evaluates both sides; a row whose A combo is blank stays unwired,
            ' so edits in it never reach txtDetail_TextChanged.
            AddHandler txtDetailB2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailC2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailD2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailE2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailF2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailI2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailJ2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailK2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailL2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailM2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailN2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailT2.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler cboDetailS2.SelectedIndexChanged, AddressOf txtDetail_TextChanged
        End If

        '3行目がある？
        If txtDetailB3.Visible = True And cboDetailA3.Text.Trim <> String.Empty Then
            AddHandler txtDetailB3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailC3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailD3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailE3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailF3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailI3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailJ3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailK3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailL3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailM3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailN3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailT3.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler cboDetailS3.SelectedIndexChanged, AddressOf txtDetail_TextChanged
        End If

        '4行目がある？
        If txtDetailB4.Visible = True And cboDetailA4.Text.Trim <> String.Empty Then
            AddHandler txtDetailB4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailC4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailD4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailE4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailF4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailI4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailJ4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailK4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailL4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailM4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailN4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailT4.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler cboDetailS4.SelectedIndexChanged, AddressOf txtDetail_TextChanged
        End If

        '5行目がある？
        If txtDetailB5.Visible = True And cboDetailA5.Text.Trim <> String.Empty Then
            AddHandler txtDetailB5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailC5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailD5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailE5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailF5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailI5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailJ5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailK5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailL5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailM5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailN5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailT5.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler cboDetailS5.SelectedIndexChanged, AddressOf txtDetail_TextChanged
        End If

        '6行目がある？
        If txtDetailB6.Visible = True And cboDetailA6.Text.Trim <> String.Empty Then
            AddHandler txtDetailB6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailC6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailD6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailE6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailF6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailI6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailJ6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailK6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailL6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailM6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailN6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler txtDetailT6.TextChanged, AddressOf txtDetail_TextChanged
            AddHandler cboDetailS6.SelectedIndexChanged, AddressOf txtDetail_TextChanged
        End If

    End Sub
#End Region

#Region "アイテムデータ取得"
    ''' <summary>
    ''' Keyのアイテムデータを返す
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <param name="ItemDr"></param>
    ''' <remarks></remarks>
    Private Sub getItemData(ByVal Key As String, ByRef ItemDr As System.Data.DataRow)

        ' Builds a one-entry condition from the item code column name and Key, then takes the row
        ' at index 0 of the grpItem result into ItemDr.
        Try

            Dim whereHash As New IT2CommonLib.IT2EXHashTable

            ' The column name is looked up through getExtraValue, so the condition key follows the
            ' screen's settings rather than a fixed column.
            whereHash.Add(scr.getExtraValue("IM_ITEM_CD"), Key)

            scr.getSingleDBDataRow(ItemDr, "grpItem", whereHash, 0)

        Catch ex As Exception
            ' Failures are reported here and swallowed, so the caller gets no exception and has to
            ' judge ItemDr itself.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End Try

        Return

    End Sub

    ''' <summary>
    ''' An empty condition table fetches every item row into ItemDrAry. On failure a message is
    ''' shown and the exception is passed on to the caller.
    ''' </summary>
    Private Sub getItemDataAry()
        '（全件取得）
        Dim whereHash As New IT2CommonLib.IT2EXHashTable

        ' The same empty hash table is passed to all three calls: binding the where clause,
        ' loading the data, then reading the rows into ItemDrAry, in that order.
        Try
            '=================================================
            scr.setSingleBindDBWhere("grpItem", "", whereHash)

            scr.setSingleDBData("grpItem", whereHash)

            scr.getSingleDBDataRowAry(ItemDrAry, "grpItem", whereHash)

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            ' The rethrow reaches makeDetailComboBox, which catches it and shows its own message
            ' too, so one failure produces two message boxes there.
            Throw
        End Try

    End Sub
#End Region


#Region "コンボーボックス作成"

    ''' <summary>
    ''' Fills the buyer combo (E) and seller combo (G) from the chain XML file, then resets every
    ''' other cboList combo in grpList; returns True on success and False after showing a message.
    ''' </summary>
    Private Function makeListComboBox() As Boolean
        'リストコンボーボックス作成

        Try
            '支払相手情報読込
            Dim chainXml As New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, "GN_ChainManage.xml"))
            ' A failed read is turned into an exception so that it ends in the shared catch block,
            ' which shows the message and returns False.
            If chainXml.initWriteXml = False Then
                Throw New Exception("支払法人情報定義ファイルの読み込みに失敗しました")
            End If

            ' aryRow is reused for the buyer rows and then the seller rows; each getDataRowAry
            ' call refills it.
            Dim aryRow As DataRow()
            Dim fCode As String
            Dim fName As String

            'コンボボックスを初期化
            cboListColE.Items.Clear()

            ' SplitMode 0 lists names only; otherwise each item is KEY2, SplitChr and VALUE
            ' joined, e.g. KEY2 "100", VALUE "North" and SplitChr "|" give "100|North".
            If cboListColE.SplitMode = 0 Then
                chainXml.getDataRowAry(aryRow, scr.getExtraValue("BUYER_KEY"))
                '買主
                For Each drTmp As DataRow In aryRow
                    cboListColE.Items.Add(drTmp.Item("VALUE"))
                Next

            Else '分割モード
                chainXml.getDataRowAry(aryRow, scr.getExtraValue("BUYER_KEY_SPLIT"))
                '買主
                For Each drTmp As DataRow In aryRow
                    'コードと名前を取得
                    fCode = drTmp.Item("KEY2")
                    fName = drTmp.Item("VALUE")
                    cboListColE.Items.Add(fCode & cboListColE.SplitChr & fName)
                Next

                Dim aryKana As DataRow()
                ' Kana rows are read only in split mode and go into buyerInfo rather than into the
                ' combo.
                chainXml.getDataRowAry(aryKana, scr.getExtraValue("BUYER_KANA"))
                For Each drTmp As DataRow In aryKana
                    'コードと名前を取得
                    fCode = drTmp.Item("KEY2")
                    fName = drTmp.Item("VALUE")
                    ' A blank kana value is skipped. For a duplicate KEY2 the first value kept
                    ' stays, and buyerInfo is not cleared here, so entries from an earlier call
                    ' remain.
                    If fName.Trim <> String.Empty Then
                        If buyerInfo.ContainsKey(fCode) = False Then
                            buyerInfo.Add(fCode, fName)
                        End If

                    End If
                Next
            End If

            ' Sorting happens after all items are added, so the loops above can add in file order.
            cboListColE.MySorted(0)

            'コンボボックスを初期化
            cboListColG.Items.Clear()

            If cboListColG.SplitMode = 0 Then

                chainXml.getDataRowAry(aryRow, scr.getExtraValue("PAYER_KEY"))
                '売主
                For Each drTmp As DataRow In aryRow
                    cboListColG.Items.Add(drTmp.Item("VALUE"))
                Next
            Else '分割モード
                chainXml.getDataRowAry(aryRow, scr.getExtraValue("PAYER_KEY_SPLIT"))
                '売主
                For Each drTmp As DataRow In aryRow
                    'コードと名前を取得
                    fCode = drTmp.Item("KEY2")
                    fName = drTmp.Item("VALUE")
                    cboListColG.Items.Add(fCode & cboListColG.SplitChr & fName)
                Next
            End If

            cboListColG.MySorted(0)

            ' Controls are late bound through Object; a name containing "cboList" selects the
            ' control, and E and G are skipped so their XML-based items are not overwritten.
            For Each c As Object In grpList.Controls
                If c.name.ToString.IndexOf("cboList") >= 0 Then
                    If c.name.ToString = cboListColE.Name Then
                        '対象外
                    ElseIf c.name.ToString = cboListColG.Name Then
                        '対象外
                    Else
                        ' Every other list combo gets its items through setComboBoxItem with
                        ' Nothing as the second argument.
                        scr.setComboBoxItem(c, Nothing)
                    End If

                End If
            Next

            Return True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO表示失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reloads all item master rows first, so every cboDetailA combo gets a fresh ItemDrAry. When
    ''' ItemMasterOnly is False, the other cboDetail combos are also refilled through
    ''' setComboBoxItem.
    ''' </summary>
    Private Function makeDetailComboBox(ByVal ItemMasterOnly As Boolean) As Boolean
        'ヘッダコンボーボックス作成
        Try

            'アイテムマスタ検索条件の生成
            getItemDataAry()

            If ItemMasterOnly = False Then
                For Each c As Object In grpDetails.Controls

                    ' The cboDetailA test must come before the general cboDetail test, because a
                    ' name like "cboDetailA1" also contains "cboDetail" and would otherwise go
                    ' down the wrong branch.
                    If c.name.ToString.IndexOf("cboDetailA") >= 0 Then
                        scr.setComboBoxItemFromDataRow(ItemDrAry, c, False)
                    ElseIf c.name.ToString.IndexOf("cboDetail") >= 0 Then
                        scr.setComboBoxItem(c, Nothing)
                    End If

                Next
            Else

                ' With ItemMasterOnly True, only the item combos are refreshed and the other
                ' detail combos keep their current items.
                For Each c As Object In grpDetails.Controls

                    If c.name.ToString.IndexOf("cboDetailA") >= 0 Then
                        scr.setComboBoxItemFromDataRow(ItemDrAry, c, False)
                    End If

                Next
            End If

            Return True

        Catch ex As Exception
            ' This catch also receives the exception rethrown by getItemDataAry, after that method
            ' has already shown its own message.
            MsgBox("画面の作成に失敗しました(明細COMBO表示失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

#End Region

#Region "項目値取得"
    ''' <summary>
    ''' Strips everything from the first colon of the sender's text and writes the rest to objValue,
    ''' e.g. "A01:Apple" gives "A01". When there is no colon, objValue is left as the caller passed
    ''' it. The result is True unless an exception occurs.
    ''' </summary>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean

        Dim seqPoint As Integer
        Dim seqCode As String
        Try

            seqPoint = sender.Text.ToString.IndexOf(":")
            '' 名前があった
            If seqPoint <> -1 Then
                seqCode = sender.Text.Substring(seqPoint + 1)
                ' Replace removes every occurrence of ":" plus the tail, not just the one found;
                ' for "A:B:C" the tail is "B:C" and the result is "A".
                objValue = sender.Text.Replace(String.Concat(":", seqCode), "")
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' マトリックスコンボのKEY TEXT をKEY VALUEに振り分ける
    ''' </summary>
    ''' <param name="tmpItem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CodeListValue_String(ByVal tmpItem As String) As String

        ' Works like CodeListValue on a plain string, but text without a colon is returned
        ' unchanged. For Nothing, IndexOf throws, which shows a message and returns String.Empty.
        Dim seqPoint As Integer
        Dim seqCode As String
        Dim rtnString As String

        Try

            seqPoint = tmpItem.IndexOf(":")
            '' 名前があった
            If seqPoint <> -1 Then
                seqCode = tmpItem.Substring(seqPoint + 1)
                rtnString = tmpItem.Replace(String.Concat(":", seqCode), "")
            Else
                rtnString = tmpItem
            End If

            Return rtnString

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Return String.Empty
        End Try

    End Function

#End Region

#Region "モード別の表示設定"

    ''' <summary>
    ''' PROC_MODE 2 locks both groups and relabels the button for delete; 0 enables them for saving
    ''' with blnDataChange True; any other value enables them with blnDataChange False. No Return
    ''' statement is reached, so the Boolean result is always its default, False.
    ''' </summary>
    Private Function setDataInputMode() As Boolean

        Try
            If Me.PROC_MODE = 2 Then
                ''入力データ削除モード
                Me.grpList.Enabled = False
                Me.grpDetails.Enabled = False
                'レコード移動ボタンを押せる状態に
                setRecButtonEnabled(True)
                setRecButtonVisible(True)

                ToolBarButton2.Text = "削除"
                ToolBarButton2.ToolTipText = "削除します"
                ' In delete mode blnDataChange is set True even though the input groups are
                ' disabled.
                blnDataChange = True

            ElseIf Me.PROC_MODE = 0 Then
                ''入力データ変更モード
                Me.grpList.Enabled = True
                Me.grpDetails.Enabled = True

                ToolBarButton2.Text = "保存"
                ToolBarButton2.ToolTipText = "保存します"
                Me.blnDataChange = True

            Else
                ''参照・検索モード
                Me.grpList.Enabled = True
                Me.grpDetails.Enabled = True

                ToolBarButton2.Text = "保存"
                ToolBarButton2.ToolTipText = "保存します"
                Me.blnDataChange = False
            End If

            ' Whatever the mode, the search conditions and the first three ToolBar1 buttons are
            ' locked while a record is shown, and record navigation stays available.
            Me.grpWhere.Enabled = False


            ToolBar1.Buttons(0).Enabled = False
            ToolBar1.Buttons(1).Enabled = False
            ToolBar1.Buttons(2).Enabled = False
            'レコード移動ボタンを押せる状態に
            setRecButtonEnabled(True)

            ToolBar2.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

        End Try

    End Function

#End Region

#Region "発注数量コンボボックス取り扱い"

    ''' <summary>
    ''' Overridden empty, so the base class's key number combo handling does nothing on this form.
    ''' </summary>
    Public Overrides Sub setKeyNoComboHandle(ByVal setMode As Boolean)
        '処理なし
    End Sub

    ''' <summary>
    ''' Overridden empty, so changing the key number combo triggers no base-class processing here.
    ''' </summary>
    Public Overrides Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '処理なし
    End Sub

    ''' <summary>
    ''' トレードNo存在チェック
    ''' </summary>
    ''' <param name="strCheckType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkTradeNo(ByVal strCheckType As String) As Integer

        ' Searches by the trimmed cboKeyNo text, with the column name taken from the binding for
        ' cboKeyNo. "ALL", "TEL" and "FIX" pick the query group; the result is 1 when rows exist
        ' and -1 when none do or on failure.
        Dim whereHash As IT2EXHashTable
        Dim tradeDr As DataRow()

        Try

            whereHash = New IT2EXHashTable
            whereHash.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)

            ' Any other check type leaves tradeDr as Nothing, so reading Length below throws; the
            ' catch then shows a message and returns -1.
            Select Case strCheckType
                Case "ALL"
                    scr.setSingleDBData("grpTradeNo", whereHash)
                    scr.getSingleDBDataRowAry(tradeDr, "grpTradeNo", whereHash)

                Case "TEL"
                    scr.setSingleDBData("grpTradeNoTel", whereHash)
                    scr.getSingleDBDataRowAry(tradeDr, "grpTradeNoTel", whereHash)

                Case "FIX"
                    scr.setSingleDBData("grpTradeNoTelFixed", whereHash)
                    scr.getSingleDBDataRowAry(tradeDr, "grpTradeNoTelFixed", whereHash)

            End Select

            If tradeDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Fills cboKeyNo from ComboMakeDataDrAry. When that array is Nothing or empty, the combo is
    ''' cleared and the back/next buttons are disabled, so the user cannot step through an empty
    ''' set.
    ''' </summary>
    Public Overrides Sub makeKeyNoCombo()

        Try

            If IsNothing(ComboMakeDataDrAry) = True Then

                cboKeyNo.Items.Clear()

                setBackNextButtonEnabled(False)

                Exit Sub
            Else
                ' This is checked separately from Nothing because reading Length on a Nothing
                ' array would throw.
                If ComboMakeDataDrAry.Length = 0 Then
                    cboKeyNo.Items.Clear()

                    setBackNextButtonEnabled(False)

                    Exit Sub
                End If
            End If

            scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, cboKeyNo, False)

        Catch ex As Exception

            ' Any failure closes the form without a message.
            Me.Close()

        End Try

    End Sub

#End Region

End Class
