' Maintains one auto-numbering record in the AUTO_TRADENUMBER table, keyed by the current chain
' and user codes; the record holds the minimum, maximum, next number, format and check-digit flag.
' On load, the screen layout comes from an XML file through clsScreenCtl, the check-digit combo is
' filled, and GetAutoNumber reads the row and sets MODE_FLG to NEW or UPDATE. F4 or the first
' toolbar button runs LP_DataCheck and then PreserveAutoNumber, which executes an INSERT or UPDATE
' and reads the row again. Edit_Flag is set by the change handlers and cleared after loading and
' after saving; it decides whether closing asks before discarding edits. GetNextTradeNumber can be
' called without showing the form: it builds scr if needed and returns the formatted next number,
' without writing anything back.
Option Explicit On

''' <summary>
''' 自動採番マスタ
''' </summary>
Public Class FrmV7AutoNumberingMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by the constructor that takes prmInfo. It supplies the DB control, the chain and
    ''' user codes, the XML folder and CHAIN_MODE, and OnLoad uses it before anything else.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo   'システム共通情報

    ''' <summary>
    ''' Created in OnLoad, or lazily in GetNextTradeNumber, and set to Nothing in OnClosed. Every
    ''' read of the record goes through its "GRP1" group.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl    '画面配置情報取得クラス
    Private gnrl As IT2CommonLib.clsGeneralXml  '共通設定XML取得クラス


    ''' <summary>
    ''' These three fields and strFormat are filled either from the text boxes (PreserveAutoNumber)
    ''' or from the DB row (GetNextTradeNumber), so whichever ran last decides their values.
    ''' </summary>
    Private lngMin As Long      '最小値格納用
    Private lngMax As Long      '最大値格納用
    Private lngNextNum As Long      '次回採番番号格納用
    Private strFormat As String     'フォーマット格納用
    ''' <summary>
    ''' "NEW" when GetAutoNumber finds no row, otherwise "UPDATE"; PreserveAutoNumber uses it to
    ''' choose between INSERT and UPDATE.
    ''' </summary>
    Private MODE_FLG As String  '登録の有無
    ''' <summary>
    ''' Cleared only after load and after a successful save, so any typing in between makes
    ''' OnClosing ask before closing.
    ''' </summary>
    Private Edit_Flag As Boolean = False    '内容を変更したら画面を閉じるときに確認するフラグ

    ''' <summary>
    ''' Base name of the screen XML file; GetNextTradeNumber builds the same file name from a
    ''' literal.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7AutoNumber"
    Private Const XMLID As String = "GN_AutoNumber"

    ''' <summary>
    ''' Replaced in OnLoad by the title read from the screen XML.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmV7AutoNumber"  '画面名　ログに残す

#Region "画面作成"
    ''' <summary>
    ''' Designer constructor; it leaves Info as Nothing, and OnLoad dereferences Info straight away.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Keeps the caller's shared-info object for every later DB, path and history call.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        '
        ' Windows フォーム デザイナで必要です。
        '
        InitializeComponent()
        Info = prmInfo
    End Sub
