' Fills, merges and sorts the form's combo boxes for key items, filter conditions, list items and
' the item-code grid cell, and handles changes to the filter and key combos. Which combos take
' which source (code list, DB master, XML master) comes from properties that `scr` returns by
' name, and XML master files are read from `Info.DIR_CHAIN_XML`. A change in a filter combo
' reloads the shared `ComboMakeDataDrAry` with the filter conditions and rebuilds the key combos
' from it. A change in `cboKeyItem1` checks that the chosen number matches exactly one of those
' rows before showing data. Each handler detaches the SelectedIndexChanged handlers while it
' changes combos in code and reattaches them afterwards, so those changes don't re-enter it.
' `HashCboIndex` and `selectKeyIndex` hold the last accepted indexes that a cancelled change is
' reverted to.
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.InputMan
Imports IT2CommonLib.Excel.Interop
Imports IT2CommonLib.Excel
Imports System.Runtime.InteropServices

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form


#Region "																			キー参照コンボ設定処理"
    ''' <summary>
    ''' Rebuilds every visible control in grpKeyItem whose name contains "cbo". Names listed under
    ''' CODE_LIST_COMBO_OBJECT are filled by scr.setComboBoxItem alone. All other combos get the
    ''' rows of ComboMakeDataDrAry; DB master combos then merge in their "code:value" master
    ''' entries, and XML master combos get their master entries appended. It is called again after
    ''' every filter change.
    ''' </summary>
    Private Sub setKeyItemCombo()
        Try
            Dim cbo As IT2CommonLib.IT2EXCcmbBox
            Dim dr As DataRow = Nothing
            Dim clm As DataRow() = Nothing
            Dim AryCodeListObj As New ArrayList
            Dim AryDBMasterListObj As New ArrayList
            Dim AryXMLMASTERListObj As New ArrayList

            ' Each list is built from the names upper-cased, and every lookup below upper-cases
            ' cbo.Name, so matching ignores case. The same clm array is reused for all three
            ' properties.
            scr.getObjectPropertyAry(clm, "CODE_LIST_COMBO_OBJECT", String.Empty)
            For Each dr In clm
                AryCodeListObj.Add(GetStringItem(scr.getObjectPropertyValue(dr)).ToUpper)
            Next

            scr.getObjectPropertyAry(clm, "DB_MASTER_LIST_COMBO_OBJECT", String.Empty)
            For Each dr In clm
                AryDBMasterListObj.Add(GetStringItem(scr.getObjectPropertyValue(dr)).ToUpper)
            Next

            scr.getObjectPropertyAry(clm, "XML_MASTER_LIST_COMBO_OBJECT", String.Empty)
            For Each dr In clm
                AryXMLMASTERListObj.Add(GetStringItem(scr.getObjectPropertyValue(dr)).ToUpper)
            Next

            For Each c As Object In grpKeyItem.Controls
                ' The name test is case-sensitive. Any control whose name contains "cbo" is cast
                ' to IT2EXCcmbBox, so a control of another type with such a name raises an
                ' exception, which is rethrown with this method's prefix.
                If c.name.ToString.IndexOf("cbo") >= 0 Then
                    cbo = CType(c, IT2CommonLib.IT2EXCcmbBox)
                    ' Hidden combos keep their previous items and text.
                    If cbo.Visible Then
                        ' Clearing items and text first keeps repeated calls from piling up
                        ' entries of earlier filter results.
                        cbo.Items.Clear()
                        cbo.Text = String.Empty
                        If AryCodeListObj.Contains(cbo.Name.ToUpper) Then                                '値リストコンボ
                            scr.setComboBoxItem(cbo, Nothing)
                        Else
                            ' The code-list branch takes precedence, so a name in that list is
                            ' never filled from the temporary table or merged with a master.
                            If ComboMakeDataDrAry IsNot Nothing AndAlso ComboMakeDataDrAry.Length > 0 Then          '一時テーブルのレコードをコンボに設定
                                scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, cbo, False)
                            End If

                            ' The DB master merge puts master entries first and keeps only those
                            ' temporary-table items whose code is not already present.
                            If AryDBMasterListObj.Contains(cbo.Name.ToUpper) Then                          'DBマスタコンボ（コード＋":"＋値）

                                Dim AddCode1 As IT2CommonLib.IT2EXCcmbBox
                                Dim AddCode2 As IT2CommonLib.IT2EXCcmbBox
                                AddCode1 = New IT2CommonLib.IT2EXCcmbBox
                                AddCode2 = New IT2CommonLib.IT2EXCcmbBox
                                ' A throwaway combo named cbo.Name plus "+" lets
                                ' scr.setComboBoxItem fill it with whatever entries are defined
                                ' under that suffixed name, without touching cbo.
                                AddCode1.Name = cbo.Name + "+"
                                scr.setComboBoxItem(AddCode1, Nothing)

                                Dim AryTemp As New ArrayList
                                ' The temporary-table items are copied to AddCode2 before cbo is
                                ' cleared, so they can be re-added after the master entries. Each
                                ' item is read as a String.
                                For Each str As String In cbo.Items
                                    AddCode2.Items.Add(str)
                                Next
                                cbo.Items.Clear()

                                'コンボ統合処理
                                '①基本コンボ一旦クリア
                                '②XMLから取得したコードコンボのArrayListをもとに①のコンボに追加
                                '③①にないコード＋値の場合、値のみをコードコンボのArrayListに追加
                                '④値のみのコンボ要素を追加
                                For Each str As String In AddCode1.Items
                                    ' The code of an item is the text before its first ":", or the
                                    ' whole item if it has none. Every master item is added, and
                                    ' its code is recorded once in AryTemp.
                                    If Not AryTemp.Contains(str.Split(":")(0)) Then
                                        AryTemp.Add(str.Split(":")(0))
                                    End If
                                    cbo.Items.Add(str)
                                Next

                                For Each str As String In AddCode2.Items
                                    ' Example: the master gives "01:A" and the table gives "01"
                                    ' and "02". "01" splits to code "01", which is already in
                                    ' AryTemp, so it is skipped; "02" is added. The combo then
                                    ' holds "01:A" and "02" before sorting.
                                    If Not AryTemp.Contains(str.Split(":")(0)) Then
                                        AryTemp.Add(str.Split(":")(0))
                                        cbo.Items.Add(str)
                                    End If
                                Next

                                ' The merged list is re-sorted, because the master and table parts
                                ' were appended in two separate runs.
                                cbo.MySorted(0)

                                ' The helper combos were never placed on the form, so they are
                                ' disposed here once their items have been copied.
                                AddCode1.Dispose()
                                AddCode1 = Nothing
                                AddCode2.Dispose()
                                AddCode2 = Nothing

                            End If

                            'XMLマスタコンボ処理
                            If AryXMLMASTERListObj.Contains(cbo.Name.ToUpper) Then
                                ' This runs after the DB merge, so a combo listed both as a DB
                                ' master and as an XML master gets both sets of entries, with the
                                ' XML side skipping exact duplicates.
                                setXMLMasterKeyCombo(cbo)
                            End If

                        End If
                    End If
                End If
            Next

            '取引状況コンボ初期設定（EDIコード順）
            If Info.CHAIN_MODE = 22001 Then
                ' For these chain modes, a re-sort with argument 1 replaces the order the loop set
                ' on that key combo. Modes 25001 and 26001 both act on cboKeyItem4.
                cboKeyItem3.MySorted(1)
            End If

            '輸送制御コンボ初期設定
            If Info.CHAIN_MODE = 25001 Then
                cboKeyItem4.MySorted(1)
            End If

            '確定状況コンボ初期設定
            If Info.CHAIN_MODE = 26001 Then
                cboKeyItem4.MySorted(1)
            End If

        Catch ex As Exception
            ' Only the message of the caught exception is carried into the new one, prefixed by
            ' this method's name.
            Throw New Exception("キー項目コンボボックス作成処理にて例外エラー発生(setKeyItemCombo)" & vbCrLf & ex.Message)
        End Try

    End Sub
#End Region

#Region "																				キー項目XMLマスタコンボ設定処理"
    '************************************************************************************************
    '　機能：値リストコンボの選択項目をXMLマスタから設定する処理
    '　引数：コンボボックス
    '　戻値：なし
    '************************************************************************************************
    Private Sub setXMLMasterKeyCombo(ByVal cbo As IT2CommonLib.IT2EXCcmbBox)
        ' XML_FILE and CODE_KEY must both be defined for cbo.Name; if either is missing, the
        ' method returns and leaves the combo as filled so far. KEY_SPLIT is optional and decides
        ' the form of the items added.
        Try
            Dim xml As IT2CommonLib.clsGeneralXml                                               'XMLクラス
            Dim strXMLFileName As String = String.Empty                                         'XMLファイル名
            Dim keyName As String = String.Empty                                                'マスタキー名
            Dim KeySplit As String = String.Empty                                               'マスタtx
            Dim dcAry As DataRow() = Nothing                                                    'データ行配列
            Dim dc As DataRow = Nothing                                                         'データ行
            Dim strCmbItem As String = String.Empty

            dcAry = Nothing                                                                                    'バインド定義行
            scr.getObjectPropertyAry(dcAry, cbo.Name(), "XML_FILE")                                     'バインド定義取得
            If dcAry.Length > 0 Then
                strXMLFileName = GetStringItem(scr.getObjectPropertyValue(dcAry(0)))                    'その行のオブジェクトのプロパティ取得
            Else
                Exit Sub
            End If

            dcAry = Nothing                                                                                    'バインド定義行
            scr.getObjectPropertyAry(dcAry, cbo.Name(), "CODE_KEY")                                     'バインド定義取得
            If dcAry.Length > 0 Then
                keyName = GetStringItem(scr.getObjectPropertyValue(dcAry(0)))                           'その行のオブジェクトのプロパティ取得
            Else
                Exit Sub
            End If

            dcAry = Nothing                                                                                    'バインド定義行
            scr.getObjectPropertyAry(dcAry, cbo.Name(), "KEY_SPLIT")                                     'バインド定義取得
            If dcAry.Length > 0 Then
                KeySplit = GetStringItem(scr.getObjectPropertyValue(dcAry(0)))                           'その行のオブジェクトのプロパティ取得
            End If


            ' The file name is combined with the chain XML folder. initWriteXml returning False is
            ' turned into an exception that names the file.
            xml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, strXMLFileName))
            If Not xml.initWriteXml() Then
                Throw New Exception("マスタファイルの読み込みに失敗しました" & vbCrLf & "マスタファイル：" & strXMLFileName)
            End If

            ' Without KEY_SPLIT, each row under the CODE_KEY name adds its VALUE alone. With it,
            ' each row under the KEY_SPLIT name adds KEY2, cbo.SplitChr and VALUE; for example,
            ' KEY2 "01", a split character ":" and VALUE "A" give "01:A".
            If KeySplit = String.Empty Then
                dcAry = Nothing
                xml.getDataRowAry(dcAry, keyName)
                For Each dc In dcAry
                    strCmbItem = GetStringItem(dc.Item("VALUE"))                                        '値取得
                    ' Only exact string matches are skipped, so "01" and "01:A" can both end up in
                    ' the list.
                    If Not cbo.Items.Contains(strCmbItem) Then
                        cbo.Items.Add(strCmbItem)                                                       'マスター内容をコンボに設定
                    End If
                Next
            Else
                dcAry = Nothing
                xml.getDataRowAry(dcAry, KeySplit)
                For Each dc In dcAry
                    strCmbItem = GetStringItem(dc.Item("KEY2")) + cbo.SplitChr + GetStringItem(dc.Item("VALUE"))                                        '値取得
                    If Not cbo.Items.Contains(strCmbItem) Then
                        cbo.Items.Add(strCmbItem)                                                       'マスター内容をコンボに設定
                    End If
                Next
            End If

            ' The combo is sorted once, after all master rows have been appended.
            cbo.MySorted(0)

            dcAry = Nothing
            xml = Nothing
            cbo = Nothing

        Catch ex As Exception
            Throw New Exception("キー項目コンボボックス作成処理にて例外エラー発生(setXMLMasterKeyCombo)" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "																				キー項目XMLマスタチェック処理"
    '************************************************************************************************
    '　機能：キー項目からXMLマスタに存在するコードかチェックする処理
    '　引数：存在チェック対象のコンボボックス
    '　戻値：なし
    '************************************************************************************************
    Private Function getXMLMasterItem(ByVal cbo As IT2CommonLib.IT2EXCcmbBox, ByVal strCode As String) As Boolean
        ' Returns True when the combo has no XML_FILE or no CODE_KEY defined, so a combo without a
        ' master passes the check. Otherwise it looks strCode up under keyName in the master file
        ' and returns False only when the value found is an empty string.
        Try

            Dim xml As IT2CommonLib.clsGeneralXml                                               'XMLクラス
            Dim strXMLFileName As String = String.Empty                                         'XMLファイル名
            Dim keyName As String = String.Empty                                                 'マスタキー名
            Dim dcAry As DataRow() = Nothing                                                    'データ行配列
            Dim dc As DataRow = Nothing                                                         'データ行

            dcAry = Nothing                                                                                    'バインド定義行
            scr.getObjectPropertyAry(dcAry, cbo.Name(), "XML_FILE")                                     'バインド定義取得
            If dcAry.Length > 0 Then
                strXMLFileName = GetStringItem(scr.getObjectPropertyValue(dcAry(0)))                    'その行のオブジェクトのプロパティ取得
            Else
                Return True
            End If

            dcAry = Nothing                                                                                    'バインド定義行
            scr.getObjectPropertyAry(dcAry, cbo.Name(), "CODE_KEY")                                     'バインド定義取得
            If dcAry.Length > 0 Then
                keyName = GetStringItem(scr.getObjectPropertyValue(dcAry(0)))                           'その行のオブジェクトのプロパティ取得
            Else
                Return True
            End If

            xml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, strXMLFileName))
            If Not xml.initWriteXml() Then
                Throw New Exception("マスタファイルの読み込みに失敗しました" & vbCrLf & "マスタファイル：" & strXMLFileName)
            End If

            dcAry = Nothing
            ' A code whose stored value is empty is reported as absent, the same as a code that
            ' does not exist.
            If xml.getValue(keyName, strCode).ToString.Equals(String.Empty) Then
                Return False
            End If

            dcAry = Nothing
            cbo = Nothing

            Return True

        Catch ex As Exception
            Throw New Exception("キー項目コンボボックスマスタチェック処理にて例外エラー発生(getXMLMasterItem)" & vbCrLf & ex.Message)
        End Try


    End Function
#End Region

#Region "																			絞り込みコンボ設定処理"
    ''' <summary>
    ''' The filter handlers are detached while the filter combos are filled and sorted. Otherwise
    ''' each programmatic change would run WhereComboChanged, which clears the key selection and
    ''' queries again. When ComboMakeDataDrAry is Nothing or empty, the fill is skipped but the sort
    ''' and reattach still run.
    ''' </summary>
    Private Sub makeWhereCombo()
        Try

            '絞込コンボのイベントを解除
            setWhereComboHandle(False)

            '伝票番号絞込条件ソース取得
            If ComboMakeDataDrAry IsNot Nothing AndAlso ComboMakeDataDrAry.Length <> 0 Then
                ' scr fills every combo of grpWhere from the shared rows, selecting them by the
                ' group name.
                scr.setComboBoxItemFromDataRowGroup(grpWhere.Name, ComboMakeDataDrAry)
            End If

            'コンボボックスソート
            CboSort()

            '絞込コンボのイベントを設定
            setWhereComboHandle(True)

        Catch ex As Exception
            Throw New Exception("伝票番号絞込条件コンボ作成処理にて例外エラー発生（makeWhereCombo）" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "																			絞り込みコンボボックスソート処理"
    ''' <summary>
    ''' Each of the five filter combos is sorted with 1 when its TextMode is ValueDotText and with 0
    ''' otherwise. Adding a sixth filter combo needs a branch here and a handler pair in
    ''' setWhereComboHandle.
    ''' </summary>
    Private Sub CboSort()
        Try
            '引数で渡されたコンボボックスの値でソート
            If Me.cboWhere1.TextMode = DBCombo.TextMode.ValueDotText Then           '名称コンボの時は値の順
                cboWhere1.MySorted(1)
            Else
                cboWhere1.MySorted(0)
            End If

            If Me.cboWhere2.TextMode = DBCombo.TextMode.ValueDotText Then           '名称コンボの時は値の順
                cboWhere2.MySorted(1)
            Else
                cboWhere2.MySorted(0)
            End If

            If Me.cboWhere3.TextMode = DBCombo.TextMode.ValueDotText Then           '名称コンボの時は値の順
                cboWhere3.MySorted(1)
            Else
                cboWhere3.MySorted(0)
            End If

            If Me.cboWhere4.TextMode = DBCombo.TextMode.ValueDotText Then           '名称コンボの時は値の順
                cboWhere4.MySorted(1)
            Else
                cboWhere4.MySorted(0)
            End If

            If Me.cboWhere5.TextMode = DBCombo.TextMode.ValueDotText Then           '名称コンボの時は値の順
                cboWhere5.MySorted(1)
            Else
                cboWhere5.MySorted(0)
            End If
        Catch ex As Exception
            Throw New Exception("伝票番号絞込条件コンボボックスソート処理にて例外エラー発生" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "																			伝票番号絞込条件デフォルトインデックス設定処理"
    ''' <summary>
    ''' Each WHERE_COMBO_DEFAULT row names a combo in grpWhere and an index. The index is applied
    ''' only if the combo has enough items; for example, index 2 needs at least 3 items.
    ''' HashCboIndex is updated only for names it already holds, and those are the values
    ''' WhereComboChanged restores when a change is cancelled.
    ''' </summary>
    Private Sub setWhereComboDefSelect()
        Dim dr As DataRow() = Nothing
        Dim cbo As IT2CommonLib.IT2EXCcmbBox
        Dim i As Integer = 0

        Try
            ' Any exception, such as a missing property or a name that finds no control in
            ' grpWhere, ends the loop silently, and the remaining defaults are not applied.
            scr.getObjectPropertyAry(dr, "WHERE_COMBO_DEFAULT", String.Empty)

            For Each drow As DataRow In dr
                cbo = grpWhere.Controls(scr.getObjectPropertyName(drow))
                i = GetIntegerItem(scr.getObjectPropertyValue(drow))
                If cbo.Items.Count >= (i + 1) Then
                    cbo.SelectedIndex = i
                    If HashCboIndex.Contains(cbo.Name) Then
                        HashCboIndex.Item(cbo.Name) = i
                    End If
                End If
            Next

        Catch ex As Exception
            '未定義はスルー
        End Try

    End Sub
#End Region

#Region "                                                                                      取引情報一覧コンボ部（内容なし）作成処理"
    ''' <summary>
    ''' Makes two passes over grpList. First, each combo named in the comma-separated
    ''' COMBO_OBJECT_COLLECTION value is filled from its XML master, with a leading blank item, and
    ''' its name is recorded in AryObj. Second, every visible combo whose name contains "cboList"
    ''' and is not in AryObj is refilled by scr.setComboBoxItem.
    ''' </summary>
    Private Sub CreateListCombo()
        Dim dcAry As DataRow() = Nothing
        Dim AryObj As New ArrayList
        Dim extraStr As String
        Try

            dcAry = Nothing
            AryObj = New ArrayList

            '取引情報一覧インスタンスを取得
            extraStr = scr.getExtraValueNonErr("COMBO_OBJECT_COLLECTION")

            '追加コントロールコレクションの中に対象オブジェクトがある場合処理実行
            Dim strObjAry() As String = Nothing
            Dim obj As Control = Nothing
            Dim MasterFileName As String = String.Empty

            If Not extraStr.Equals(String.Empty) Then
                ' Names are not trimmed. A name that finds no control in grpList.Controls gives
                ' Nothing and is skipped.
                strObjAry = Split(extraStr, ",")
                For i As Integer = 0 To strObjAry.Length - 1
                    obj = grpList.Controls(strObjAry(i))
                    If obj IsNot Nothing Then
                        ' DBコンボ定義

                        Dim cbo As IT2CommonLib.IT2EXCcmbBox
                        ' A listed control that is not an IT2EXCcmbBox makes the cast throw, and
                        ' the exception is rethrown with this method's prefix.
                        cbo = CType(obj, IT2CommonLib.IT2EXCcmbBox)

                        '拡張プロパティ取得
                        MasterFileName = scr.getExtraValue(cbo.Name & "_MASTER_FILE")

                        '各マスタのXMLのパス＋ファイル名
                        Dim xml As IT2CommonLib.clsGeneralXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, MasterFileName))

                        If Not xml.initWriteXml() Then
                            Throw New Exception("マスタファイルの読み込みに失敗しました" & vbCrLf & "マスタファイル：" & MasterFileName)
                        End If

                        '現在のリストを破棄
                        cbo.Items.Clear()
                        ' The blank first item lets the user choose no value.
                        cbo.Items.Add(String.Empty)

                        'DBコンボボックスアイテム
                        If cbo.SplitMode = DBCombo.SplitMode.Cod Then
                            ' In Cod split mode, rows under the combo's _CODE_KEY add VALUE alone.
                            ' Other modes read rows under _KEY_SPLIT and add KEY2, SplitChr and
                            ' VALUE. Unlike setXMLMasterKeyCombo, duplicate items are not filtered
                            ' here.
                            xml.getDataRowAry(dcAry, scr.getExtraValue(cbo.Name & "_CODE_KEY"))                 'コードキー指名
                            For Each dr As DataRow In dcAry
                                cbo.Items.Add(dr("VALUE"))
                            Next
                        Else
                            xml.getDataRowAry(dcAry, scr.getExtraValue(cbo.Name & "_KEY_SPLIT"))                 'コードキー指名
                            For Each dr As DataRow In dcAry
                                cbo.Items.Add(dr("KEY2") & cbo.SplitChr & dr("VALUE"))
                            Next
                        End If
                        cbo.MySorted(0)

                        'コンボ内での重複を回避するため、キー項目コレクションに追加
                        AryObj.Add(cbo.Name)

                        'バインドリスト破棄
                        dcAry = Nothing
                        xml = Nothing
                        cbo = Nothing
                    End If
                Next

            End If

            '取引リストコンボのインスタンスを取得
            For Each ob As Object In grpList.Controls
                If ob.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim cbo As IT2CommonLib.IT2EXCcmbBox
                    cbo = CType(ob, IT2CommonLib.IT2EXCcmbBox)
                    If cbo.Visible Then
                        ' Combos already filled from a master in the first pass are skipped, so
                        ' their items are not replaced.
                        If Not AryObj.Contains(cbo.Name) Then                                'リスト前に表示されるコンボは対象外
                            cbo.Items.Clear()
                            ' An empty DATA_MODE uses the overload without a mode; any other value
                            ' is passed on to scr.
                            If DATA_MODE.Equals(String.Empty) Then
                                scr.setComboBoxItem(cbo, Nothing)
                            Else
                                scr.setComboBoxItem(DATA_MODE, cbo, Nothing)
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            Throw New Exception("取引情報コンボボックス作成処理にて例外エラー発生(CreateListCombo)" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "																			商品コードコンボ作成処理"
    ''' <summary>
    ''' Maps the ITEM_CODE_DB_COL column to its grid column number and names the cell after it; for
    ''' example, column 5 gives "Cbo_Cell5", which is stored in ITEM_CODE_CMB_CELL.
    ''' MyDefaultTemplate is replaced each call by a fresh clone of DefTemplate, so items from
    ''' earlier calls don't carry over. The cell then gets a blank item and the distinct IM_ITEM_CD
    ''' values of getItemDataAry, sorted.
    ''' </summary>
    Private Sub makeItemCodeComboBox()
        Dim dcAry As DataRow()
        Dim strItemCodeCol As String
        Dim strImItemCodeCol As String
        Dim cmbItemCodeCol As Integer
        Dim dc As DataRow
        Dim cmb As GrapeCity.Win.MultiRow.ComboBoxCell

        Try

            'アイテムコード
            strImItemCodeCol = scr.getExtraValue("IM_ITEM_CD")
            strItemCodeCol = scr.getExtraValueNonErr("ITEM_CODE_DB_COL")

            cmbItemCodeCol = scr.getGridDBColNoFromBindColName(GRID_NAME, strItemCodeCol, viewID.ToString)
            ITEM_CODE_CMB_CELL = "Cbo_Cell" & cmbItemCodeCol.ToString

            dcAry = Nothing
            dcAry = getItemDataAry()
            MyDefaultTemplate = Nothing
            MyDefaultTemplate = DefTemplate.Clone()                                                          '空テンプレートを定義

            'コンボセルの定義を取得
            cmb = MyDefaultTemplate.Row.Cells.Item(ITEM_CODE_CMB_CELL)
            ' If the cell is hidden, the method returns after the template has been replaced and
            ' ITEM_CODE_CMB_CELL set, leaving the cell's items as cloned from DefTemplate.
            If cmb.Visible = False Then Exit Sub

            cmb.Items.Clear()
            cmb.Items.Add(String.Empty)
            For Each dc In dcAry
                ' Values are compared as the row's column objects, so each distinct item code
                ' appears once.
                If Not cmb.Items.Contains(dc(strImItemCodeCol)) Then
                    cmb.Items.Add(dc.Item(strImItemCodeCol))
                End If
            Next
            cmb.Sorted = True                                                                           'リストコンボの場合はソート
        Catch ex As Exception
            Throw New Exception("商品コードコンボボックス作成処理にて例外エラー発生(makeItemCodeComboBox)" & vbCrLf & ex.Message)
        End Try

    End Sub
#End Region

#Region "																伝票番号セレクトコンボイベント (selectIndexChanged)"
    ''' <summary>
    ''' The handler is detached for the whole run, so the SelectedIndex resets below don't re-enter
    ''' it. If DataNextEditCheck returns False, the selection goes back to selectKeyIndex. An empty
    ''' selection clears the screen. A number found in more than one row clears the screen and
    ''' stops. Otherwise ProcEditButton shows the data. selectKeyIndex is updated only on the paths
    ''' that reach its assignment.
    ''' </summary>
    Private Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.grpKeyItem.Focus()                                                                  '最終コントロールよりフォーカス変更
        Try
            setKeyNoComboHandle(False)                                                          'イベントの解除
            '表示データの編集中チェック----------------------------------------------------------------------
            If Not DataNextEditCheck() Then                                                 'データを編集中の場合
                cboKeyItem1.SelectedIndex = selectKeyIndex
                setKeyNoComboHandle(True)                                                       'イベントの設定
                Exit Sub
            End If
            '------------------------------------------------------------------------------------------------------------------

            If cboKeyItem1.SelectedIndex < 0 OrElse cboKeyItem1.Text.Trim = String.Empty Then
                NoDataShow()                                                                    '画面を初期化する
            Else
                '絞込みコンボでデータが一意でない場合選択不可
                If checkTradeNoData() = False Then
                    NoDataShow()                                                                '画面を初期化する
                    ' On this path selectKeyIndex keeps its previous value, and the back/next
                    ' buttons are not refreshed.
                    setKeyNoComboHandle(True)
                    Exit Sub
                End If
                ProcEditButton()                                                                'データが表示されている状態の時の値設定(編集モードメニュー
            End If
            setBackNextButton()
            selectKeyIndex = cboKeyItem1.SelectedIndex
            setKeyNoComboHandle(True)                                                           'イベントの設定
        Catch ex As Exception
            ' On any exception the handler stays detached, blnDataChange is reset and the form is
            ' disposed.
            MsgBox("伝票番号選択処理時に例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "																伝票番号絞込コンボイベント (selectIndexChanged)"
    ''' <summary>
    ''' Both handler sets are detached, because clearing cboKeyItem1 and rebuilding the key combos
    ''' would otherwise fire KeyNoComboChanged and this handler. A cancelled change restores the
    ''' index held in HashCboIndex. An accepted one clears the key selection and the screen, reloads
    ''' the rows under the filter conditions, rebuilds the key combos and records the new index.
    ''' </summary>
    Private Sub WhereComboChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.grpWhere.Focus()                                                                     '最終コントロールよりフォーカス変更
        Try
            Dim cbo As IT2CommonLib.IT2EXCcmbBox = CType(sender, IT2CommonLib.IT2EXCcmbBox)
            setKeyNoComboHandle(False)
            setWhereComboHandle(False)                                                          'イベントの解除
            '表示データの編集中チェック----------------------------------------------------------------------
            If Not DataNextEditCheck() Then                                                 'データを編集中の場合
                ' The stored value is parsed through its string form. A combo name with no
                ' HashCboIndex entry makes this throw, which ends in the message box and disposal
                ' below.
                cbo.SelectedIndex = Integer.Parse(HashCboIndex.Item(cbo.Name))
                setKeyNoComboHandle(True)
                setWhereComboHandle(True)                                                       'イベントの設定
                Exit Sub
            End If

            ' The key selection is cleared before the screen is reset, because the rows it came
            ' from are about to be replaced.
            cboKeyItem1.Text = String.Empty
            cboKeyItem1.SelectedIndex = -1
            NoDataShow()                                                                        '画面を初期化する

            '絞込条件でコンボデータを再取得
            Dim cID As IT2CommonLib.IT2EXHashTable
            cID = scr.getComboSQLWhere(grpWhere.Name)
            ' The rows for grpKeyItem under the conditions in cID go to ComboMakeDataDrAry, which
            ' setKeyItemCombo and checkTradeNoData read.
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpKeyItem.Name, cID)

            setKeyItemCombo()                                                                   '項目コンボ作成処理

            'コンボボックスの選択インデックスを保持
            If HashCboIndex.Contains(cbo.Name) Then
                ' The index is recorded only after the rebuild succeeds, so a later cancelled
                ' change reverts to this accepted value.
                HashCboIndex.Item(cbo.Name) = cbo.SelectedIndex
            End If

            setBackNextButton()

            setKeyNoComboHandle(True)
            setWhereComboHandle(True)                                                           'イベントの設定
        Catch ex As Exception
            MsgBox("伝票番号絞込条件選択処理時に例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "																伝票番号絞込コンボイベントの設定・解除 (selectIndexChanged)"
    ''' <summary>
    ''' Callers pair False and True around their work. AddHandler run twice attaches the handler
    ''' twice, so it would run twice per change, while RemoveHandler of a handler not attached does
    ''' nothing.
    ''' </summary>
    Private Sub setWhereComboHandle(ByVal setMode As Boolean)
        Try
            If setMode = True Then                                                              '処理名に応じたイベント設定
                'イベント付加
                AddHandler cboWhere1.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler cboWhere2.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler cboWhere3.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler cboWhere4.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler cboWhere5.SelectedIndexChanged, AddressOf WhereComboChanged
            Else
                'イベント解除
                RemoveHandler cboWhere1.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler cboWhere2.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler cboWhere3.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler cboWhere4.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler cboWhere5.SelectedIndexChanged, AddressOf WhereComboChanged
            End If
        Catch ex As Exception
            Throw New Exception("伝票番号絞込条件イベント設定処理にて例外エラー発生(setWhereComboHandle)" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "																キーフィールドコンボイベントの設定・解除 (selectIndexChanged)"
    ''' <summary>
    ''' The same pairing rule holds for cboKeyItem1's single handler.
    ''' </summary>
    Private Sub setKeyNoComboHandle(ByVal setMode As Boolean)
        Try
            If setMode = True Then                                                              '処理名に応じたイベント設定
                'イベント付加
                AddHandler cboKeyItem1.SelectedIndexChanged, AddressOf KeyNoComboChanged
            Else
                'イベント解除
                RemoveHandler cboKeyItem1.SelectedIndexChanged, AddressOf KeyNoComboChanged
            End If
        Catch ex As Exception
            Throw New Exception("伝票番号コンボボックスイベント設定処理にて例外エラー発生(setKeyNoComboHandle)" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region


#Region "																				複数取引番号データチェック処理"
    '************************************************************************************************
    '　機能：絞込みコンボでデータが一意かチェックする処理
    '　引数：なし
    '　戻値：True：一意、False：複数存在
    '************************************************************************************************
    Private Function checkTradeNoData() As Boolean
        ' Counts the rows of ComboMakeDataDrAry whose column bound to cboKeyItem1 equals the
        ' trimmed combo text. For example, text "A1" against rows "A1", "A1", "B2" gives 2, so a
        ' warning naming the count is shown and False is returned. Zero or one match returns True.
        Try
            Dim TargetTradeNo As String = cboKeyItem1.Text.Trim
            Dim curTradeNo As String = String.Empty
            Dim TradeNoCnt As Integer = 0
            For Each dr As DataRow In ComboMakeDataDrAry
                curTradeNo = GetStringItem(dr(scr.getSingleBindDBColumnName("cboKeyItem1")))
                If TargetTradeNo = curTradeNo Then
                    TradeNoCnt += 1
                End If
            Next

            If TradeNoCnt > 1 Then
                MsgBox(lblKeyItem1.Text & "[" & TargetTradeNo & "]が" & TradeNoCnt & "データ存在します。" & vbCrLf & _
                       grpWhere.Text & "で対象データの条件で絞込みを実施後に" & lblKeyItem1.Text & "を選択してください。", MsgBoxStyle.Exclamation, "複数" & lblKeyItem1.Text & "データチェック")
                checkTradeNoData = False
            Else
                checkTradeNoData = True
            End If

        Catch ex As Exception
            Throw New Exception("複数取引番号データチェック処理にて例外エラー(checkTradeNoData)" & vbCrLf & ex.Message)
        End Try
    End Function
#End Region

#Region "																					次へ・前へボタン制御処理"
    '************************************************************************************************
    '　機能：次へ・前へボタン制御を行う処理
    '　引数：なし
    '　戻値：なし
    '************************************************************************************************
    Private Sub setBackNextButton()
        ' ToolBar9's first button is enabled while an item follows the selected one, and
        ' ToolBar8's first button is enabled only when SelectedIndex is above 1. For example, with
        ' 5 items, index 4 disables ToolBar9 and enables ToolBar8, index -1 enables ToolBar9 and
        ' disables ToolBar8, and index 1 disables ToolBar8.
        Try
            If cboKeyItem1.Items.Count >= 0 Then
                If cboKeyItem1.Items.Count > cboKeyItem1.SelectedIndex + 1 Then
                    ToolBar9.Buttons(0).Enabled = True
                Else
                    ToolBar9.Buttons(0).Enabled = False
                End If

                If cboKeyItem1.SelectedIndex > 1 Then
                    ToolBar8.Buttons(0).Enabled = True
                Else
                    ToolBar8.Buttons(0).Enabled = False
                End If
            End If

        Catch ex As Exception
            Throw New Exception("次へ・前へボタン表示制御処理にて例外エラー(setBackNextButton)" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

End Class
