' Drives a launcher menu form. On load it fills a chain combo box from the ITMBST master in two
' groups, each under a header row, plus an optional external-system entry read from an XML file,
' and then picks a default item. Choosing an item either hands control to another process and
' closes this form, or records the chain in the shared quateRen.ITZ99Z state, loads its vendors
' and configuration, and sets up the menu buttons. The vendor combo sets the shared vendor code,
' which cmd_Click requires before any menu button opens a screen. Status labels and the license
' panel are refreshed from files under ..\conf after each selection, and closing may run an
' external backup tool.
Imports System.IO
Imports ITZP.ClsITZ09E

Partial Public Class quateRenGM

#Region "  定数宣言（Conste）  "

    '+++++ 共通項目 +++++
    Private Const c_strSep As String = ":"

#End Region

    ''' <summary>
    ''' Created in LPsubNew over the shared quateRen.ITZ99Z object; it is used for the per-chain
    ''' license check and to open the screen behind each menu button.
    ''' </summary>
    Private ITX000 As ITXP.ClsITX000
    ''' <summary>
    ''' Appended to every chain of the BST_FIL_NUM2 = 2 group in the combo;
    ''' cboChain_SelectedIndexChanged searches the item text for it to decide that the chosen chain
    ''' is handed to the other process.
    ''' </summary>
    Const c_NEW_SYSTEM_KEY_WORD As String = "[BMS対応システム]"
    ''' <summary>
    ''' Marker text that frames the two header rows; the selection handler recognises the header
    ''' rows by searching the item text for these markers, so the header strings must keep them.
    ''' </summary>
    Const c_NEW_SYSTEM_COMBO_TITLE As String = "◇◇◇"
    Const c_OLD_SYSTEM_COMBO_TITLE As String = "◆◆◆"
    ''' <summary>
    ''' When True, OnClosing asks for confirmation and may run the backup; ChangeSystem and
    ''' ChangeSystemDp clear it so their own Close call ends the form without prompting.
    ''' </summary>
    Private blnEndMsgFlg As Boolean = True

    'ADD START 2023/05/15
    Public strStartChainCode As String
    ''' <summary>
    ''' Settings of the optional external-system entry, filled by readDpXml. DpUse must equal the
    ''' exact text "TRUE" for OnLoad to add DpDisp to the chain combo, so the "False" default keeps
    ''' the entry hidden; DpExe is the path, relative to the parent of the assembly folder, that
    ''' ChangeSystemDp starts.
    ''' </summary>
    Dim DpUse As String = "False"
    Dim DpDisp As String
    Dim DpExe As String
    Const Dpsystem As String = "IT2DpSystem.xml"
    ''' <summary>
    ''' Read by ChangeSystem after the other process is started; only when it is False is that
    ''' process made active.
    ''' </summary>
    Public blnProcCheckErrMsg As Boolean = False
    'ADD END 2023/05/15

    'ADD START 2023/05/15
    Const c_ButXml As String = "Backuptool.xml"
    Const c_ButExe As String = "Backuptool.exe"
    'ADD END 2023/05/15

    Public Sub New()
        ' LPsubNew must run after InitializeComponent because it walks the controls of
        ' ctlPanelMenu, which exist only once the designer code has created them.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '2024.02.09 InitializeComponent終わってからのLPsubNew()呼び出し
        LPsubNew()

    End Sub
    ''' <summary>
    ''' Same setup as the default constructor, then keeps the chain code that OnLoad tries to
    ''' preselect in the chain combo; LPsubNew does not read it, so storing it afterwards is enough.
    ''' </summary>
    Public Sub New(ByVal paraChainCode As String)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '2024.02.09 InitializeComponent終わってからのLPsubNew()呼び出し
        LPsubNew()

        strStartChainCode = paraChainCode 'ADD 2023/05/15
    End Sub

    ''' <summary>
    ''' Attaches cmd_Click to the Click event of each control in ctlPanelMenu whose runtime type is
    ''' exactly Button; GetType Is compares exact types, so a control of a class derived from Button
    ''' would not be wired.
    ''' </summary>
    Private Sub LPsubNew()

        ITX000 = New ITXP.ClsITX000(quateRen.ITZ99Z)

        ' パネル内にあるコントロールを回す
        Dim pControl As Control
        Dim pButton As New Button()
        For Each pControl In Me.ctlPanelMenu.Controls

            ' コントロールがボタンの場合に処理
            If pControl.GetType() Is pButton.GetType Then

                ' イベントを設定する
                AddHandler pControl.Click, AddressOf cmd_Click
            End If
        Next

    End Sub

