' Copies what the user types or picks in the text boxes and combo boxes of three group boxes
' (grpList, grpCenterInfo, grpOptionItem) into the current row ListDr. Each control's Name is
' looked up through scr to find its column and type code. setHandleOn attaches the change handlers
' and setHandleOff detaches them, so code that fills the controls can do so between the two calls
' without writing back to the row. Two combos have their own handlers: cboListCol8 switches the
' centre-information group on or off, and cboListCol3 rebuilds the item grid. Three check
' functions look up the key typed in cboKeyNo against named data groups of scr and return 1 when
' rows are found and -1 otherwise.
Imports IT2CommonLib

Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

    '========================================================================================
    ' スクリーン制御クラスオブジェクト宣言
    '========================================================================================

    '===============================================================================
    '   メンバー変数の定義
    '===============================================================================

#Region "グリッドコントロール関連"
#End Region 'グリッドコントロール関連


#Region "コントロールのTextChanged イベント処理"


    ''' <TextChangedイベント処理>
    ''' <remarks></remarks>
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctl_name As String = String.Empty
        Dim set_value As Object = Nothing
        Dim ret_value As String = String.Empty
        Dim ctl_type As Integer = 0
        Try
            ' Without a current row there is nowhere to write, so the user gets a warning and
            ' nothing is changed, not even the dirty flag.
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' sender is late-bound, so Name and text are resolved at run time. The control's Name
            ' must be registered with scr, because it is the key for both the column name and the
            ' type code below.
            ctl_name = sender.Name

            ret_value = scr.getSingleBindDBColumnName(ctl_name)
            ctl_type = scr.getSingleBindDBColumnType(ctl_name)

            ' The type code picks the stored value. With 0 the text is kept as it is, with 1 it
            ' becomes a Decimal and with 2 an Integer. Any other code leaves set_value as Nothing
            ' unless the colon handling below replaces it.
            Select Case ctl_type
                Case 0 'String
                    set_value = sender.text 'String型項目は何も行わない
                Case 1 'Decimal
                    ' In Visual Basic an empty string compares equal to Nothing, so a cleared
                    ' field ("") takes this branch and is stored as 0.
                    If sender.text = Nothing Then
                        set_value = 0
                    Else
                        If IsNumeric(sender.text) Then
                            ' For example, "12.5" becomes 12.5D. Text such as "abc" fails
                            ' IsNumeric and is stored as the string itself.
                            set_value = CDec(sender.text)
                        Else
                            set_value = sender.text 'Decimal型に変換できない場合はそのままセット
                        End If
                    End If
                Case 2 'int
                    ' An empty Integer field is stored as 0, like an empty Decimal field.
                    If sender.text = Nothing Then
                        set_value = 0
                    ElseIf IsNumeric(sender.text) Then
                        ' CInt rounds half to even, so "12.5" is stored as 12 and "13.5" as 14.
                        set_value = CInt(sender.text)
                    Else
                        set_value = sender.text 'Integer型に変換できない場合はそのままセット
                    End If
            End Select

            '2013.04.20
            '=================================================================
            'コードリストコンボボックスの場合、コードの部分のみをセットするようにする
            If Me.CodeListValue(sender, set_value) = False Then
                ' CodeListValue returns False only when it catches an exception, and it has
                ' already shown that error. Leaving here means the row and blnDataChange stay
                ' untouched.
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            '=================================================================

            ListDr.Item(ret_value) = set_value
            ' Each successful write marks the form as changed and shows the save button. Neither
            ' is reset in this handler.
            blnDataChange = True

            toolbtnSave.Visible = True
        Catch ex As Exception
            ' Any failure, such as a column name that the row does not have, is shown with its
            ' stack trace. The row keeps its previous value.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <SelectedIndexChanged/TextChangedイベント処理(cboListCol8用)>
    ''' <summary>
    ''' TextChangedイベントにて同じ値がコンボボックスにセットされた時にイベントが発生しないため個別作成
    ''' TextChangedにてIndexChangedイベントも呼ばれる謎の動作対応
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListCol8_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The value is read from cboListCol8 itself rather than from sender, and this value,
            ' not the full displayed text, is what gets stored.
            Dim strValue As String = Me.cboListCol8.getSplitStringBf
            Dim comboName As String = String.Empty
            Dim ret_value As String = String.Empty

            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The value "1" disables the whole grpCenterInfo group and drops the required flag on
            ' cboListCol9 and txtListCol10. initInputMustBe runs on the group's controls first,
            ' before the group is disabled.
            If strValue = "1" Then
                '自社指定

                '必須関連の復元
                scr.initInputMustBe(grpCenterInfo.Controls)
                grpCenterInfo.Enabled = False
                '必須設定
                cboListCol9.MustBe = False
                txtListCol10.MustBe = False
            Else
                ' Any other value, including an empty one, enables the group again and makes
                ' cboListCol9 and txtListCol10 required.
                grpCenterInfo.Enabled = True
                cboListCol9.MustBe = True
                txtListCol10.MustBe = True
            End If

            comboName = sender.Name

            ret_value = scr.getSingleBindDBColumnName(comboName)

            ' The split value is stored instead of sender.text. A combo that shows a code together
            ' with its label therefore writes only the part that getSplitStringBf returns.
            ListDr.Item(ret_value) = strValue
            blnDataChange = True

            toolbtnSave.Visible = True
        Catch ex As Exception
            MsgBox(Me.lblListCol8.Text & "コンボボックス変更イベントにてエラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


    ''' <SelectedIndexChanged/TextChangedイベント処理(cboListCol3用)>
    ''' <summary>
    ''' TextChangedイベントにて同じ値がコンボボックスにセットされた時にイベントが発生しないため個別作成
    ''' TextChangedにてIndexChangedイベントも呼ばれる謎の動作対応
    ''' 商品コード再取得するためフローにて個別作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboListCol3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim CommingDs As New DataSet
            Dim ctl_name As String = String.Empty
            Dim set_value As Object = Nothing
            Dim ret_value As String = String.Empty

            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ctl_name = sender.Name
            ret_value = scr.getSingleBindDBColumnName(ctl_name)

            ' The raw text is stored without type conversion and without CodeListValue, so text
            ' containing a colon is written unchanged.
            set_value = sender.text

            ListDr.Item(ret_value) = set_value

            'コードリスト再作成
            CreateItemCodeList()

            ' The grid rebuild runs after the row is written. If it throws, the catch below
            ' reports it, and the row already holds the new value while the dirty flag and save
            ' button stay as they were.
            blnDataChange = True
            toolbtnSave.Visible = True
        Catch ex As Exception
            ' The message is prefixed with the label text of the combo, so the user can see which
            ' field failed. Errors rethrown by CreateItemCodeList arrive here.
            MsgBox(Me.lblListCol3.Text & "コンボボックス変更イベントにてエラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region 'コントロールのTextChanged イベント処理

#Region "独自関数"
    '2013.04.20
    '===============================================================================
    'コードリストコンボボックスの場合、コードの部分のみをセットするようにする
    '===============================================================================
    ''' <summary>
    ''' コードリスト変換処理
    ''' </summary>
    ''' <param name="objValue">値をセットするオブジェクト</param>
    ''' <returns>True:正常終了 False:異常終了</returns>
    ''' <remarks></remarks>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean
        ' Only the part before the first colon is kept. For "001:Apple", lngIndex is 3 and strCode
        ' is "Apple", and removing ":Apple" leaves "001", which replaces the value that was
        ' already converted.
        Try
            '商品コードリストEXプロジェクトのデータをコードに変換する
            Dim lngIndex As Integer = sender.Text.ToString().IndexOf(":")
            ' Text without a colon leaves objValue exactly as the caller set it, including Decimal
            ' or Integer values.
            If (lngIndex <> -1) Then
                Dim strCode As String = sender.Text.Substring(lngIndex + 1)
                ' Replace removes every occurrence of ":" plus the tail. For "A:B:C", strCode is
                ' "B:C" and the result is "A".
                objValue = sender.Text.Replace(":" & strCode, "")
            End If
            ' sender.Text must be a string. An empty text has no colon and ends up here with True.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 商品コードリストカラム作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateItemCodeList()
        Try
            ' The grid is given a fresh copy of DataSet1 to bind to. makeItemCodeComboBox runs
            ' first, so the item code combo is prepared before the grid is rebound.
            Dim CommingDs As New DataSet

            'コンボボックス内アイテムコードセット
            makeItemCodeComboBox()

            '2013/12/30 TempDataSet→CommingDsに変更 ADD STR

            CommingDs = DataSet1.Copy()
            ' The old set is disposed only after Copy has taken its data and structure. The copy
            ' then becomes the new DataSet1.
            DataSet1.Dispose()
            DataSet1 = Nothing

            'mod start 20130609
            GcMultiRow1.DataSource = Nothing

            ' The grid was unbound on the line above, so it is rebound to the copy's first table
            ' and not to the disposed set. setMultiRow and setMRDataGridStyle then run against
            ' that rebound table.
            DataSet1 = CommingDs
            '2013/12/30 追加 ADD END

            GcMultiRow1.DataSource = DataSet1.Tables(0)
            'mod end   20130609

            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, "")

            'データグリッドに直接テキストをコピーした場合の対処
            setMRDataGridStyle(False)

        Catch ex As Exception
            ' Errors are rethrown with a prefixed message, so the calling handler decides how to
            ' show them.
            Throw New Exception("商品リスト作成処理にてエラー" & vbCrLf & ex.Message)
        End Try
    End Sub


