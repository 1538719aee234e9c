' Builds a shipping-transmission screen and fills its first list. The constructor stores the
' shared info, creates a logger and an auto-numbering master instance. OnLoad then creates the
' screen controller, loads the screen, print and (in one chain mode) radio-button settings from
' the chain XML folder, and attaches change handlers to the input controls. It also binds three
' MultiRow grids to empty dataset tables and loads the send-data list. That list moves from
' scr.setGridDBData into SendDataListRowAry and is bound back to dsSendDataList, so the row array
' is state shared by the fetch and display steps. setSendTargetListDisplayShow loads the target
' list for a given row and enables the groups that OnLoad set up with False.
Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

    Public WithEvents cboListCol5 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListCol4 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListCol3 As IT2CommonLib.IT2EXCcmbBox

#Region "クラス内定数定義＆変数定義"
    '外部定数
    Dim comFunc As New IT2CommonLib.ClsFuncDataSet
    Dim comFuncStrEdit As New IT2CommonLib.ClsFuncStringEdit  '文字列編集クラス

    '内部定数

    '内部変数
    Private autoMasterUpdFlag As Boolean = False              '自動採番マスタ更新済フラグ
    Private printRptID As String = String.Empty               '印刷帳票ID
    Private SendRecordCount As Long = 0                       'データ件数
    ''' <summary>
    ''' Starts at zero and is not changed anywhere in this code.
    ''' </summary>
    Private Serial_No As Integer = 0                          '連番（ホストへ連携した値を利用）
    Private save_index As String = String.Empty               'Multirow複数行対応/スクロールに続けて追記用
    Private blnDataChange As Boolean = False '明細のデータに変更があるか否か
    Private AllStockOutFlag As Boolean = False '送り状種類選択

    ''' <summary>
    ''' The two string bases and the two integer counters below are kept as separate pairs, one pair
    ''' for each kind of invoice, and all start empty or zero.
    ''' </summary>
    Private basePackNoNomal As String = String.Empty                '送り状番号の基になる送り状番号 -通常
    Private basePackNoLaw As String = String.Empty                '送り状番号の基になる送り状番号 -法令相当
    Private PackNoNomal As Integer = 0                '送り状番号の基になる送り状番号 -通常
    Private PackNoLaw As Integer = 0                '送り状番号の基になる送り状番号 -法令相当
#End Region

#Region "初期処理・終了処理"
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.info = paraInfo
        Me.log = New IT2logger.clsLogger(CLASS_ID)

        '自動採番マスターを利用する場合はインスタンスを作成する
        autoMaster = New CyveVex.FrmV7PackAutoNumberingMaster(Me.info)

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Every step below is inside this one Try, so any failure shows a message, records level 9
        ' in the history and disposes the form.
        Try
            ' インスタンス作成
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' 画面項目のプロパティを初期化する
            scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7NonPackShipTrans.xml"))

            '印刷指定ファイルのインスタンス生成
            GnPrintXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, c_PRINT_SET_XML))
            ' Loaded here because setCheckBoxCheck reads this object further down to set chkRpt1.
            GnPrintXml.initWriteXml()

            '特定チェーンの場合はインスタンスを生成
            Select Case info.CHAIN_MODE
                ' The radio-button settings file is loaded only in GARDETEC mode. In other modes
                ' GnRadioBTXml stays Nothing, so any use of it must sit behind the same mode
                ' check.
                Case IT2ShareInfo.ChainMode.GARDETEC
                    GnRadioBTXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, c_RADIO_BT_SET_XML))
                    GnRadioBTXml.initWriteXml()
            End Select

            ' グループボックス内のコントロールの初期化をする
            Call scr.setGroupBoxAllObjectProperty(grpSendDataSelect, False)
            ' Passed False. setSendTargetListDisplayShow later sets grpSendTargetData, grpInput
            ' and grpRpt Enabled, but it does not touch grpSendDataSelect.
            Call scr.setGroupBoxAllObjectProperty(grpSendTargetData, False)
            Call scr.setGroupBoxAllObjectProperty(grpInput, False)
            Call scr.setGroupBoxAllObjectProperty(grpRpt, False)

            '単体コントロールの初期化をする
            Call scr.setSimpleObjectProperty(chkAgree)
            Call scr.setSimpleObjectProperty(btnTrans)

            ' 入力項目にイベントを追加する -------------------------------------------------------------↓
            For Each c In Me.grpInput.Controls
                ' Names are matched as substrings, so any control whose name contains the text
                ' anywhere is matched. A control that matches neither pattern gets no handler, and
                ' a control that fails the cast throws into the Catch.
                If c.name.ToString.IndexOf("txtList") >= 0 Then ' テキストボックス
                    AddHandler CType(c, IT2CommonLib.IT2EXCtextBox).TextChanged, AddressOf InputBox_ValueChange     ' 任意の関数にイベントを追加
                ElseIf c.name.ToString.IndexOf("cboList") >= 0 Then ' コンボボックス
                    Dim cboTest As IT2CommonLib.IT2EXCcmbBox = CType(c, IT2CommonLib.IT2EXCcmbBox)
                    ' The items are filled and the text is cleared before AddHandler runs, so this
                    ' reset does not fire InputBox_ValueChange.
                    Call scr.setComboBoxItem(c, Nothing)
                    cboTest.Text = ""
                    ' An editable DropDown box changes through typing, so TextChanged is used for
                    ' it. Other styles change only by selection, so they use SelectedIndexChanged.
                    If cboTest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown Then
                        AddHandler CType(c, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf InputBox_ValueChange        ' 任意の関数にイベントを追加
                    Else
                        AddHandler CType(c, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf InputBox_ValueChange ' 任意の関数にイベントを追加
                    End If
                End If
            Next
            ' ------------------------------------------------------------------------------------------↑

            ' テンプレートの取得
            MyDefaultTemplate_1 = Me.GcMRSendDataList.Template
            ' Each template is captured before setMultiRow, which receives it together with its
            ' table and its template ID.
            MyDefaultTemplate_2 = Me.GcMRSendTargetList.Template
            MyDefaultTemplate_3 = Me.GcMRInputPackNoData.Template

            Call scr.setMultiRow(Me.GcMRSendDataList, MyDefaultTemplate_1, Me.dsSendDataList.Tables(0), "mrTmpl_NonPack_1", "")           ' 初期表示では空をセット
            Call scr.setMultiRow(Me.GcMRSendTargetList, MyDefaultTemplate_2, Me.dsSendTargetList.Tables(0), "mrTmpl_NonPack_2", "")           ' 初期表示では空をセット
            Call scr.setMultiRow(Me.GcMRInputPackNoData, MyDefaultTemplate_3, Me.dsInputPackInfo.Tables(0), "mrTmpl_NonPack_3", "")           ' 初期表示では空をセット

            'データ一覧表示
            setSendDataListDisplayShow()

            ' Depends on GnPrintXml having been loaded above.
            Call setCheckBoxCheck(chkRpt1, GnPrintXml)

            '特定チェーンの場合、印刷帳票の初期値はシールをチェック
            Select Case info.CHAIN_MODE
                Case IT2ShareInfo.ChainMode.GARDETEC
                    ' 行追加はこのモードだけ常温・低温で採番し自動採番を使わないので、画面定義が隠していても選択を出し、同じ位置の自動採番を隠す
                    rdbNomal.Visible = True : rdbLaw.Visible = True : chkPackNoAuto.Visible = False
                    ' Runs only in the mode where GnRadioBTXml was created.
                    Call setRadioButtonCheck(rdbNomal, rdbLaw, GnRadioBTXml)
            End Select

            ' 初期画面項目設定
            initScreen()

            ' Level 0 marks a normal start, against level 9 in the Catch.
            info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception

            ' 例外が発生した時の処理
            MsgBox("画面作成処理にて予期せぬエラーが発生しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            ' 履歴管理データに登録する
            info.setProcHistory(Me.Text, "画面開始に失敗：" & ex.Message, 9)

            '画面を閉じます
            Me.Dispose()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' 送信対象選択一覧表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSendDataListDisplayShow()
        Try
            'テーブルのデータをマルチ行にデータセットする
            Me.GcMRSendDataList.DataSource = dsSendDataList.Tables(0)

            '送信対象選択一覧データを取得
            getSendDataList()

            '送信対象選択一覧表示
            setSendDataListShow()

        Catch ex As Exception
            ' Each helper wraps the error under its own method name. A failure in getSendDataList
            ' therefore reaches OnLoad's message with both names stacked.
            Throw New Exception("送信対象選択一覧表示エラー[setSendDataListDisplayShow]" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 送信対象選択一覧データ取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSendDataList()
        Try
            ' No entries are added, so the fetch runs with an empty condition set.
            Dim sendListWhere As New IT2CommonLib.IT2EXHashTable '条件格納用
            'データセットの内容を行単位にする
            scr.setGridDBData("mrTmpl_NonPack_1", sendListWhere)
            ' The rows are written into SendDataListRowAry, which setSendDataListShow then binds.
            scr.getGridDBDataRowAry(SendDataListRowAry, "mrTmpl_NonPack_1", False)
        Catch ex As Exception
            Throw New Exception("送信対象選択一覧データ取得エラー[getSendDataList]" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 送信対象選択一覧表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSendDataListShow()
        Try
            '画面にバインド
            scr.setGirdDataBind("mrTmpl_NonPack_1", dsSendDataList.Tables(0), SendDataListRowAry, "")
        Catch ex As Exception
            Throw New Exception("送信対象選択一覧表示処理エラー[setSendDataListShow]" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 送信対象伝票一覧表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSendTargetListDisplayShow(ByVal rowIndex As Integer)
        ' rowIndex is passed to getSendTargetList without being checked here.
        Try
            'テーブルのデータをマルチ行にデータセットする
            Me.GcMRSendTargetList.DataSource = dsSendTargetList.Tables(0)

            '選択した送信先行データを取得
            getSendTargetList(rowIndex)

            '送信対象伝票一覧表示
            setSendTargetListShow()

            ' 選択していない場合　Disable解除
            grpSendTargetData.Enabled = True
            ' These groups are enabled only after both the fetch and the bind succeed; if either
            ' throws, the groups keep their earlier state.
            grpInput.Enabled = True
            grpRpt.Enabled = True
            chkAgree.Enabled = True

        Catch ex As Exception
            Throw New Exception("送信対象伝票一覧表示エラー[setSendTargetListDisplayShow]" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

End Class