#Region "起動時・終了時"

    ''' <summary>
    ''' ロード処理
    ''' </summary>

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Builds the chain combo in a fixed order: the header of the BST_FIL_NUM2 <> 2 group, its
        ' chains, the header of the BST_FIL_NUM2 = 2 group, its chains tagged with
        ' c_NEW_SYSTEM_KEY_WORD, then the optional external entry. The index-based default
        ' selection below relies on that order, and setting SelectedIndex raises
        ' cboChain_SelectedIndexChanged, which does the real work for the chosen item.
        Dim selectSQL As String
        Dim pstrCDArray() As Object                                             'コードデータ

        ' Each flag turns False when the first element returned by GetCboString is DBNull or
        ' empty; the group's header row is still added, and only its chains are left out.
        Dim blnCanTakeNewChain As Boolean = True                 'BMS対応チェーンがコンボボックスに追加して良かったらTrue'--BMS対応
        Dim blnCanTakeOldChain As Boolean = True                 '非BMS対応（初期メニュー）がコンボボックスに追加して良かったらTrue'--BMS対応

        ' The base OnLoad runs first, so the Load event fires before the combo is filled.
        MyBase.OnLoad(e)

        '「画面ID」と「ラベルID」と「可変ラベル」を取得
        With quateRen.ITZ99Z.p_ITZ09E
            '「画面ID」と「ラベルID」と「可変ラベル」を取得
            .SetFrmProp(Me.Name, Me, .p_dsiTeranConf.Tables(0))

            'ラベルコントロールに対して、文字をセット
            .SetCtlProp(Me.Name, Me.lblChain, .p_dsiTeranConf.Tables(0))
            .SetCtlProp(Me.Name, Me.lblVender, .p_dsiTeranConf.Tables(0))

            'コンボボックスに対して、文字をセット
            .SetCtlProp(Me.Name, Me.cboChain, .p_dsiTeranConf.Tables(0))
            .SetCtlProp(Me.Name, Me.cboVender, .p_dsiTeranConf.Tables(0))

        End With

        '+++++ メニューボタンの消去 +++++
        LPsubMenueHide()

        '+++++ チェーン情報の取得 +++++
        selectSQL = "SELECT DISTINCT BST_SYA_CD,BST_BST_NM " & vbNewLine
        ' First group: rows with BST_DATA_KBN '0' that are not deleted and have BST_FIL_NUM2 other
        ' than 2. The second query below is identical except for BST_FIL_NUM2 = 2, so together the
        ' two queries split the chains into two disjoint groups.
        selectSQL += "FROM  ITMBST" & vbNewLine
        selectSQL += "WHERE BST_DATA_KBN = '0'" & vbNewLine
        selectSQL += "AND BST_FIL_NUM2 <> 2 " & vbNewLine '--BMS対応
        selectSQL += "AND   BST_DEL_F = 0" & vbNewLine

        '+++++ 主コードの取得 +++++
        quateRen.ITZ99Z.p_ITZ09G = Nothing
        ' A new ClsITZ09G is built from the current shared chain and vendor codes before the
        ' query; later code such as checkNeoLicense reuses whatever instance was stored last.
        quateRen.ITZ99Z.p_ITZ09G = New ITZP.ClsITZ09G(quateRen.ITZ99Z.p_ITZ09D, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strVenderCD)

        ' Each returned element is later parsed as "code:name", where the text before the first
        ' colon is the chain code.
        quateRen.ITZ99Z.p_ITZ09G.GetCboString(pstrCDArray, 1, selectSQL, False)

        If pstrCDArray.GetValue(0) Is System.DBNull.Value Then
            blnCanTakeOldChain = False
        ElseIf pstrCDArray.GetValue(0) = String.Empty Then
            blnCanTakeOldChain = False
        End If

        ' An empty result ends OnLoad here, before the combo is cleared, so no default selection
        ' is made.
        If pstrCDArray.GetLength(0) = 0 Then
            Exit Sub
        End If
        cboChain.Items.Clear()

        'Add Start 2013.09.03 --BMS対応
        ' ↓　===================================================================================　↓
        cboChain.Items.Add("  " & c_OLD_SYSTEM_COMBO_TITLE & "非BMS対応システム（初期メニュー） " & c_OLD_SYSTEM_COMBO_TITLE)
        If blnCanTakeOldChain = True Then
            cboChain.Items.AddRange(pstrCDArray.Clone)
        End If
        ' ↑　===================================================================================　↑
        'Add End 2013.09.03 --BMS対応


        'Add Start 2013.09.03 --BMS対応
        ' ↓　===================================================================================　↓
        selectSQL = "SELECT DISTINCT BST_SYA_CD,BST_BST_NM " & vbNewLine
        selectSQL += "FROM  ITMBST" & vbNewLine
        selectSQL += "WHERE BST_DATA_KBN = '0'" & vbNewLine
        selectSQL += "AND BST_FIL_NUM2 = 2 " & vbNewLine
        selectSQL += "AND   BST_DEL_F = 0" & vbNewLine

        quateRen.ITZ99Z.p_ITZ09G.GetCboString(pstrCDArray, 1, selectSQL, False)

        If pstrCDArray.GetValue(0) Is System.DBNull.Value Then
            blnCanTakeNewChain = False      'チェーンがコンボボックスに追加できない！！！
        ElseIf pstrCDArray.GetValue(0) = String.Empty Then
            blnCanTakeNewChain = False      'チェーンがコンボボックスに追加できない！！！
        End If

        ' An empty second result ends OnLoad before the second header, the external entry and the
        ' default selection are added.
        If pstrCDArray.GetLength(0) = 0 Then
            Exit Sub
        End If
        cboChain.Items.Add("  " & c_NEW_SYSTEM_COMBO_TITLE & "       BMS対応システム     　     " & c_NEW_SYSTEM_COMBO_TITLE)
        If blnCanTakeNewChain = True Then 'BMS対応チェーンがコンボボックスに追加して良かったら追加する
            '--配列の全部の要素にc_NEW_SYSTEM_KEY_WORDを追加する
            For count As Integer = 0 To pstrCDArray.Length - 1
                ' Each element gets two spaces and c_NEW_SYSTEM_KEY_WORD appended, so "12:Shop A"
                ' becomes "12:Shop A  " plus the key word; the selection handler finds the key
                ' word and passes "12", the text before the first colon, to ChangeSystem.
                pstrCDArray(count) = pstrCDArray(count) & "  " & c_NEW_SYSTEM_KEY_WORD
            Next

            cboChain.Items.AddRange(pstrCDArray.Clone)
        End If

        'ADD START 2023/05/15
        readDpXml(System.IO.Path.Combine(getMyPath, "..\conf\" & Dpsystem))

        ' readDpXml leaves DpUse at its default when the file is missing and sets "FALSE" when
        ' reading fails, so only a file whose USE value is exactly "TRUE" adds the entry; the
        ' selection handler later recognises it by comparing cboChain.Text with DpDisp.
        If DpUse = "TRUE" Then
            cboChain.Items.Add(DpDisp)
        End If
        'ADD END 2023/05/15


        'Change Start 2013.09.03 --BMS対応
        ' ↓　===================================================================================　↓

        '============　デフォルト選択アイテムの設定　============
        If strStartChainCode <> String.Empty Then
            ' With a start chain code, the first item whose text before the separator equals that
            ' code is selected; Split on a text with no separator yields the whole text, so header
            ' rows are compared as a whole.
            For loopCount As Integer = 0 To cboChain.Items.Count - 1
                If CType(cboChain.Items(loopCount), String).Split(c_strSep)(0) = strStartChainCode Then
                    cboChain.SelectedIndex = loopCount
                    Exit For
                End If
            Next
            'デフォルト選択が見つからなかったとき、先頭のアイテムを選択する（BUG-2245　対応）
            If cboChain.Items.Count > 0 AndAlso Me.cboChain.SelectedIndex <= 0 Then
                cboChain.SelectedIndex = 0
            End If
        ElseIf cboChain.Items.Count > 2 Then
            ' Without a start code and with at least three items, item 1 holds a separator only
            ' when the first group has chains, so the first of them is chosen. Otherwise item 1 is
            ' the second header, and item 2, if it has a separator, is the first tagged chain,
            ' whose selection hands control to ChangeSystem.
            If CType(cboChain.Items(1), String).IndexOf(":") >= 0 Then
                '管理番号がある（すなわちBMS対応）ならば、BMS対応のコンボにデフォルト選択
                cboChain.SelectedIndex = 1
            ElseIf CType(cboChain.Items(2), String).IndexOf(":") >= 0 Then
                '管理番号がある（すなわちBMS対応）ならば、BMS対応のコンボにデフォルト選択
                cboChain.SelectedIndex = 2
            Else
                '選択中のアイテムがなければ、BMS対応のコンボにデフォルト選択
                cboChain.SelectedIndex = 0
            End If
        Else
            ' Two or fewer items can only be the two header rows, since any chain or the external
            ' entry makes at least three, so the first header is selected.
            cboChain.SelectedIndex = 0
        End If
        'ADD START 2021/07/14 管理者権限なし版
        If ChecknoAdmin() = True Then
            ' lblnoAdmin is shown exactly when ChecknoAdmin finds noAdmin.xml; a failed check
            ' counts as not found.
            lblnoAdmin.Visible = True
        Else
            lblnoAdmin.Visible = False
        End If
        ' CheckError runs after the default selection, so it sees the chain code that the
        ' selection handler stored.
        CheckError()
        Refresh()
        ' ↑　===================================================================================　↑
    End Sub

    ''' <summary>
    ''' Reads USE, DISP and EXE from the first row of the first table of the given XML file. A
    ''' missing file leaves the three fields unchanged; any exception, such as a missing table, row
    ''' or column, sets DpUse to "FALSE" and empties the other two, so the entry stays hidden.
    ''' </summary>
    Private Sub readDpXml(ByVal xmlPath As String)
        Try

            Dim ds As New DataSet
            If Not System.IO.File.Exists(xmlPath) Then
                Exit Sub
            End If
            ds.ReadXml(xmlPath)

            DpUse = ds.Tables(0).Rows(0).Item("USE")
            DpDisp = ds.Tables(0).Rows(0).Item("DISP")
            DpExe = ds.Tables(0).Rows(0).Item("EXE")

        Catch ex As Exception
            DpUse = "FALSE"
            DpDisp = String.Empty
            DpExe = String.Empty
        End Try
    End Sub

    ''' <summary>
    ''' Returns the folder of the assembly whose code called this function; every ..\conf, ..\bin2
    ''' and external-program path in this form is combined with it. If the lookup throws, the
    ''' function result keeps its default and Nothing is returned.
    ''' </summary>
    Private Function getMyPath() As String
        Try
            getMyPath = System.IO.Directory.GetParent(System.Reflection.Assembly.GetCallingAssembly.Location).FullName
        Catch ex As Exception

        End Try
        Return getMyPath
    End Function


    '+++++ 終了の確認 +++++
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        'ADD START 2023/05/15
        Dim blnBackupFlg As Boolean = False
        'ADD END 2023/05/15

        If blnEndMsgFlg Then
            ' The base OnClosing and the prompt run only when blnEndMsgFlg is True; a No answer
            ' sets e.Cancel so the form stays open, while Yes lets the close go on after the
            ' optional backup.
            MyBase.OnClosing(e)
            Dim rtn As MsgBoxResult = MsgBox("終了します。宜しいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
            If rtn = MsgBoxResult.Yes Then
                'ADD START 2023/05/15
                Select Case readButXml()
                    ' readButXml values: 1 runs the backup without asking, 2 asks first, and 0 or
                    ' any other value runs no backup.
                    Case Is = 1
                        blnBackupFlg = True
                    Case Is = 2
                        If MsgBox("バックアップを行いますか？", MsgBoxStyle.YesNo, "自動バックアップ確認") = MsgBoxResult.Yes Then
                            blnBackupFlg = True
                        End If
                    Case Is = 0
                        blnBackupFlg = False
                End Select
                If blnBackupFlg = True Then
                    Try
                        ' WaitForExit keeps the close from finishing until the backup tool exits;
                        ' if the tool cannot be started, only a message is shown and the close
                        ' still goes on.
                        System.Diagnostics.Process.Start(System.IO.Path.Combine(getMyPath(), "..\bin2\" & c_ButExe)).WaitForExit()
                    Catch ex As Exception
                        MsgBox("バックアップ処理に失敗しました", MsgBoxStyle.Exclamation, "自動バックアップ")
                    End Try
                End If
                'ADD END 2023/05/15
            Else
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the Used column of the first row of the first table in ..\conf\Backuptool.xml,
    ''' converted with CInt; a missing file returns 0.
    ''' </summary>
    Private Function readButXml() As Integer
        Try

            Dim ds As New DataSet
            Dim startPath As String = System.IO.Path.Combine(getMyPath, "..\conf\" & c_ButXml)
            If Not System.IO.File.Exists(startPath) Then
                Return 0
            End If
            ds.ReadXml(startPath)

            Return CInt(ds.Tables(0).Rows(0).Item("Used"))

        Catch ex As Exception
            ' False converts to 0 in an Integer function, so any read or conversion error leads
            ' OnClosing to run no backup.
            Return False
        End Try
    End Function

#End Region

    '+++++ チェーン選択 +++++
    Private Sub cboChain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChain.SelectedIndexChanged

        ' Routes the selection by the item text in a fixed order: index 0 or blank text, the
        ' external entry, a first-group header, a second-group header, a tagged chain, and only
        ' then a plain first-group chain. Only the last case loads the vendors and the per-chain
        ' configuration into the shared quateRen.ITZ99Z state and sets the menu button texts.
        Dim selectSQL As String
        Dim strWork As String
        Dim strChainID As String
        Dim pstrCDArray() As Object                                                                 'コードデータ
        Dim retDrow() As DataRow
        Dim VenLst As New Collection

        '空選択チェック
        If cboChain.SelectedIndex <= 0 Or Trim(cboChain.Text) = String.Empty Then
            ' After OnLoad or the settings rebuild, index 0 is the first-group header, so
            ' selecting it lands here; the shared codes are cleared before JXVersionCheck so that
            ' its labels reflect no chain.
            quateRen.ITZ99Z.p_strChainCD = String.Empty
            quateRen.ITZ99Z.p_strVenderCD = String.Empty

            'ADD START 2021/04/13 JX対応
            JXVersionCheck()
            'ADD END 2021/04/13 JX対応

            LPsubMenueHide()
            Exit Sub

            '===================repair start 2014/2/19=========
        ElseIf cboChain.Text = DpDisp Then
            ' The external entry is matched by its exact display text rather than by its index.
            Me.ChangeSystemDp()
            Exit Sub
            '===================repair end 2014/2/19=========

        ElseIf cboChain.Text.IndexOf(c_OLD_SYSTEM_COMBO_TITLE) >= 0 Then
            '--非BMS対応（初期メニュー）で
            LPsubMenueHide()
            Exit Sub
        ElseIf cboChain.Text.IndexOf(c_NEW_SYSTEM_COMBO_TITLE) >= 0 Then
            '--BMS対応 (quateRenGMを終了してBMS対応チェーン作成画面を起動）
            ChangeSystem("TITLE")
            Exit Sub
        ElseIf cboChain.Text.IndexOf(c_NEW_SYSTEM_KEY_WORD) >= 0 Then
            '-- 選択されたチェーンがBMS対応なら、quateRenGMを終了してBMS対応チェーン作成画面を起動
            ChangeSystem(cboChain.Text.Substring(0, cboChain.Text.IndexOf(":")))
            Exit Sub
        End If

        ' Tagged chains and headers have already left the method, so the item here is a plain
        ' "code:name" text; for example, "12:Shop A" gives chain ID "12" and chain name "Shop A".
        strWork = cboChain.Text
        strChainID = strWork.Substring(0, strWork.IndexOf(":"))
        quateRen.ITZ99Z.p_ITZ09E.p_strChainID = strChainID
        quateRen.ITZ99Z.p_strChainCD = strChainID
        quateRen.ITZ99Z.p_strChainNM = strWork.Substring(strWork.IndexOf(":") + 1)

        ' The shared chain code and name are set before the license check. On failure the combo is
        ' reset to index 0, which raises this handler again and clears the codes and hides the
        ' menu through the first branch.
        If Not ITX000.CheckLicense(strChainID) Then
            strChainID = ""
            cboChain.Text = ""
            cboChain.SelectedIndex = 0
            Exit Sub
        End If

        '「画面ID」と「ラベルID」と「可変ラベル」を取得
        quateRen.ITZ99Z.p_ITZ09E.SetFrmProp(Me.Name, Me, quateRen.ITZ99Z.p_ITZ09E.p_dsiTeranConf.Tables(0))

        '--BMS対応　取引先選択コンボボックスに載せる取引先を検索する
        selectSQL = "SELECT DISTINCT TRI_TRI_CD,TRI_TRI_NM" & vbNewLine
        selectSQL += "FROM  ITMTRI" & vbNewLine
        ' Single quotes in the chain ID are doubled so the value stays one SQL string literal.
        selectSQL += "WHERE TRI_SYA_CD = '" & strChainID.Replace("'", "''") & "'" & vbNewLine
        selectSQL += "AND   TRI_DEL_F = 0" & vbNewLine

        '+++++ 主コードの取得 +++++
        quateRen.ITZ99Z.p_ITZ09G = Nothing
        ' Rebuilt with the new chain code but the vendor code from before, since the vendor for
        ' this chain is chosen only after this query.
        quateRen.ITZ99Z.p_ITZ09G = New ITZP.ClsITZ09G(quateRen.ITZ99Z.p_ITZ09D, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strVenderCD)

        quateRen.ITZ99Z.p_ITZ09G.GetCboString(pstrCDArray, 1, selectSQL, True)
        ' When there are no vendor rows, the method stops before the vendor combo, the
        ' configuration and the labels are touched.
        If pstrCDArray.GetLength(0) = 0 Then
            '選択チェーンに紐づく取引先がない！！FOR--BMS対応
            Exit Sub
        End If

        '--BMS対応
        '取引先選択コンボボックスに取引先を二つ以上(nullを含むため１つ当てにならない）載せ終わったら、１件目の取引先を選択する
        cboVender.Items.Clear()
        cboVender.Items.AddRange(pstrCDArray.Clone)
        ' The vendor list is loaded with True as the last argument, and index 0 is treated as the
        ' empty entry. With more than one item, selecting index 1 raises
        ' cboVender_SelectedIndexChanged, which sets the shared vendor code; otherwise that
        ' handler does not run, so the code is cleared here.
        If cboVender.Items.Count > 1 Then
            cboVender.SelectedIndex = 1           '最初の要素はnull，nullじゃないなら選択
        Else
            quateRen.ITZ99Z.p_strVenderCD = String.Empty 'cboVenderのイベントは発生していないので、イベント末尾の初期化を行う
        End If

        ' GetConfFile must succeed before the version, the chain mode and the button texts are
        ' read from p_dsSysConf; on failure the menu is hidden and nothing after it runs.
        With quateRen.ITZ99Z.p_ITZ09E
            '+++++ 設定ファイルの取得 +++++
            If Not .GetConfFile() Then
                LPsubMenueHide()
                Exit Sub
            End If

            '+++++ バージョンの取得 +++++
            If .GetConfInfo("VERSION", .p_dsSysConf.Tables(0), retDrow) Then
                ' The version falls back to "STD" when the VERSION key is missing or its value is
                ' DBNull.
                If Not IsDBNull(retDrow(0).Item("VALUE")) Then
                    strWork = retDrow(0).Item("VALUE")
                    quateRen.ITZ99Z.p_strVersion = strWork
                Else
                    quateRen.ITZ99Z.p_strVersion = "STD"
                End If
            Else
                quateRen.ITZ99Z.p_strVersion = "STD"
            End If

            '+++++ チェーンモードの取得 +++++
            If .GetConfInfo("CHAIN_MOD_FLG", .p_dsSysConf.Tables(0), retDrow) Then
                ' The chain mode is the CHAIN_MOD_FLG value converted with CInt, or 0 when the key
                ' is missing; it is later passed to the license form as text.
                strWork = retDrow(0).Item("VALUE")
                If Not IsDBNull(strWork) Then
                    quateRen.ITZ99Z.p_intChainMod = CInt(strWork)
                Else
                    quateRen.ITZ99Z.p_intChainMod = 0
                End If
            Else
                quateRen.ITZ99Z.p_intChainMod = 0
            End If

            'ボタンコントロールに対して、文字をセット
            .SetCtlProp(Me.Name, Me.Button1, .p_dsSysConf.Tables(0))
            ' Each of the fifteen menu buttons gets its text and properties from p_dsSysConf under
            ' this form's name.
            .SetCtlProp(Me.Name, Me.Button2, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button3, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button4, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button5, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button6, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button7, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button8, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button9, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button10, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button11, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button12, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button13, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button14, .p_dsSysConf.Tables(0))
            .SetCtlProp(Me.Name, Me.Button15, .p_dsSysConf.Tables(0))
        End With

        'ADD START 2021/04/13 JX対応
        JXVersionCheck()
        'ADD END 2021/04/13 JX対応
        checkNeoLicense()
        ' The JX labels, the license panel and the error label are refreshed only after the
        ' configuration has loaded, and checkNeoLicense reuses the ClsITZ09G built above for this
        ' chain.
        CheckError()

        '+++++ お知らせ表示 +++++
        If quateRen.ITZ99Z.p_strVersion <> String.Empty Then
            ' Notices are shown whenever a version string is set, which after the steps above
            ' fails only when the VERSION value itself is empty.
            LPsubShowInformation()
        End If

        '+++++ 伝票設定 +++++
        If quateRen.ITZ99Z.p_strChainCD = "4902220000005" AndAlso Not DenSet_VALDANIX() Then
            ' Reached only for that exact chain code, when DenSet_VALDANIX returns False, either
            ' after the XML creation fails or after it catches an exception.
            MsgBox("伝票設定を正常に行なうことが出来ませんでした")
        End If

        '+++++ 接続先サーバの確認 +++++
        If quateRen.ITZ99Z.p_strChainCD = "4902220000005" Then
            ' Compares the CONIP value of the system configuration with each non-null CF011_CON_IP
            ' row of the chain's CFHTTPS.xml, skipping empty and "DUMMY" values; the first
            ' mismatch shows one warning and ends the loop. A missing CFHTTPS.xml gives no
            ' warning, while a missing CONIP key leaves strConIP empty, so any real row value
            ' differs and triggers the warning.
            Dim strConIP As String = String.Empty
            Dim drHttps() As DataRow = Nothing
            Dim dsHttps As New DataSet
            Dim strHttpsPath As String = System.IO.Path.Combine(quateRen.ITZ99Z.p_ITZ09E.p_strXMLPath, quateRen.ITZ99Z.p_strChainCD)
            strHttpsPath = System.IO.Path.Combine(strHttpsPath, "CFHTTPS.xml")

            retDrow = Nothing
            If quateRen.ITZ99Z.p_ITZ09E.GetConfInfo("CONIP", quateRen.ITZ99Z.p_ITZ09E.p_dsSysConf.Tables(0), retDrow) Then
                strConIP = retDrow(0).Item("VALUE")
            End If

            If System.IO.File.Exists(strHttpsPath) Then
                dsHttps.ReadXml(strHttpsPath)
                drHttps = dsHttps.Tables("CFHTTPSConf").Select("CF011_CON_IP IS NOT NULL")
            End If
            If drHttps IsNot Nothing AndAlso drHttps.Length <> 0 Then
                For Each drRow As DataRow In drHttps
                    If Not drRow("CF011_CON_IP") = String.Empty _
                        AndAlso Not drRow("CF011_CON_IP") = "DUMMY" _
                        AndAlso Not strConIP = drRow("CF011_CON_IP") Then
                        MsgBox("設定ファイル上で接続先サーバのURLが一致していません。" & vbNewLine & "BCP対策ツールから接続先サーバの変更（保存）を行ってください。", MsgBoxStyle.Exclamation, "警告メッセージ")
                        Exit For
                    End If
                Next
            End If

            dsHttps.Dispose()
            dsHttps = Nothing
        End If

    End Sub

    '+++++ ベンダーの選択 +++++
    Private Sub cboVender_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVender.SelectedIndexChanged
        ' Index 0 is the empty vendor entry, so the shared vendor code is cleared and the JX label
        ' is hidden; cmd_Click then refuses every menu button.
        If cboVender.SelectedIndex <= 0 Then
            quateRen.ITZ99Z.p_strVenderCD = String.Empty

            JXUseingCheck(String.Empty)

            Exit Sub
        End If
        Dim strVenderText As String
        Dim strVenderID As String

        strVenderText = cboVender.Text
        ' The same "code:name" split as for chains: "7:Vendor B" gives code "7" and name "Vendor
        ' B". JXUseingCheck is called before the shared vendor code is updated, so it works from
        ' its parameter.
        strVenderID = strVenderText.Substring(0, strVenderText.IndexOf(":"))
        JXUseingCheck(strVenderID)
        quateRen.ITZ99Z.p_strVenderCD = strVenderID
        quateRen.ITZ99Z.p_strVenderNM = strVenderText.Substring(strVenderText.IndexOf(":") + 1)

        '「画面ID」と「ラベルID」と「可変ラベル」を取得
        quateRen.ITZ99Z.p_ITZ09E.SetFrmProp(Me.Name, Me, quateRen.ITZ99Z.p_ITZ09E.p_dsiTeranConf.Tables(0))

    End Sub

#Region " Event "

    '+++++ ボタンの選択 +++++

    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        '    +++++ 宣言 +++++
        Dim Drow() As DataRow
        ' The browser path is taken relative to the Program Files folder; the two addresses below
        ' are defaults, replaced by VERINFO rows of p_dsiTeranConf when those rows exist.
        Dim GroupPath As String = "Internet Explorer\IExplore.exe"

        '+++++ ユーザサポートサイトURL+++++
        Dim strConst2 As String = "http://www.support.example/AE/"
        Dim strConst3 As String = "http://www.support.example/AE/download.html"

        '    +++++ ボタンの判定 +++++
        Select Case ctlToolBar.Buttons.IndexOf(e.Button)

            ' Buttons are told apart by their position in ctlToolBar.Buttons, so reordering the
            ' toolbar changes which case runs: 0 support, 1 history, 2 latest version, 3 settings,
            ' 4 close.
            Case 0          '+++++  サポート +++++
                Drow = quateRen.ITZ99Z.p_ITZ09E.p_dsiTeranConf.Tables(0).Select("Kubun = 'VERINFO' and key1 = 'URL' and key2 = 'SUPPORT_URL' ")
                If Drow.Length <> 0 Then
                    strConst2 = Drow(0).Item("Value")
                End If

                System.Diagnostics.Process.Start(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), GroupPath), strConst2)

            Case 4                    '+++++ 閉じる +++++
                Me.Close()
            Case 1                  '+++++ 履歴照会 +++++
                ' History needs a vendor; the opening and the closing of the dialog are each
                ' written to the operation history with the current chain and vendor.
                If quateRen.ITZ99Z.p_strVenderCD = String.Empty Then
                    quateRen.ITZ99Z.p_ITZ09C.ShowMsgBox(92, "初期設定を行って下さい。", Me.Text)
                    Exit Sub
                End If
                quateRen.ITZ99Z.p_ITZ09F.WriteOPHistory(3, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strChainNM, quateRen.ITZ99Z.p_strVenderCD, quateRen.ITZ99Z.p_strVenderNM, "システムメニュー", "履歴照会開始")

                Dim [cObj] As ITGP.ClsITG011
                [cObj] = New ITGP.ClsITG011(quateRen.ITZ99Z)
                [cObj].ShowDialog()
                [cObj].Dispose()

                quateRen.ITZ99Z.p_ITZ09F.WriteOPHistory(3, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strChainNM, quateRen.ITZ99Z.p_strVenderCD, quateRen.ITZ99Z.p_strVenderNM, "システムメニュー", "履歴照会終了")

            Case 2                  '+++++ 最新バージョン +++++
                Drow = quateRen.ITZ99Z.p_ITZ09E.p_dsiTeranConf.Tables(0).Select("Kubun = 'VERINFO' and key1 = 'URL' and key2 = 'VERSION_UP_URL' ")
                If Drow.Length <> 0 Then
                    strConst3 = Drow(0).Item("Value")
                End If
                ' +++++ ver1.6追加 バージョンアップサイトのURL取得　2008/10/6 +++++

                System.Diagnostics.Process.Start(System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles), GroupPath), strConst3)

            ' After the settings dialog closes, the chain combo is always rebuilt with the same
            ' two queries and headers as OnLoad, but without the external entry or the start chain
            ' code; the default selection then raises the selection handler again.
            Case 3                    '+++++ 設定画面 +++++

                'Add Start 2013.09.16 --BMS対応----------------------------------------------------------------------------------------------------------------------------
                ' ↓　===================================================================================　↓

                '-------- 設定画面内で、新チェーン作成を行った場合に、 cboChainを再構築する --------

                Dim fsObjS As New Form
                Dim blnCanTakeOldChain As Boolean = True                 '非BMS対応（初期メニュー）がコンボボックスに追加して良かったらTrue'--BMS対応
                Dim blnCanTakeNewChain As Boolean = True                 'BMS対応チェーンがコンボボックスに追加して良かったらTrue'--BMS対応
                Dim fsSettingObjS As New ITXP.ClsITX091(quateRen.ITZ99Z)
                ' ShowDialog blocks until the settings screen closes, so the queries below see any
                ' chain created there.
                fsSettingObjS.ShowDialog()
                fsSettingObjS.Dispose()
                fsObjS.Dispose()

                '新規チェーン作成がなかった場合でも、必ず、コンボボックスの再構築を行う

                Dim selectSQL As String
                selectSQL = "SELECT DISTINCT BST_SYA_CD,BST_BST_NM " & vbNewLine
                selectSQL += "FROM  ITMBST" & vbNewLine
                selectSQL += "WHERE BST_DATA_KBN = '0'" & vbNewLine
                selectSQL += "AND BST_FIL_NUM2 <> 2 " & vbNewLine '--BMS対応
                selectSQL += "AND   BST_DEL_F = 0" & vbNewLine

                Dim pstrCDArray() As Object                          'コードデータ
                '+++++ 主コードの取得 +++++
                quateRen.ITZ99Z.p_ITZ09G = Nothing
                quateRen.ITZ99Z.p_ITZ09G = New ITZP.ClsITZ09G(quateRen.ITZ99Z.p_ITZ09D, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strVenderCD)

                quateRen.ITZ99Z.p_ITZ09G.GetCboString(pstrCDArray, 1, selectSQL, False)

                If pstrCDArray.GetValue(0) Is System.DBNull.Value Then
                    blnCanTakeOldChain = False
                ElseIf pstrCDArray.GetValue(0) = String.Empty Then
                    blnCanTakeOldChain = False
                End If

                If pstrCDArray.GetLength(0) = 0 Then
                    Exit Sub
                End If

                cboChain.Items.Clear()

                'Add Start 2013.09.03 --BMS対応
                ' ↓　===================================================================================　↓
                cboChain.Items.Add("  " & c_OLD_SYSTEM_COMBO_TITLE & "非BMS対応システム（初期メニュー） " & c_OLD_SYSTEM_COMBO_TITLE)
                If blnCanTakeOldChain = True Then
                    cboChain.Items.AddRange(pstrCDArray.Clone)
                End If
                ' ↑　===================================================================================　↑
                'Add End 2013.09.03 --BMS対応

                'Add Start 2013.09.03 --BMS対応
                ' ↓　===================================================================================　↓
                selectSQL = "SELECT DISTINCT BST_SYA_CD,BST_BST_NM " & vbNewLine
                selectSQL += "FROM  ITMBST" & vbNewLine
                selectSQL += "WHERE BST_DATA_KBN = '0'" & vbNewLine
                selectSQL += "AND BST_FIL_NUM2 = 2 " & vbNewLine
                selectSQL += "AND   BST_DEL_F = 0" & vbNewLine

                quateRen.ITZ99Z.p_ITZ09G.GetCboString(pstrCDArray, 1, selectSQL, False)

                If pstrCDArray.GetValue(0) Is System.DBNull.Value Then
                    blnCanTakeNewChain = False      'チェーンがコンボボックスに追加できない！！！
                ElseIf pstrCDArray.GetValue(0) = String.Empty Then
                    blnCanTakeNewChain = False      'チェーンがコンボボックスに追加できない！！！
                End If

                If pstrCDArray.GetLength(0) = 0 Then
                    Exit Sub
                End If
                cboChain.Items.Add("  " & c_NEW_SYSTEM_COMBO_TITLE & "       BMS対応システム     　     " & c_NEW_SYSTEM_COMBO_TITLE)
                If blnCanTakeNewChain = True Then 'BMS対応チェーンがコンボボックスに追加して良かったら追加する
                    '--配列の全部の要素にc_NEW_SYSTEM_KEY_WORDを追加する
                    For count As Integer = 0 To pstrCDArray.Length - 1
                        pstrCDArray(count) = pstrCDArray(count) & "  " & c_NEW_SYSTEM_KEY_WORD
                    Next
                    cboChain.Items.AddRange(pstrCDArray.Clone)
                End If

                'Change Start 2013.09.03 --BMS対応
                ' ↓　===================================================================================　↓

                If cboChain.Items.Count > 2 Then

                    ' The same default rule as OnLoad uses without a start code: the first
                    ' first-group chain if there is one, else the first tagged chain, else the
                    ' header.
                    If CType(cboChain.Items(1), String).IndexOf(":") >= 0 Then
                        '管理番号がある（すなわちBMS対応）ならば、BMS対応のコンボにデフォルト選択
                        cboChain.SelectedIndex = 1
                    ElseIf CType(cboChain.Items(2), String).IndexOf(":") >= 0 Then
                        '管理番号がある（すなわちBMS対応）ならば、BMS対応のコンボにデフォルト選択
                        cboChain.SelectedIndex = 2
                    Else
                        '選択中のアイテムがなければ、BMS対応のコンボにデフォルト選択
                        cboChain.SelectedIndex = 0
                    End If
                Else
                    'Add Start 2013.09.05 --BMS対応
                    ' ↓　===================================================================================　↓
                    cboChain.SelectedIndex = 0
                    ' ↑　===================================================================================　↑
                    'Add End 2013.09.05 --BMS対応
                End If

                Me.Refresh()
                ' ↑　===================================================================================　↑
                'Change End 2013.09.03 --BMS対応

                'Add End 2013.09.16 --BMS対応
                ' ↑　===================================================================================　↑

        End Select
        '       +++++ ボタンの判定 +++++
    End Sub

    '+++++ コマンドボタン +++++
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Every menu button needs a vendor; without one, only a message is shown and no screen
        ' opens.
        If quateRen.ITZ99Z.p_strVenderCD = String.Empty Then
            quateRen.ITZ99Z.p_ITZ09C.ShowMsgBox(92, "初期設定画面より取引先を登録して下さい。", Me.Text)
            Exit Sub

        End If

        '   ３月１日 レポート
        Dim retDrow() As DataRow
        Dim tmpStr As String
        With quateRen.ITZ99Z

            ' 2013.08.28 印刷範囲自動設定追加 add start
            'Rpt格納パスの設定
            .p_strReportPath = String.Empty
            ' The report path becomes ..\REPORTFLD\<chain code>, and the schema path becomes ..\
            ' plus the DTDPATH value, left empty when the key is missing; both are reset first so
            ' a value from an earlier click does not carry over.
            .p_strReportPath = .Combine("..\" & .REPORTFLD, .p_strChainCD)

            'ADD START 2023/06/13 BUG-2381
            .p_strSchemaPath = String.Empty
            If .p_ITZ09E.GetConfInfo("DTDPATH", .p_ITZ09E.p_dsSysConf.Tables(0), retDrow) = True Then
                tmpStr = retDrow(0).Item("VALUE")
                If Not IsDBNull(tmpStr) Then
                    .p_strSchemaPath = "..\" & tmpStr
                End If
            End If
            'ADD END 2023/06/13 BUG-2381

            ' 2013.08.28 印刷範囲自動設定追加 add end

            .p_ITZ09G = Nothing
            ' A new ClsITZ09G with the current chain and vendor is stored before ShowFromITERANGM
            ' runs.
            .p_ITZ09G = New ITZP.ClsITZ09G(.p_ITZ09D, .p_strChainCD, .p_strVenderCD)

        End With

        ' The screen to open is chosen from the clicked button's Name; when it returns, Button2
        ' and Button8 refresh the communication error label and Button9 refreshes the JX in-use
        ' label.
        ITX000.ShowFromITERANGM(CType(sender, System.Windows.Forms.Button).Name)

        '   ３月１日追加　ここから

        Select Case CType(sender, System.Windows.Forms.Button).Name

            Case "Button2", "Button8"
                CheckError()

            Case "Button9"
                JXUseingCheck(quateRen.ITZ99Z.p_strVenderCD)

            Case Else
        End Select
        '    ３月１日追加　ここまで

    End Sub

#End Region

#Region " 各種処理 "

    ''' <summary>
    ''' Shows notices unless the first INFODISP row of p_dsiTeranConf holds "FALSE". The version
    ''' number with its dots removed, for example "1.2.3" becoming "123", goes to judgmentNewInfo:
    ''' result 1 opens the notice dialog with the newest registration date and logs its start and
    ''' end, result 4 writes the stored exception to the log, and other results do nothing.
    ''' </summary>
    Private Sub LPsubShowInformation()

        Dim info As INFORMATION.ClsGETINFO      'お知らせ取得クラス
        Dim strHenkoubi As String               '変更日
        Dim intFnc As Integer                   '上記の関数の戻り値
        Dim newFindDate As String               '更新予定日
        Dim excp As Exception = Nothing

        'INFODISP取得
        Dim drINFO() As DataRow
        drINFO = quateRen.ITZ99Z.p_ITZ09E.p_dsiTeranConf.Tables(0).Select("Kubun = 'INFODISP'")
        If drINFO.Length() <> 0 Then
            If drINFO(drINFO.GetLowerBound(0))("Value") = "FALSE" Then
                'お知らせ表示しない場合処理を抜ける
                Exit Sub
            End If
        End If

        Try
            info = New INFORMATION.ClsGETINFO

            'ADD STRAT 2021/04/09 JX対応
            strHenkoubi = quateRen.ITZ99Z.p_strVerNo.Replace(".", "")
            'ADD END 2021/04/09 JX対応

            intFnc = info.judgmentNewInfo(quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strVenderCD, strHenkoubi)
            newFindDate = info.getNewDateRegist(quateRen.ITZ99Z.p_strChainCD)

            Select Case intFnc
                Case 1

                    quateRen.ITZ99Z.p_ITZ09F.WriteOPHistory(3, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strChainNM, quateRen.ITZ99Z.p_strVenderCD, quateRen.ITZ99Z.p_strVenderNM, "システムメニュー", "お知らせ強制表示開始")

                    Dim [cObj] As ITXP.ClsITX033
                    [cObj] = New ITXP.ClsITX033(quateRen.ITZ99Z)
                    [cObj].newDate = newFindDate
                    [cObj].ShowDialog()
                    [cObj].Dispose()

                    quateRen.ITZ99Z.p_ITZ09F.WriteOPHistory(3, quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_strChainNM, quateRen.ITZ99Z.p_strVenderCD, quateRen.ITZ99Z.p_strVenderNM, "システムメニュー", "お知らせ強制表示終了")


                Case 4

                    excp = info.exception
                    If Not excp Is Nothing Then
                        quateRen.ITZ99Z.WriteLog(New String() {"quateRenGM", "LPsubShowInformation", excp.Message})
                    End If

                Case 0

            End Select

        Finally
            ' info stays Nothing if its constructor threw, so it is disposed only when it was
            ' created.
            If Not info Is Nothing Then
                info.Dispose()
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Runs only when DenSet_Val("Mode") is empty, "False" or "0"; any other mode returns True
    ''' without doing anything. It shows a notice: OK, or Cancel followed by No, leads to the new
    ''' slip setup, while Cancel followed by Yes writes the settings through DenSet_Make and
    ''' DenSet_Save(3) and skips that setup. Any exception is shown, and the function then returns
    ''' its default, False.
    ''' </summary>
    Private Function DenSet_VALDANIX() As Boolean

        Try
            '+++++ 限定処理 +++++

            With quateRen.ITZ99Z

                If .DenSet_Val("Mode") = "" _
                     Or .DenSet_Val("Mode") = "False" _
                     Or .DenSet_Val("Mode") = "0" Then

                    Dim strRTP As String        'レポートID
                    Dim strXSD As String        'スキーマパス
                    Dim strRPT As String        'レポートパス
                    strRTP = "RptITA05A"

                    Dim Msg As Integer

                    Msg = MsgBox("" _
                                & "　　サンプル連合会iTERANをご利用の皆様へ　　　" & vbNewLine _
                                & vbNewLine _
                                & "伝票印刷にて余白設定が規定値になっていない場合、１伝票で６明細分の発注データが　　" & vbNewLine _
                                & "あった際には納品伝票の明細行が１枚の伝票に印刷されず２枚の伝票に分かれて印刷さ" & vbNewLine _
                                & "れてしまいます。（２枚の伝票と誤認する可能性あり）　　　　　　　　　　　　　　" & vbNewLine _
                                & "前バージョン（３．１．１）より、プリンタの余白設定が規定値になっていない場合に" & vbNewLine _
                                & "は、出力された伝票の明細および合計欄が、伝票用紙の枠からずれて印刷され、印刷ミ" & vbNewLine _
                                & "スがすぐに発見できるような機能をご用意しました。　　　　　　　　　　　　　　　" & vbNewLine _
                                & vbNewLine _
                                & vbNewLine _
                                & "サンプル連合会様の意向により、お取引先様全社に新伝票設定を適用することとなりました。" & vbNewLine _
                                & vbNewLine _
                                & "「OK」ボタンをクリックすると、新伝票設定画面が表示されますので、" & vbNewLine _
                                & "お手数ですが、設定を行ってください。" & vbNewLine _
                                & vbNewLine _
                                & "　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　以上　" & vbNewLine _
                                , MsgBoxStyle.Information Or MsgBoxStyle.OkCancel, "お知らせ")

                    If Msg <> MsgBoxResult.Ok Then
                        ' 06.19.2008 Add Start　印刷処理方法
                        If MsgBox("６行明細の伝票が正常に印刷できない可能性があります。" & vbNewLine _
                                   & "正常ではない伝票にて納品した場合は、貴社の責任となりますがよろしいですか？" & vbNewLine _
                                   & vbNewLine _
                                   & vbNewLine _
                                   & "「はい」をクリックした場合、今までの伝票設定で動作します。" & vbNewLine _
                                   & "　※貴社の責任でお願いします。" & vbNewLine _
                                   & vbNewLine _
                                   & "「いいえ」をクリックした場合、新しい伝票設定画面を表示します。" & vbNewLine _
                                   , MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "お知らせ") = MsgBoxResult.Yes Then

                            '新伝票設定書き込み
                            '==============================================repair start 2013/12/12
                            ' 2013.08.28 印刷範囲自動設定追加 add start
                            quateRen.ITZ99Z.DenSet_Make()
                            quateRen.ITZ99Z.DenSet_Save(3)
                            ' 2013.08.28 印刷範囲自動設定追加 add end
                            '==============================================repair end 2013/12/12


                        Else
                            Msg = 1     'スルー

                        End If

                    End If

                    ' 1 equals MsgBoxResult.Ok, so this branch covers both the OK answer and the
                    ' No answer in the second box.
                    If Msg = 1 Then '新伝票設定実行

                        'ADD START 2023/09/14 BUG-2579
                        If .DenSet_Val("Mode") = "False" Then
                            ' With Mode "False", the slip settings XML is created first; if that
                            ' fails, False is returned and the caller shows its failure message.
                            If (.DenSet_Make() = False) Then
                                MsgBox("伝票設定XMLの作成に失敗しました")
                                Return False
                            End If
                        End If
                        'ADD END 2023/09/14 BUG-2579

                        strRTP = .DenSet_Val("Rpt_ID")

                        'スキーマ
                        If Not IsDBNull(.DenSet_Val("Xsd")) Then
                            ' A DBNull value leaves strXSD or strRPT as Nothing, and Nothing
                            ' compares equal to String.Empty in VB, so the checks below then show
                            ' message 3 or 4 instead of opening the dialog.
                            strXSD = quateRen.ITZ99Z.Combine("..\xsd\", .DenSet_Val("Xsd"))
                        End If

                        'レポート格納フォルダ
                        If Not IsDBNull(.DenSet_Val("Rpt")) Then
                            strRPT = .Combine("..\rpt\", .p_strChainCD)
                            strRPT = .Combine(strRPT, .DenSet_Val("Rpt"))
                        End If

                        ' The resolved report ID and paths are shown only when Mode equals the
                        ' debug flag value.
                        If .DenSet_Val("Mode") = .Debag_Flg Then
                            MsgBox("quateRenGM-2" & vbNewLine & _
                                   "レポートID：" & strRTP & vbNewLine & _
                                   "レポートPath：" & strRPT & vbNewLine & _
                                   "スキーマPath：" & strXSD)
                        End If

                        'Add Start 2013/03/11 --ITESPⅡ-44　05テンプレートフォントと06テンプレートフォント　整理--
                        Call conf05Ato06A()
                        'Add End 2013/03/11 --ITESPⅡ-44　05テンプレートフォントと06テンプレートフォント　整理--

                        If strRPT <> String.Empty Then
                            If strXSD <> String.Empty Then
                                'スキーマの取得

                                Dim ds As New DataSet
                                ' The schema file is read into an empty DataSet that ConfigReport
                                ' receives, and the menu form stays disabled while the setup
                                ' dialog is open.
                                ds.ReadXmlSchema(strXSD)

                                '+++++ フォームのプロパティ設定 +++++
                                Me.Enabled = False
                                Dim fsObj As ITZP.ClsITZ014
                                fsObj = New ITZP.ClsITZ014(quateRen.ITZ99Z)
                                fsObj.ConfigReport(strRPT, strRTP, ds)
                                fsObj.ShowDialog()
                                fsObj.Dispose()
                                Me.Enabled = True

                                ds = Nothing

                            Else
                                .p_ITZ09C.ShowMsgBox(4, Nothing, Me.Text)
                            End If

                        Else
                            .p_ITZ09C.ShowMsgBox(3, Nothing, Me.Text)

                        End If
                    End If
                End If

            End With

            DenSet_VALDANIX = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    '+++++ メニューボタンの消去 +++++
    Private Sub LPsubMenueHide()

        ' ベンダー選択コンボボックスをクリア 
        Me.cboVender.Items.Clear()

        ' パネル内にあるコントロールをすべて回す
        Dim pControl As Control
        ' Clears the vendor combo and hides each control of ctlPanelMenu whose type is exactly
        ' Button, which is the same set that LPsubNew wired to cmd_Click.
        Dim pButton As New Button()
        For Each pControl In Me.ctlPanelMenu.Controls

            ' コントロールがボタンの場合に処理
            If pControl.GetType() Is pButton.GetType Then

                ' ボタンを非表示
                pControl.Visible = False
            End If
        Next
    End Sub


    'Add Start 2013/03/11 --ITESPⅡ-44　05テンプレートフォントと06テンプレートフォント　整理--
    Private Function conf05Ato06A() As Boolean
        'Add End 2013/03/11 --ITESPⅡ-44　05テンプレートフォントと06テンプレートフォント　整理--

        Dim strRptNOD As String = "RptITA05A"       'データセットオブジェクト名 DEF
        ' Copies the PRINTSETTING rows of the RptITA05A module configuration into a new file
        ' ..\conf\<chain>\RptITA06A.xml. KEY1 is set to RptITA06A, KUBUN, KEY2 and VALUE are kept,
        ' VALUE is forced to "0" for the MARGINB key, and KEY3 stays empty. DenSet_VALDANIX calls
        ' it with Call and ignores the result.
        Dim strRtpID As String = "RptITA06A"        'データセットオブジェクト名 CHANGE

        Dim retD() As DataRow
        Dim i As Integer
        '発注伝票印刷設定追加　>>　

        Dim dsRpt As New DataSet            'データセット
        Dim dtRpt As New DataTable          'データテーブル
        Dim retDsw As Boolean

        ' When GetConfFile returns False, the copy ends before any file is written.
        retDsw = quateRen.ITZ99Z.p_ITZ09E.GetConfFile("", "", strRptNOD)

        'Add Start 2013/11/06 --移行関連バグ情報--①'用紙設定'06'ITB062.ini未作成処理
        If retDsw = False Then
            Return False
        End If
        'Add End 2013/11/06 --移行関連バグ情報--①'用紙設定'06'ITB062.ini未作成処理


        'PRINTSETTING取得
        retD = quateRen.ITZ99Z.p_ITZ09E.p_dsModConf.Tables(strRptNOD).Select("KUBUN = 'PRINTSETTING'")
        ' The PRINTSETTING rows are selected into retD before DropConfData is called, and only
        ' that array is used afterwards.
        Call quateRen.ITZ99Z.p_ITZ09E.DropConfData("", "", strRptNOD)

        Try
            dsRpt.Clear()
            dtRpt.Clear()
            Dim drRpt As DataRow = Nothing
            ' The dataset and table names follow the pattern <ID>Configuration and <ID>Conf, which
            ' become the element names in the written XML.
            dsRpt.DataSetName = strRtpID & "Configuration"      'レポートXMLデータセット名
            dtRpt = dsRpt.Tables.Add()
            dtRpt.TableName = strRtpID & "Conf"                 'レポートXMLテーブル名
            dtRpt.Columns.Add("KUBUN")
            dtRpt.Columns.Add("KEY1")
            dtRpt.Columns.Add("KEY2")
            dtRpt.Columns.Add("KEY3")
            dtRpt.Columns.Add("VALUE")

            For i = 0 To retD.Length - 1
                drRpt = dtRpt.NewRow
                drRpt("KUBUN") = retD(i).Item("KUBUN")
                drRpt("KEY1") = strRtpID
                drRpt("KEY2") = retD(i).Item("KEY2")

                'Add Start 2013/11/06 --不具合情報_③②--
                If retD(i).Item("KEY2") = "MARGINB" Then
                    drRpt("VALUE") = "0"
                Else
                    drRpt("VALUE") = retD(i).Item("VALUE")
                End If
                'Add End 2013/11/06 --不具合情報_③②--
                dtRpt.Rows.Add(drRpt)
            Next

            ' WriteXml replaces the target file with the copied rows; any failure while building
            ' or writing shows the exception and returns False.
            dtRpt.AcceptChanges()
            dsRpt.WriteXml(quateRen.ITZ99Z.Combine("..\conf\", quateRen.ITZ99Z.p_strChainCD + "\" + strRtpID + ".xml"))

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
    '<<　発注伝票印刷設定追加

#End Region

    '20081020 ver1.61  各システム間の起動処理 Start
    Private Sub quateRenGM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Hands over to process 2 and ends this one. It hides the menu and the form, clears
    ''' blnEndMsgFlg so that Close skips the confirmation and the backup, and passes the chain code,
    ''' or the literal "TITLE" from a header row, through strStartChainCode to StartProcess between
    ''' the wait-screen calls. It then makes that process active unless blnProcCheckErrMsg is set,
    ''' closes the form and calls quateRenEndProc(1). Exceptions are rethrown to the selection
    ''' handler.
    ''' </summary>
    Private Sub ChangeSystem(Optional ByVal selectChainCode As String = "")

        Try

            LPsubMenueHide()

            '--①iTeranGMを終了してBMS対応チェーン作成画面を起動
            Dim objProcessCtl As New IT2ProcessCtl.clsProcessCtl
            Me.Hide()
            blnEndMsgFlg = False

            'ADD START 2023/05/15
            strStartChainCode = selectChainCode
            'ADD END 2023/05/15

            objProcessCtl.WaitScreenStart()

            'ADD START 2023/05/15
            objProcessCtl.StartProcess(2, strStartChainCode)
            'ADD END 2023/05/15

            objProcessCtl.WaitScreenEnd()


            '>>2024.02.14
            If blnProcCheckErrMsg = False Then
                objProcessCtl.setProcessActive(objProcessCtl.getProcessNo2Name(2))
            End If

            Me.Close()
            objProcessCtl.quateRenEndProc(1)   'quateRen1.0 終了
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The same hand-over as ChangeSystem, but it starts DpExe relative to the parent of the
    ''' assembly folder; a start failure only shows a message naming DpDisp, and the form still
    ''' closes and quateRenEndProc(1) still runs.
    ''' </summary>
    Private Sub ChangeSystemDp()

        Try

            LPsubMenueHide()

            '--①iTeranGMを終了して外部システムを起動
            Dim objProcessCtl As New IT2ProcessCtl.clsProcessCtl
            Me.Hide()
            blnEndMsgFlg = False

            objProcessCtl.WaitScreenStart()

            Try
                System.Diagnostics.Process.Start(System.IO.Path.Combine(getMyPath(), "..\" & DpExe))

            Catch ex As Exception
                MsgBox(DpDisp & "起動に失敗しました", MsgBoxStyle.Exclamation, "システム起動")
            End Try


            objProcessCtl.WaitScreenEnd()
            Me.Close()
            objProcessCtl.quateRenEndProc(1)   'quateRen1.0 終了
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' True exactly when ..\conf\noAdmin.xml exists; an exception shows a message and counts as
    ''' False.
    ''' </summary>
    Private Function ChecknoAdmin() As Boolean
        Try
            Dim chkFnm As String = System.IO.Path.Combine(System.IO.Path.Combine(getMyPath, "..\conf"), "noAdmin.xml")

            If System.IO.File.Exists(chkFnm) Then
                Return True
            End If

            Return False
        Catch ex As Exception
            MsgBox("管理者権限なし利用チェックエラーが発生しました", MsgBoxStyle.Exclamation, "管理者権限なし利用チェックエラー")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Acts only when the shared chain code matches Case 10000 or 10001; for any other chain it
    ''' hides both JX labels, the license panel and the error label. For a matching chain,
    ''' lblJXVersion is shown exactly when ..\conf\&lt;chain&gt;\JXVersion.xml exists; exceptions
    ''' only show a message.
    ''' </summary>
    Private Sub JXVersionCheck()
        Try

            Dim chkFnm As String
            Dim JxVerNo As String
            Dim confPath As String = System.IO.Path.Combine(getMyPath, "..\conf")
            Dim chkChain As String = String.Empty

            JxVerNo = String.Empty
            chkChain = quateRen.ITZ99Z.p_strChainCD
            Select Case chkChain
                Case 10000, 10001
                    '処理なし
                Case Else
                    'JX対象外チェーンの処理
                    lblJXVersion.Visible = False
                    lblJXUseing.Visible = False
                    pnlNeoLicense.Visible = False

                    'エラーメッセージの非表示
                    lblError.Visible = False

                    Exit Sub
            End Select

            'チェーン未選択時
            If quateRen.ITZ99Z.p_strChainCD.Equals(String.Empty) = True Then
                lblJXVersion.Visible = False
                lblJXUseing.Visible = False
                Exit Sub
            End If

            chkFnm = System.IO.Path.Combine(System.IO.Path.Combine(confPath, quateRen.ITZ99Z.p_strChainCD), "JXVersion.xml")
            If System.IO.File.Exists(chkFnm) Then
                lblJXVersion.Visible = True
            Else
                lblJXVersion.Visible = False
            End If


            Exit Sub
        Catch ex As Exception
            MsgBox("ＪＸ手順対応版表示エラーが発生しました", MsgBoxStyle.Exclamation, "ＪＸ手順対応版表示エラー")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' For a matching chain and a non-empty vendor, loads the CFTRN configuration and takes the
    ''' first row for that chain and vendor. CF010_PRT_NO 5 shows the in-use text only when the work
    ''' file ITRN_&lt;chain&gt;_&lt;vendor&gt;.xml exists, 9 shows the debug text, and any other
    ''' value, no row or a failed load hides the label. Exceptions show a message and leave the
    ''' label as it was.
    ''' </summary>
    Private Sub JXUseingCheck(ByVal userCode As String)
        Try

            Dim chkFnm As String
            Dim confPath As String = System.IO.Path.Combine(getMyPath, "..\conf")
            Dim baseWorkPath As String = System.IO.Path.Combine(getMyPath, "..\ACMSLiteNeo\Settings\JX\Work")
            Dim drU() As DataRow = Nothing
            Dim strWhere As String = String.Empty
            Dim chkChain As String = String.Empty

            chkFnm = String.Empty
            chkChain = quateRen.ITZ99Z.p_strChainCD
            Select Case chkChain
                Case 10000, 10001
                    '処理なし
                Case Else
                    'JX対象外チェーンの処理
                    lblJXUseing.Visible = False
                    Exit Sub
            End Select

            'チェーン未選択時
            If quateRen.ITZ99Z.p_strChainCD.Equals(String.Empty) = True Then
                lblJXUseing.Visible = False
                Exit Sub
            End If

            'ベンダーコードない場合、処理を戻す
            If userCode.Equals(String.Empty) = True Then
                lblJXUseing.Visible = False
                Exit Sub
            End If

            chkFnm = System.IO.Path.Combine(baseWorkPath, "ITRN_" + quateRen.ITZ99Z.p_strChainCD + "_" + userCode + ".xml")
            If quateRen.ITZ99Z.p_ITZ09E.GetConfFile("ITBP", "ITB01", "CFTRN") = False Then
                lblJXUseing.Visible = False
                Exit Sub
            End If
            strWhere = "CF010_SYA_CD = '" & quateRen.ITZ99Z.p_strChainCD & "' AND "
            strWhere = strWhere & "CF010_TRI_CD = '" & userCode & "'"
            drU = quateRen.ITZ99Z.p_ITZ09E.p_dsModConf.Tables("CFTRN").Select(strWhere)

            If drU.Length = 0 Then
                lblJXUseing.Visible = False
                Exit Sub
            End If
            Select Case drU(0).Item("CF010_PRT_NO")
                Case 5
                    If System.IO.File.Exists(chkFnm) Then
                        lblJXUseing.Text = "ＪＸ手順利用中"
                        lblJXUseing.Visible = True
                    Else
                        lblJXUseing.Visible = False
                    End If
                Case 9
                    lblJXUseing.Text = "デバッグモード"
                    lblJXUseing.Visible = True
                Case Else
                    lblJXUseing.Visible = False
            End Select

            Exit Sub
        Catch ex As Exception
            MsgBox("ＪＸ手順対応版表示エラーが発生しました", MsgBoxStyle.Exclamation, "ＪＸ手順対応版表示エラー")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' For a matching chain whose license file is missing from ..\conf, runs the second-group chain
    ''' query. If the first element is real, the license form creates the file and the panel is
    ''' hidden; if it is DBNull or empty, pnlNeoLicense is shown so the license can be entered
    ''' through btnInputLicense. The query uses the p_ITZ09G stored by the chain selection handler.
    ''' </summary>
    Private Sub checkNeoLicense()
        Try

            Dim pstrCDArray() As Object = Nothing
            Dim creflg As Boolean = True

            '除外取引先情報の取得
            Dim selectSQL As String = String.Empty
            Dim confPath As String = System.IO.Path.Combine(getMyPath, "..\conf")
            Dim chkChain As String = String.Empty

            Dim confFnm As String = String.Empty

            chkChain = quateRen.ITZ99Z.p_strChainCD
            Select Case chkChain
                Case 10000, 10001
                    '処理なし
                Case Else
                    'JX対象外チェーンの処理
                    pnlNeoLicense.Visible = False
                    Exit Sub
            End Select

            confFnm = System.IO.Path.Combine(confPath, "ACMSLiteNeoUseLicense.xml")

            If System.IO.File.Exists(confFnm) = True Then
                pnlNeoLicense.Visible = False
                Exit Sub
            End If

            '除外取引先情報の取得
            selectSQL = "SELECT DISTINCT BST_SYA_CD,BST_BST_NM " & vbNewLine
            selectSQL = selectSQL & "FROM  ITMBST" & vbNewLine
            selectSQL = selectSQL & "WHERE BST_DATA_KBN = '0'" & vbNewLine
            selectSQL = selectSQL & "AND BST_FIL_NUM2 = 2 " & vbNewLine
            selectSQL = selectSQL & "AND   BST_DEL_F = 0" & vbNewLine

            quateRen.ITZ99Z.p_ITZ09G.GetCboString(pstrCDArray, 1, selectSQL, False)

            If pstrCDArray.GetValue(0) Is System.DBNull.Value Then
                creflg = False
            ElseIf pstrCDArray.GetValue(0) = String.Empty Then
                creflg = False
            End If

            pstrCDArray = Nothing

            If creflg = True Then
                If System.IO.File.Exists(confFnm) = False Then

                    '取引先が存在してライセンスファイルがない時
                    Dim createLincense As frmACMSLiteNeoLicense = New frmACMSLiteNeoLicense(quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_intChainMod.ToString, confFnm)
                    createLincense.CreateLicenseFile()

                End If

                pnlNeoLicense.Visible = False
                Exit Sub
            End If

            pnlNeoLicense.Visible = True

        Catch ex As Exception
            MsgBox("ACMSLiteNeoライセンス入力表示処理にて例外エラー発生：" & vbNewLine & ex.Message, MsgBoxStyle.Critical, Me.Text)

        End Try
    End Sub

    ''' <summary>
    ''' Opens the license form for the current chain and chain mode with the same target file as
    ''' checkNeoLicense; only an OK result hides the panel, so cancelling keeps it visible.
    ''' </summary>
    Private Sub btnInputLicense_Click(sender As Object, e As EventArgs) Handles btnInputLicense.Click
        Try

            Dim confPath As String = System.IO.Path.Combine(getMyPath, "..\conf")
            Dim confFnm As String = String.Empty
            confFnm = System.IO.Path.Combine(confPath, "ACMSLiteNeoUseLicense.xml")

            Dim createLincense As frmACMSLiteNeoLicense = New frmACMSLiteNeoLicense(quateRen.ITZ99Z.p_strChainCD, quateRen.ITZ99Z.p_intChainMod.ToString, confFnm)

            If createLincense.ShowDialog() = DialogResult.OK Then
                pnlNeoLicense.Visible = False
            End If

        Catch ex As Exception
            MsgBox("軽減税率対応ライセンス入力処理にて例外エラー発生：" & vbNewLine & ex.Message, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' For a matching chain, shows the communication error text in lblError while
    ''' ..\conf\COMM_ERR.err exists and hides it otherwise; for other chains the label is always
    ''' hidden. Exceptions are rethrown to the caller: OnLoad, the chain selection handler or
    ''' cmd_Click.
    ''' </summary>
    Private Sub CheckError()

        Try
            Dim konstatus As String = String.Empty

            Dim confPath As String = System.IO.Path.Combine(getMyPath, "..\conf")
            Dim checkFnm As String = "COMM_ERR.err"

            Dim chkChain As String = quateRen.ITZ99Z.p_strChainCD

            Select Case chkChain
                Case 10000, 10001
                    '処理なし
                Case Else
                    lblError.Visible = False
                    Exit Sub
            End Select

            konstatus = String.Empty

            If IO.Directory.Exists(confPath) = True _
                AndAlso IO.File.Exists(System.IO.Path.Combine(confPath, checkFnm)) = True Then
                konstatus = "通信時にエラーが発生しました。" & vbNewLine
                konstatus += "受信できていないデータが残っている可能性がありますので、" & vbNewLine
                konstatus += "サポートデスクまでご連絡ください。"
                lblError.Text = konstatus
                lblError.Visible = True
            Else
                lblError.Visible = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