#End Region

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : 画面ロード時に行なう処理を定義します。
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:      1.起動時処理を行なう
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Any failure while building the screen shows the error, writes history with status 9 and
        ' disposes the form, so a half-built screen is never used.
        Try
            MyBase.OnLoad(e)

            ' ===  クラス生成  ===
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The path is the chain's XML folder combined with DISPLAY_ID plus ".xml"; the window
            ' title is then taken from that file.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))    '画面情報のxmlを取り込む
            MyBase.Text = scr.getMyTitle
            DISPLAY_NAME = Me.Text

            '必要な分は最初に項目数分'２行'ずつ記述。
            scr.setSimpleObjectProperty(Me.lblCommnt)
            ' Each label and input, including the formatted _Sub boxes, gets its properties from
            ' the screen XML just loaded.
            scr.setSimpleObjectProperty(Me.lblMin)
            scr.setSimpleObjectProperty(Me.lblMax)
            scr.setSimpleObjectProperty(Me.lblNextNum)
            scr.setSimpleObjectProperty(Me.lblFormat)
            scr.setSimpleObjectProperty(Me.lblCheckDigit)
            scr.setSimpleObjectProperty(Me.txtMin)
            scr.setSimpleObjectProperty(Me.txtMax)
            scr.setSimpleObjectProperty(Me.txtNextNum)
            scr.setSimpleObjectProperty(Me.txtFormat)
            scr.setSimpleObjectProperty(Me.cmbCheckDigit)
            scr.setSimpleObjectProperty(Me.txtMin_Sub)
            scr.setSimpleObjectProperty(Me.txtMax_Sub)
            scr.setSimpleObjectProperty(Me.txtNextNum_Sub)

            '自動採番マスタに最小値、最大値などをセットする
            SetCombCheckDigit()                 '"チェックデジット：なし／有り"をセット

            ' Must run after SetCombCheckDigit: the new-record path only preselects index 0 when
            ' the combo already has items, and binding the combo in update mode needs them too.
            GetAutoNumber()                     '自動採番マスタに設定されている情報を画面に表示する

            ' Binding values during load fires TextChanged and sets the flag, so it is reset here
            ' to let an untouched screen close without a prompt.
            Edit_Flag = False

            ' For CHAIN_MODE 25001 the hint shows the same limits that LP_DataCheck enforces for
            ' that mode.
            If Info.CHAIN_MODE = 25001 Then
                lblMsg.Text = "最小値・最大値・次回採番番号は" & vbCrLf &
                              "1000000～1999999（7桁）の範囲内で設定してください" & vbCrLf &
                              "フォーマットは""0000000""（7桁）を設定してください"
                lblMsg.Visible = True
            Else
                lblMsg.Visible = False
            End If

            '操作履歴の書き込み
            Info.setProcHistory("自動採番マスタ", "画面開始", 0)

        Catch ex As Exception
            ' The message includes the stack trace; the form is then disposed and never shown.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, MyBase.Text)
            '操作履歴の書き込み　画面終了ログ出力
            Info.setProcHistory("自動採番マスタ", "画面作成エラー", 9)
            MyBase.Dispose()
            Exit Sub
        End Try
    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : 画面終了時の処理を定義します。
    '*
    '*    引　数   : e           : 処理がキャンセルされたかどうか
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:      1.終了時処理を行なう
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' The question is asked only after an edit. Answering No sets e.Cancel, keeps the form
            ' open and skips the close history entry.
            If Edit_Flag = True Then
                Dim res As MsgBoxResult = MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text)
                If res = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Written only when closing actually goes ahead.
            Info.setProcHistory("自動採番マスタ", "画面終了", 0)
        Catch ex As Exception
            '終了しても構わないが、とりあえずメッセージは出しておく
            MsgBox("終了処理でエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : 画面終了時の処理を定義します。
    '*
    '*    引　数   : なし
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:      1.終了時処理を行なう
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            ' GetNextTradeNumber rebuilds scr if it is called after this point.
            scr = Nothing
        Catch ex As Exception
            MsgBox("終了処理でエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub 'OnClosed

#Region "データ検索、作成処理　クラス内サブルーチン"


    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : ツールバークリック時の処理を定義します。
    '*
    '*    引　数   : sender : オブジェクト
    '*               e      : イベントオブジェクト状態引数
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick
        Try
            Dim idx As Integer
            ' Dispatches on the sender's control name. The separate exit toolbar closes the form;
            ' on the main toolbar only the first button (index 0) saves, and the other buttons do
            ' nothing.
            Select Case CType(sender, Control).Name
                Case "ctlToolBar_Exit"
                    KEY_F12_Press()
                Case "ctlToolBar"
                    idx = ctlToolBar.Buttons.IndexOf(e.Button)
                    Select Case idx
                        Case 0
                            KEY_F4_Press()
                        Case Else

                    End Select

            End Select
        Catch ex As Exception
            MsgBox("画面処理でエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : テキストボックスフォーカスを外した時の処理を定義します。
    '*
    '*    引　数   : sender     : オブジェクト
    '*               e          : イベントオブジェクト状態引数
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNextNum.Leave, txtMax.Leave, txtMin.Leave, txtFormat.Leave, ctlToolBar.Click
        ' Refreshes the three _Sub boxes with the current format whenever an input loses focus or
        ' the toolbar is clicked, so they match the values as they would be saved.
        Try
            strFormat = txtFormat.Text.Trim
            '最小値・最大値(表示・保存)にフォーマットをセット
            txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
            txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
            txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)

        Catch ex As Exception
            MsgBox("画面処理でエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : テキストボックス内容の変更処理を定義します。
    '*
    '*    引　数   : sender     : オブジェクト
    '*               e          : イベントオブジェクト状態引数
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Private Sub txt_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            txtNextNum.TextChanged, txtMax.TextChanged, txtMin.TextChanged, txtFormat.TextChanged
        Try
            ' Only a change to the format box reformats the _Sub boxes at once; changes to the
            ' number boxes are reformatted later by txt_Leave. Every change, in any box, sets
            ' Edit_Flag.
            If CType(sender, TextBox).Name = txtFormat.Name Then
                '入力項目にフォーカスがある状態でフォーマットを変更すると
                'テキストボックスにそのままフォーマットが適用されてしまうので
                'フォーマットの変更が入ったら
                'フォーマット変更前のテキストボックス内容を整形しておく
                strFormat = txtFormat.Text.Trim
                '最小値・最大値(表示・保存)にフォーマットをセット
                txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
                txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
                txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)

            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'テキストボックスに値が変更されたらフラグ更新
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Edit_Flag = True


        Catch ex As Exception
            MsgBox("画面処理でエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : コンボボックス選択時の処理を定義します。
    '*
    '*    引　数   : sender     : オブジェクト
    '*               e          : イベントオブジェクト状態引数
    '*
    '*    返送値 　:
    '*
    '*    機　能 　:
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Private Sub cmbCheckDigit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCheckDigit.SelectedIndexChanged
        Try
            ' A cleared selection (index -1) does not count as an edit. Unlike the other handlers,
            ' this one swallows exceptions silently.
            If cmbCheckDigit.SelectedIndex <> -1 Then
                '値が変更されたらフラグ更新'
                Edit_Flag = True
            End If
        Catch ex As Exception
            '従来の仕様に合わせる
        End Try
    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : 自動採番マスタから該当の情報を取得する処理を定義します。
    '*
    '*    引　数   :
    '*
    '*    返送値 　:  True      : 処理ＯＫ
    '*               False      : 処理ＮＧ
    '*
    '*    機　能 　: 情報取得
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Private Function GetAutoNumber() As Boolean
        ' Returns False only when setSingleDBData reports a negative result; exceptions are
        ' rethrown to the caller, which is OnLoad's handler or the F4 save path.
        Try

            Dim drZ97 As DataRow
            Dim ZPB_NUM As Integer
            ZPB_NUM = scr.setSingleDBData("GRP1")

            If ZPB_NUM < 0 Then
                Return False
            Else
                Dim ZPB_CNT As Integer
                ZPB_CNT = scr.getSingleDBDataCount("GRP1")
                ' No row means a new entry: the boxes keep whatever they already hold, and the
                ' save will INSERT.
                If ZPB_CNT = 0 Then
                    'データが取得できない場合は新規入力
                    MODE_FLG = "NEW"
                    'チェックデジットが未選択で空白にならないように「な・し」にしとく
                    If cmbCheckDigit.Items.Count > 0 Then
                        ' Selects the first item so the combo is not left blank and the save does
                        ' not fall back to an empty selection.
                        If cmbCheckDigit.SelectedIndex = -1 Then
                            cmbCheckDigit.SelectedIndex = 0
                        End If
                    End If
                Else
                    MODE_FLG = "UPDATE"
                    ' Only row 0 is used; each bind uses the control's name as its key into the
                    ' row.
                    scr.getSingleDBDataRow(drZ97, "GRP1", 0)

                    scr.setSingleObjectDataBind(Me.txtMin.Name, Me.txtMin, drZ97)
                    scr.setSingleObjectDataBind(Me.txtMax.Name, Me.txtMax, drZ97)
                    scr.setSingleObjectDataBind(Me.txtNextNum.Name, Me.txtNextNum, drZ97)
                    scr.setSingleObjectDataBind(Me.txtFormat.Name, Me.txtFormat, drZ97)
                    scr.setSingleObjectDataBind(Me.cmbCheckDigit.Name, Me.cmbCheckDigit, drZ97)

                End If

                '最小値・最大値(表示・保存)にフォーマットをセット
                strFormat = txtFormat.Text.Trim

                ' If the stored next number has passed the maximum, the screen shows the minimum
                ' instead, e.g. min 1000000, max 1999999, next 2000000 displays 1000000. Text that
                ' is not a whole number makes Long.Parse throw to the caller.
                If Long.Parse(txtNextNum.Text) > Long.Parse(txtMax.Text) Then
                    txtNextNum.Text = txtMin.Text
                End If

                If Long.Parse(txtNextNum.Text) > Long.Parse(txtMax.Text) Then
                    txtNextNum.Text = txtMin.Text
                End If

                ' Formats the three values once more so the _Sub boxes reflect any wrap-around
                ' above.
                txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
                txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
                txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)

            End If
            ' Also returned on the new-record path, so True does not mean a row was found.
            Return True
        Catch ex As Exception
            'エラー処理は上位のメソッドで行う
            Throw ex
        End Try
    End Function

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : チェックデジットコンボのセット
    '*
    '*    引　数   : なし
    '*
    '*    返送値   : なし
    '*
    '*    機　能   : チェックデジットコンボに「なし・あり」の２行をセット
    '*
    '*    備　考   :
    '*
    '*******************************************************************************
    Private Sub SetCombCheckDigit()
        Try
            ' The items come from clsScreenCtl's setComboBoxItem; any exception goes on to
            ' OnLoad's handler.
            scr.setComboBoxItem(Me.cmbCheckDigit)
        Catch ex As Exception
            'エラー処理は上位のメソッドで行う
            Throw ex
        End Try
    End Sub

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : 画面入力チェック処理を定義します。
    '*
    '*    引　数   :
    '*
    '*    返送値   : True      : 入力内容ＯＫ
    '*               False      : 入力内容ＮＧ
    '*
    '*    機　能   : 入力チェック
    '*
    '*    備　考   :
    '*
    '*******************************************************************************
    Public Function LP_DataCheck() As Boolean
        ' The checks run in order and stop at the first failure, each showing its own message, so
        ' the user sees only one problem per save attempt.
        Try

            Dim alCheck As ArrayList
            ' checkInputMustBe returns messages for required controls inside ctlPanel; only the
            ' first is shown.
            alCheck = scr.checkInputMustBe(Me.ctlPanel.Controls)
            If alCheck.Count > 0 Then
                MsgBox(alCheck(0), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '次回採番番号 >= 最小値
            If Me.txtNextNum.ValueText < Me.txtMin.ValueText Then
                MsgBox("次回採番番号 >= 最小値で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '最小値 < 最大値
            If Me.txtMax.ValueText < Me.txtMin.ValueText Then
                MsgBox("最小値 < 最大値で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '次回採番番号 <= 最大値
            If Me.txtNextNum.ValueText > Me.txtMax.ValueText Then
                MsgBox("次回採番番号 <= 最大値で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' The format must convert to Decimal zero, which means it is made of zeros such as
            ' "0000000". A non-numeric format makes CType throw, and the exception reaches the key
            ' or toolbar handler.
            If CType(txtFormat.Text.Trim, Decimal) <> 0 Then
                MsgBox("フォーマットは「0」で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                Return False

            Else
                '電話受注のとき、7桁を設定してもらう'
                If Info.CHAIN_MODE = 18001 Then
                    'マスタ修正、7桁確認を追加'
                    If txtFormat.Text.Trim.Length() <> 7 Then
                        ' Reached when CHAIN_MODE is 18001 and the format is not exactly seven
                        ' characters, e.g. "00000".
                        MsgBox("フォーマットは「0000000（'0'が7個）」で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If
                End If

                '電話受注のとき、1000000以上を入力してもらう'
                If Info.CHAIN_MODE = 18001 Then
                    ' Also only for CHAIN_MODE 18001. CInt throws on text that is not a whole
                    ' number in Integer range.
                    If CInt(txtMin.Text) < 1000000 Then
                        MsgBox("最小値は「1000000」以上で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If
                End If
            End If
            '******************************************************************************
            '*　専用処理
            '******************************************************************************
            If Info.CHAIN_MODE = 25001 Then
                'フォームが'0000000'以外ならエラー
                If txtFormat.Text.Trim.Length() <> 7 Then
                    ' The CHAIN_MODE 25001 rules (seven-character format, minimum at least
                    ' 1000000, maximum at most 1999999) run after the general checks, so that mode
                    ' must also pass the zero-format rule.
                    MsgBox("フォーマットは「0000000（'0'が7個）」で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                '1000000未満のときエラー
                If CInt(txtMin.Text) < 1000000 Then
                    MsgBox("最小値は「1000000」以上で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                '1999999超過ならエラー
                If CInt(txtMax.Text) > 1999999 Then
                    ' Matches the 1999999 upper limit given in the hint shown on load.
                    MsgBox("最大値は「1999999」以下で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If
            '******************************************************************************


            Return True

        Catch ex As Exception
            'エラー処理は上位のメソッドで行う
            Throw ex
        Finally

        End Try
    End Function

    '*******************************************************************************
    '*    処理ｻﾏﾘｰ : 自動採番マスタに設定された通販受注番号を更新するロジック
    '*
    '*    引　数   : なし
    '*
    '*    返送値 　:  True      : 処理ＯＫ
    '*               False      : 処理ＮＧ
    '*
    '*    機　能 　: 保存処理　SQL文を作成し、実行
    '*
    '*    備　考 　:
    '*
    '*******************************************************************************
    Private Function PreserveAutoNumber() As Boolean
        ' Converts the screen values, builds a single SQL statement and executes it on the
        ' "MASTER" engine; after success, the record is re-read so the screen shows what was
        ' stored.
        Try

            'チェックデジットのコードをセット　0：なし　1：あり
            Dim chkdigit As Integer

            ' A blank selection is stored as 0.
            If Trim(cmbCheckDigit.SelectedItem) = String.Empty Then
                'ブランクならば「なし」
                chkdigit = 0
            Else
                ' In Text split mode the code is the part before SplitChr, e.g. "1:あり" split on
                ' ":" gives 1; otherwise the whole trimmed text is parsed as the number.
                If cmbCheckDigit.SplitMode = IT2CommonLib.IComboSplitMode.Text Then
                    '1.プロパティのテキストで指定した文字より前の文字で分離できる形式の場合(1:あり)
                    chkdigit = Integer.Parse(cmbCheckDigit.Text.Split(CChar(cmbCheckDigit.SplitChr))(0))
                Else
                    '2.インデックスのみで分離のために":"以降の文字が取得できない場合(0:なし)
                    chkdigit = Integer.Parse(cmbCheckDigit.Text.Trim)
                End If
            End If


            ' CType to Long throws on non-numeric text, which ends the save through the caller's
            ' handler.
            lngMin = CType(txtMin.ValueText, Long)
            lngMax = CType(txtMax.ValueText, Long)
            lngNextNum = CType(txtNextNum.ValueText, Long)

            strFormat = txtFormat.Text.Trim

            Dim strSQL As String = ""

            '新規なら新規レコード作成SQL
            If MODE_FLG = "NEW" Then
                ' The VALUES list has no column names, so it follows the table's column order:
                ' chain, user, next, min, max, format, check digit, and then Now twice. Single
                ' quotes inside the text values are doubled.
                strSQL = ""
                strSQL &= " INSERT INTO" & " AUTO_TRADENUMBER " & vbCrLf
                strSQL &= " VALUES('" & Replace(Info.CHAIN_CODE, "'", "''") & "', '" & Replace(Info.USER_CODE, "'", "''") & "'," & lngNextNum & vbCrLf
                strSQL &= "," & lngMin & "," & lngMax & ",'" & Replace(strFormat, "'", "''") & "'," & chkdigit
                strSQL &= ",'" & Now & "','" & Now & "')" & vbCrLf

            Else
                ' Updates only the row for the current chain and user codes, and stamps AT_UP_DATE
                ' with Now in the current culture's text form.
                strSQL = ""
                strSQL &= " UPDATE" & " AUTO_TRADENUMBER " & vbCrLf
                strSQL &= " SET AT_NXT_TRADENUM = " & lngNextNum & vbCrLf
                strSQL &= " ,AT_MIN_NUM = " & lngMin & vbCrLf
                strSQL &= " ,AT_MAX_NUM = " & lngMax & vbCrLf
                strSQL &= " ,AT_FORMAT = '" & Replace(strFormat, "'", "''") & "'" & vbCrLf
                strSQL &= " ,AT_CHECK_DISIT = " & chkdigit & vbCrLf
                strSQL &= " ,AT_UP_DATE = '" & Now & "'" & vbCrLf
                strSQL &= " WHERE AT_CHAIN_CD = '" & Replace(Info.CHAIN_CODE, "'", "''") & "'" & vbCrLf
                strSQL &= " AND AT_USER_CD = '" & Replace(Info.USER_CODE, "'", "''") & "'" & vbCrLf
            End If

            ' Starts the engine when it is closed before executing.
            Dim eg As IT2DBEngine.clsBaseEngine = Info.DBECTL.getEngine("MASTER")

            If Not IsNothing(eg) Then
                If eg.engineStatus = False Then     'エンジンがCloseなら
                    eg.engineStart(True)    'open する。
                End If
            End If

            ' A result of 1 returns False without a message (KEY_F4_Press then reports the
            ' failure); 2 or more shows ERR_MSG first; any other value counts as success.
            Dim rtn As Integer = eg.executeSQL(strSQL)

            If rtn = 1 Then
                Return False
            Else
                If rtn >= 2 Then
                    MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If


            ' Switches to UPDATE so a second save updates the row just inserted instead of
            ' inserting again.
            MODE_FLG = "UPDATE"

            '保存後に再検索した内容を表示
            GetAutoNumber()

            ' Cleared after the re-read, because the rebinding in GetAutoNumber fires TextChanged
            ' and would otherwise leave the form marked as edited.
            Edit_Flag = False

            Return True

        Catch ex As Exception
            'エラー処理は上位のメソッドで行う
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the stored row and returns the next number as text. It returns Nothing when the query
    ''' fails or no row comes back. A next number above the maximum is replaced by the minimum,
    ''' while one exactly equal to the maximum is kept. Nothing is written back to the table.
    ''' </summary>
    Public Function GetNextTradeNumber() As String
        Try
            ' Lets other code call this without the form having been loaded.
            If IsNothing(scr) Then
                'クラス生成
                scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
                scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7AutoNumber.xml"))    '画面情報のxmlを取り込む
            End If
            Dim drAT As DataRow
            Dim ATRet As Integer
            ATRet = scr.setSingleDBData("GRP1")

            If ATRet < 0 Then
                Exit Function
            Else
                scr.getSingleDBDataRow(drAT, "GRP1", 0)
            End If
            If IsNothing(drAT) Or IsDBNull(drAT) Then
                Exit Function
            End If

            Dim AT_NXT_TRADENUM As Long     '次回採番番号
            Dim AT_CHECK_DISIT As Integer   'チェックデジット
            Dim NextTradeNumWithCheckDigit As String     '次回採番番号

            ' A DBNull column leaves the local at 0, or leaves the field with whatever an earlier
            ' call put there.
            If Not IsDBNull(drAT("AT_NXT_TRADENUM")) Then
                AT_NXT_TRADENUM = drAT("AT_NXT_TRADENUM")
            End If
            If Not IsDBNull(drAT("AT_MIN_NUM")) Then
                lngMin = drAT("AT_MIN_NUM")
            End If
            If Not IsDBNull(drAT("AT_MAX_NUM")) Then
                lngMax = drAT("AT_MAX_NUM")
            End If
            If Not IsDBNull(drAT("AT_FORMAT")) Then
                strFormat = drAT("AT_FORMAT")
            End If
            If Not IsDBNull(drAT("AT_CHECK_DISIT")) Then
                AT_CHECK_DISIT = drAT("AT_CHECK_DISIT")
            End If

            '新規採番する直前に次回採番番号が、最大値を超えているか確認

            If AT_NXT_TRADENUM > lngMax Then    'ちょうど「最大値」に当たったらエラーではなく最小値にする'
                '次回採番番号>最大値の場合、最小値を採番する
                AT_NXT_TRADENUM = lngMin
            End If

            ' Example with next 123 and format "0000000": no check digit gives "0000123"; with
            ' flag 1, 123 Mod 7 = 4, so the result is "00001234".
            If AT_CHECK_DISIT = 0 Then  'チェックデジットが無い場合'
                NextTradeNumWithCheckDigit = Format(AT_NXT_TRADENUM, strFormat)
                GetNextTradeNumber = NextTradeNumWithCheckDigit
            Else
                Dim CkDigit As Integer  '計算結果：チェックデジット'
                CkDigit = CheckDidit_Calculation(AT_NXT_TRADENUM, AT_CHECK_DISIT)
                NextTradeNumWithCheckDigit = Format(AT_NXT_TRADENUM, strFormat) & CStr(CkDigit)
                GetNextTradeNumber = NextTradeNumWithCheckDigit
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Flag 1 returns the remainder of prmnum divided by 7, a value from 0 to 6. Flag 0 and any
    ''' other flag return 0, because ckdigit is never assigned in those cases.
    ''' </summary>
    Public Function CheckDidit_Calculation(ByVal prmnum As Long, ByVal prmdigit As Integer) As Decimal
        Dim ckdigit As Decimal
        Try

            Select Case prmdigit
                Case 0          'チェックデジットなし'

                Case 1          'チェックデジットあり'
                    'デジットは７で割った余り'
                    '掛ける２は月次と関係なくしてもらう！'
                    ckdigit = prmnum Mod 7

                Case Else       'Errorの場合'

            End Select
            CheckDidit_Calculation = ckdigit
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' F4 saves and F12 closes; F10 is consumed with no action, and all other keys go to the base
    ''' class. KeyPreview is switched off while a key is handled and switched back on in Finally.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Me.KeyPreview = False           'フォームのキープレビュープロパティをFalse

            Select Case keyData
                Case Keys.F4                    '保存（F4）
                    KEY_F4_Press()
                    Return True
                Case Keys.F10                   '削除（F10）
                    Return True
                Case Keys.F12                   '閉じる（F12）
                    KEY_F12_Press()
                    Return True
                Case Else                       'それ以外
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select


        Catch ex As Exception
            ' Exceptions rethrown by the save and close paths end here. The function then returns
            ' its default, False.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally
            Me.KeyPreview = True            'フォームのキープレビュープロパティをTrue

        End Try
    End Function

    ''' <summary>
    ''' If validation fails it returns quietly, because LP_DataCheck has already shown its message.
    ''' </summary>
    Private Sub KEY_F4_Press()
        Try
            '***** データチェック *****
            If Not LP_DataCheck() Then Return

            '***** 保存処理 *****
            If Me.PreserveAutoNumber() Then
                MsgBox("保存しました", MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox("入力内容の保存に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through OnClosing, so the discard prompt can still cancel it.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Try
            '***** 閉じる（F12）　画面終了 *****
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