#Region "イベントOn/Off共通化関数"

    ''' <summary>
    ''' イベントOn/Off共通化関数
    ''' </summary>
    ''' <returns>True:正常終了 False:異常終了</returns>
    ''' <remarks></remarks>
    Private Function setHandleOn() As Boolean
        ' Adding the same handler twice makes it run twice, so each call must be paired with
        ' setHandleOff. The Visible and ReadOnly tests here decide which controls get a handler,
        ' and setHandleOff repeats the same tests.
        Try
            ' Controls are chosen by a name that contains "txtList" or "cboList" anywhere. A
            ' control with such a name that is not the expected SELVIRIA type makes CType throw,
            ' and the rest of the loop is skipped.
            For Each ctl1 As Object In grpList.Controls
                ' IndexOf >= 0 matches the prefix anywhere in the name, not only at its start.
                ' Text boxes that are hidden or read-only get no handler and never write to the
                ' row.
                If ctl1.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = CType(ctl1, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible Then
                        If ctl.ReadOnly = False Then
                            AddHandler ctl.TextChanged, AddressOf txtList_TextChanged '2012.06.19 beta対応
                        End If
                    End If
                ElseIf ctl1.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctlCmb As IT2CommonLib.IT2EXCcmbBox = CType(ctl1, IT2CommonLib.IT2EXCcmbBox)
                    If ctlCmb.Visible Then
                        Select Case ctlCmb.Name
                            ' cboListCol3 listens to TextChanged through its own handler, so
                            ' editing its text also rebuilds the item grid.
                            Case Me.cboListCol3.Name
                                'TextChangedイベントにて同じ値がコンボボックスにセットされた時にイベントが発生しないため個別作成(start 20120613)
                                AddHandler ctlCmb.TextChanged, AddressOf cboListCol3_SelectedIndexChanged
                            Case Me.cboListCol8.Name
                                AddHandler ctlCmb.SelectedIndexChanged, AddressOf cboListCol8_SelectedIndexChanged
                            Case Else
                                ' An editable DropDown combo reports typing through TextChanged.
                                ' Other styles report a new pick through SelectedIndexChanged, and
                                ' both routes end in the same generic handler.
                                If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                                    AddHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                                Else
                                    AddHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                                End If
                        End Select

                    End If
                End If
            Next
            ' In grpCenterInfo and grpOptionItem every visible combo is handled by the generic
            ' handler, with no special cases.
            For Each ctl1 As Object In grpCenterInfo.Controls
                If ctl1.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = CType(ctl1, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible Then
                        If ctl.ReadOnly = False Then
                            AddHandler ctl.TextChanged, AddressOf txtList_TextChanged '2012.06.19 beta対応
                        End If
                    End If
                ElseIf ctl1.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctlCmb As IT2CommonLib.IT2EXCcmbBox = CType(ctl1, IT2CommonLib.IT2EXCcmbBox)
                    If ctlCmb.Visible Then
                        If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                            AddHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                        Else
                            AddHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next
            For Each ctl1 As Object In grpOptionItem.Controls
                If ctl1.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = CType(ctl1, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible Then
                        If ctl.ReadOnly = False Then
                            AddHandler ctl.TextChanged, AddressOf txtList_TextChanged '2012.06.19 beta対応
                        End If
                    End If
                ElseIf ctl1.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctlCmb As IT2CommonLib.IT2EXCcmbBox = CType(ctl1, IT2CommonLib.IT2EXCcmbBox)
                    If ctlCmb.Visible Then
                        If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                            AddHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                        Else
                            AddHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next

            'mod start 20130625

            AddHandler Me.GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged
            ' The grid's edit events are switched on together with the controls, so grid edits are
            ' also ignored while handlers are off.
            AddHandler Me.GcMultiRow1.CellEndEdit, AddressOf GcMultiRow1_CellEndEdit


            'mod end   20130625

            Return True
        Catch ex As Exception
            ' Any failure, such as a matched name on a control of another type, stops attaching
            ' part-way. The handlers added before it stay attached.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' イベントOn/Off共通化関数
    ''' </summary>
    ''' <returns>True:正常終了 False:異常終了</returns>
    ''' <remarks></remarks>
    Private Function setHandleOff() As Boolean
        ' Removal uses the same Visible and ReadOnly tests as setHandleOn. A control whose
        ' visibility changed in between keeps its handler.
        Try
            For Each ctl1 As Object In grpList.Controls
                If ctl1.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = CType(ctl1, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible Then
                        If ctl.ReadOnly = False Then
                            RemoveHandler ctl.TextChanged, AddressOf txtList_TextChanged '2012.06.19 beta対応
                        End If
                    End If
                ElseIf ctl1.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctlCmb As IT2CommonLib.IT2EXCcmbBox = CType(ctl1, IT2CommonLib.IT2EXCcmbBox)
                    If ctlCmb.Visible Then
                        ' Combos in grpList first lose the generic handler and then the one picked
                        ' by name. Removing a delegate that is not attached has no effect, so each
                        ' combo ends with none of these handlers.
                        If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                            RemoveHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                        Else
                            RemoveHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                        Select Case ctlCmb.Name
                            Case Me.cboListCol3.Name
                                'TextChangedイベントにて同じ値がコンボボックスにセットされた時にイベントが発生しないため個別作成(start 20120613)
                                RemoveHandler ctlCmb.TextChanged, AddressOf cboListCol3_SelectedIndexChanged
                            Case Me.cboListCol8.Name
                                RemoveHandler ctlCmb.SelectedIndexChanged, AddressOf cboListCol8_SelectedIndexChanged
                            Case Else
                                If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                                    RemoveHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                                Else
                                    RemoveHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                                End If
                        End Select
                    End If
                End If
            Next
            For Each ctl1 As Object In grpCenterInfo.Controls
                If ctl1.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = CType(ctl1, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible Then
                        If ctl.ReadOnly = False Then
                            RemoveHandler ctl.TextChanged, AddressOf txtList_TextChanged '2012.06.19 beta対応
                        End If
                    End If
                ElseIf ctl1.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctlCmb As IT2CommonLib.IT2EXCcmbBox = CType(ctl1, IT2CommonLib.IT2EXCcmbBox)
                    If ctlCmb.Visible Then
                        If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                            RemoveHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                        Else
                            RemoveHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next
            For Each ctl1 As Object In grpOptionItem.Controls
                If ctl1.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = CType(ctl1, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible Then
                        If ctl.ReadOnly = False Then
                            RemoveHandler ctl.TextChanged, AddressOf txtList_TextChanged '2012.06.19 beta対応
                        End If
                    End If
                ElseIf ctl1.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctlCmb As IT2CommonLib.IT2EXCcmbBox = CType(ctl1, IT2CommonLib.IT2EXCcmbBox)
                    If ctlCmb.Visible Then
                        If ctlCmb.DropDownStyle = ComboBoxStyle.DropDown Then
                            RemoveHandler ctlCmb.TextChanged, AddressOf txtList_TextChanged
                        Else
                            RemoveHandler ctlCmb.SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next
            'mod start 20130625

            RemoveHandler Me.GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged
            ' The grid's two edit handlers are detached here, matching the two added by
            ' setHandleOn.
            RemoveHandler Me.GcMultiRow1.CellEndEdit, AddressOf GcMultiRow1_CellEndEdit


            'mod end   20130625

            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

#End Region 'イベントOn/Off共通化関数

    ''取引番号重複確認
    Private Function checkTradeNoDupli(Optional ByVal checkTradeNo As String = "") As Integer
        ' With no argument, or an empty one, the trimmed text of cboKeyNo is the key. A passed
        ' number is used as it is, without trimming.
        Try
            Dim h_value As New IT2CommonLib.IT2EXHashTable
            Dim orderDr() As DataRow = Nothing
            'チェック入力値を作成
            If checkTradeNo = String.Empty Then
                ' The key table maps the column bound to cboKeyNo to the value being checked. The
                ' set call must come before the get call with the same group name and key table.
                h_value.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)
            Else
                h_value.Add(scr.getSingleBindDBColumnName("cboKeyNo"), checkTradeNo)
            End If

            'チェック用DB情報を作成
            scr.setSingleDBData("grpListALL", h_value)

            '該当データの存在チェック
            scr.getSingleDBDataRowAry(orderDr, "grpListALL", h_value)

            ' 1 means at least one matching row exists and -1 means none. If orderDr is still
            ' Nothing, reading Length throws and the catch also returns -1.
            If orderDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' An error is reported and then returns -1, the same value as when no row matches.
            Return -1
        End Try
    End Function

    ''出荷済み確認
    Private Function checkShipFix() As Integer
        ' Uses the same lookup as checkTradeNoDupli, against the "grpListFixed" group and always
        ' keyed by the trimmed text of cboKeyNo. It returns 1 when a row is found and -1 for none
        ' or on error.
        Try
            Dim h_value As New IT2CommonLib.IT2EXHashTable
            Dim orderDr() As DataRow = Nothing

            'チェック入力値を作成
            h_value.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)

            'チェック用DB情報を作成
            scr.setSingleDBData("grpListFixed", h_value)

            '該当データの存在チェック
            scr.getSingleDBDataRowAry(orderDr, "grpListFixed", h_value)

            If orderDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function


    ''送信済み確認
    Private Function checkFileInput() As Integer
        ' Uses the same lookup against the "grpListFileInput" group, keyed by the trimmed text of
        ' cboKeyNo. It returns 1 when a row is found and -1 for none or after showing an error.
        Try
            Dim h_value As New IT2CommonLib.IT2EXHashTable
            Dim orderDr() As DataRow = Nothing

            'チェック入力値を作成
            h_value.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)

            'チェック用DB情報を作成
            scr.setSingleDBData("grpListFileInput", h_value)

            '該当データの存在チェック
            scr.getSingleDBDataRowAry(orderDr, "grpListFileInput", h_value)

            If orderDr.Length = 0 Then
                Return -1
            Else
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function

#End Region '独自関数

End Class
