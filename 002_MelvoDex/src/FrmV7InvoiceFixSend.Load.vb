' Builds the invoice-send screen when the form loads and fills the fields that the other parts of
' this partial class read later. OnLoad calls MakeInitDisplay. MakeInitDisplay creates the screen
' controller scr, loads the screen XML and reads the mapped database column names through
' getExtraDbColumnName. It then registers the controls, loads the payer XML, binds the grid and
' calls InitControl to put the inputs into their starting state. The order matters: scr must be
' created and initialised before any column name or control property can be read through it.
' setInitSend is separate from loading and rebuilds the report list each time it runs.
Option Explicit On

Imports System.Data.OleDb
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.Preview
Imports System.IO
Imports IT2DBctl
Imports IT2CommonLib.clsCommonFunc
Imports CyveVex.clsInvoiceMasterModule
Imports IT2PrintOut.clsPrintModule
Imports IT2InOutCtl.clsImportExport
Imports IT2Communication.CClaimComm
Imports IT2Communication.GENERAL_XMLRead
Imports BMS13ClaimCreate.clsClaimDbIO


Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form


#Region "   オンロード"

    ''' <summary>
    ''' フォームロード時の処理です
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Any exception from the whole setup chain ends up here, because MakeInitDisplay,
        ' getExtraDbColumnName and InitControl all rethrow what they catch.
        Try
            '画面初期表示処理
            MakeInitDisplay()
        Catch exp As Exception
            ' The message box includes the stack trace as well as the message, so the user sees
            ' the full failure text.
            MsgBox("画面の作成に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The history entry uses level 9, and the normal start entry in MakeInitDisplay uses
            ' level 0, so failed and successful openings can be told apart in the log.
            info.setProcHistory(Me.Text, "画面開始に失敗：" & exp.Message, 9)
            ' The form is disposed after a failed setup so that a partly built screen, such as one
            ' with no scr or no payer data, is not left open for use.
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 画面初期表示処理
    ''' </summary>
    Private Sub MakeInitDisplay()

        ' The steps below depend on each other in order. scr has to exist and initScreen has to
        ' have run before getExtraDbColumnName or setSimpleObjectProperty can read settings from
        ' it.
        Try
            '***初期処理***************************************************
            'IT2ScreenCtlのインスタンス設定
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)

            'パスはフルパスで渡せば、iniファイルも含めてXMLで初期処理を実行します
            'iniは内部で.xmlにします
            scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7InvoiceFixSend.xml"))

            ' This must run after initScreen, because getExtraDbColumnName looks each column name
            ' up in the configuration that initScreen just loaded. If it ran earlier, those
            ' lookups would have nothing to read from.
            getExtraDbColumnName()

            'タイトルを設定します
            Me.Text = scr.getMyTitle()

            '単票コントロールの設定をします
            '基本的にすべてのコントロールをsetSimpleObjectPropertyします(Me.Controls(ctrl名))
            '記載順に転送項目からタブオーダーになるよう記載します
            scr.setSimpleObjectProperty(lblType)
            ' The type and warning labels are registered before their text is checked for the
            ' "DEFAULT" placeholder further down, so that check sees whatever text registration
            ' gave them.
            scr.setSimpleObjectProperty(lblWarn)

            ' These entry fields, combo boxes and check boxes are the inputs the user works with.
            ' InitControl clears or disables most of them again after registration.
            scr.setSimpleObjectProperty(txtColA)
            scr.setSimpleObjectProperty(txtColB)
            scr.setSimpleObjectProperty(txtColC)
            scr.setSimpleObjectProperty(cboWhere1)
            scr.setSimpleObjectProperty(cboWhere2)
            scr.setSimpleObjectProperty(chkRpt1)
            scr.setSimpleObjectProperty(chkRpt2)
            scr.setSimpleObjectProperty(chkConfirm)

            ' The information labels are registered here. Their visibility is switched later,
            ' depending on CHAIN_MODE.
            scr.setSimpleObjectProperty(lblInfo1)
            scr.setSimpleObjectProperty(lblInfo2)
            scr.setSimpleObjectProperty(lblPayer)

            ' These labels sit next to txtColA, txtColB and txtColC.
            scr.setSimpleObjectProperty(lblColA)
            scr.setSimpleObjectProperty(lblColB)
            scr.setSimpleObjectProperty(lblColC)

            ' In mode 18001 the invoice number is registered as a combo box (cboInvoiceNo). In
            ' mode 20001, below, it is a text box (txtInvoiceNo). In any other mode neither the
            ' date nor the invoice-number controls are registered.
            If info.CHAIN_MODE = 18001 Then
                scr.setSimpleObjectProperty(lblTargetStartDate)
                scr.setSimpleObjectProperty(txtTargetStartDate)

                scr.setSimpleObjectProperty(lblInvoiceNo)
                scr.setSimpleObjectProperty(cboInvoiceNo)
            End If

            '営業システム連動時は取引条件コントロールを使用する
            If info.CHAIN_MODE = 20001 Then
                ' This registers the same date pair as mode 18001, but with the text box version
                ' of the invoice-number input.
                scr.setSimpleObjectProperty(lblTargetStartDate)
                scr.setSimpleObjectProperty(txtTargetStartDate)

                scr.setSimpleObjectProperty(lblInvoiceNo)
                scr.setSimpleObjectProperty(txtInvoiceNo)
            End If


            'チェックボックスを初期化
            chkRpt1.Checked = False
            ' Both report check boxes start unchecked, so setInitSend builds an empty report list
            ' unless the user ticks one.
            chkRpt2.Checked = False

            ' The payer definitions come from a fixed file name inside the chain XML folder. GnXml
            ' is kept in a field for later use.
            Dim PayerInfoXml As String = Path.Combine(info.DIR_CHAIN_XML, "GN_PayerManage.xml")
            GnXml = New IT2CommonLib.clsGeneralXml(PayerInfoXml)

            ' If the payer file does not load, an exception is raised here. The outer Catch passes
            ' it back to OnLoad, which shows the message and disposes the form.
            If GnXml.initWriteXml = False Then
                Throw New Exception("支払法人情報ファイルの読み込みに失敗しました")
            End If

            ' The grid's template is saved in MySeikyuListTemplate, and the grid is bound to
            ' DataSet3.Tables(0). InitControl later clears that table, so the grid starts empty.
            MySeikyuListTemplate = GcMRSeikyuList.Template
            scr.setMultiRow(GcMRSeikyuList, MySeikyuListTemplate, DataSet3.Tables(0), c_GRID_NAME, String.Empty)

            ' The controls inside GrpInvoiceSumList are collected into ListObjCollection by
            ' control name.
            scr.setCollectionInGroupBox(ListObjCollection, GrpInvoiceSumList)

            '20130517 脱退方法変更 START
            ListObjCollection.Remove(txtColA.Name)
            '20130517 脱退方法変更 END

            Call InitControl()
            'テスト用データの場合はタイトルをテストモードにする
            If info.TEST_FLG_CLAIM.Equals("1") Then
                ' The test label is shown only when TEST_FLG_CLAIM is exactly the string "1". Any
                ' other value hides it.
                lblTest.Visible = True
            Else
                lblTest.Visible = False
            End If

            ' The label is overwritten only while it still holds the literal "DEFAULT". Any other
            ' text it already has stays as it is. For example, with CLAIM_TRN_TYPE = 0 it becomes
            ' the one-time-send caption, and with any other value it becomes the multiple-send
            ' caption.
            If lblType.Text = "DEFAULT" Then
                If info.CLAIM_TRN_TYPE = 0 Then
                    lblType.Text = "１回送信"
                Else
                    lblType.Text = "複数回送信可能"
                End If
            End If

            ' The warning follows the same "DEFAULT" rule. CLAIM_TRN_TYPE 0 gives the
            ' one-send-only warning. For a non-zero type, CLAIM_TRN_METHOD 1 adds the note that
            ' past data for the same payer and closing date is resent too, and any other method
            ' gets the shorter text.
            If lblWarn.Text = "DEFAULT" Then
                If info.CLAIM_TRN_TYPE = 0 Then
                    lblWarn.Text = "同じ支払法人、請求締め日の請求データは" + vbCrLf + _
                                   "１度しか送信することはできませんので、ご注意ください"
                Else
                    If info.CLAIM_TRN_METHOD = 1 Then
                        lblWarn.Text = "一度送信した請求データを訂正する場合は、請求予定画面で訂正後、" + vbCrLf + _
                                       "再度、当画面から請求データの送信を行ってください" + vbCrLf + vbCrLf + _
                                       "一度送信した請求データを再送する場合、訂正した請求データに加え" + vbCrLf + _
                                       "過去に送信した同じ支払法人、請求締め日の請求データも同時に送信されます"
                    Else
                        lblWarn.Text = "一度送信した請求データを訂正する場合は、請求予定画面で訂正後、" + vbCrLf + _
                                       "再度、当画面から請求データの送信を行ってください"
                    End If
                    ' Label1 is made visible only for the repeatable-send case, and only when the
                    ' warning text was replaced. If CLAIM_TRN_TYPE is 0, or the label did not hold
                    ' "DEFAULT", Label1 is not touched here.
                    Label1.Visible = True
                End If
            End If

            ' Modes 18001 and 20001 hide lblInfo1 and lblInfo2 and show lblInfo3 with the date and
            ' invoice-number fields. The only difference between them is whether the invoice
            ' number is the combo box or the text box.
            If info.CHAIN_MODE = 18001 Then
                lblInfo1.Visible = False
                lblInfo2.Visible = False

                lblInfo3.Visible = True
                txtTargetStartDate.Visible = True
                lblTargetStartDate.Visible = True
                ' The date and invoice-number fields are visible here but start disabled and
                ' empty.
                txtTargetStartDate.Enabled = False
                txtTargetStartDate.Text = String.Empty

                lblInvoiceNo.Visible = True
                cboInvoiceNo.Visible = True
                cboInvoiceNo.Enabled = False
                cboInvoiceNo.Text = String.Empty

            ElseIf info.CHAIN_MODE = 20001 Then
                'ラベル関連の設定(営業連動時と手動入力時の切り替えを行う)
                lblInfo1.Visible = False
                ' This matches the 18001 branch, except that txtInvoiceNo is used instead of
                ' cboInvoiceNo.
                lblInfo2.Visible = False

                lblInfo3.Visible = True
                txtTargetStartDate.Visible = True
                lblTargetStartDate.Visible = True
                txtTargetStartDate.Enabled = False
                txtTargetStartDate.Text = String.Empty

                lblInvoiceNo.Visible = True
                txtInvoiceNo.Visible = True
                txtInvoiceNo.Enabled = False
                ' The invoice-number text box starts empty and disabled, in the same way as the
                ' combo box in mode 18001.
                txtInvoiceNo.Text = String.Empty

            Else
                'ラベル関連の設定(営業連動時と手動入力時の切り替えを行う)
                lblInfo1.Visible = True
                ' In any other mode the info labels are shown and the date controls are hidden.
                ' The visibility of the invoice-number controls is not set in this branch.
                lblInfo2.Visible = True

                lblInfo3.Visible = False
                txtTargetStartDate.Visible = False
                lblTargetStartDate.Visible = False
            End If
            ' typeMode starts as False at the end of every successful setup.
            typeMode = False
            ' The start entry is written only after every step above has succeeded. A failure
            ' skips it and is logged with level 9 instead.
            info.setProcHistory(Me.Text, "画面開始", 0)
        Catch exp As Exception
            ' The exception is passed up to OnLoad, where it is shown to the user and logged.
            Throw exp
        End Try

    End Sub


    '''<summary>請求拡張情報DBの項目名をscrに登録する関数</summary>
    '''<remarks>登録していない項目名の取得、設定はscr.getExtraValueでできないため、ここで設定</remarks>
    Private Sub getExtraDbColumnName()
        ' Each ex_ field receives the column name that scr returns for one key of the invoice
        ' extension table. Other code builds queries from these fields, so a key that
        ' getExtraValue cannot resolve stops the whole screen from loading.
        Try
            'EXTREATABLE(FR_IS_INVOICETABLE)
            'INVOICE_SOURCE(請求拡張情報テーブル)
            ex_IS_RECEIVE_ID = scr.getExtraValue("IS_RECEIVE_ID")                                   '連番
            ex_IS_RECEIVE_PUBLISHER = scr.getExtraValue("IS_RECEIVE_PUBLISHER")                     '発行元業界コード
            ex_IS_VERSION = scr.getExtraValue("IS_VERSION")                                         'バージョン番号
            ex_IS_INSTANCE_ID = scr.getExtraValue("IS_INSTANCE_ID")                                 '内容識別子
            ex_IS_DOC_TYPE = scr.getExtraValue("IS_DOC_TYPE")                                       '文書区分
            ex_IS_DATA_CREATE_DATE = scr.getExtraValue("IS_DATA_CREATE_DATE")                       'データ作成日時
            ex_IS_TESTFLG = scr.getExtraValue("IS_TESTFLG")                                         'テストフラグ
            ex_IS_FINL_TRANS_ID = scr.getExtraValue("IS_FINL_TRANS_ID")                             '最終送信者ＧＬＮ
            ex_IS_UNIQUE_ID = scr.getExtraValue("IS_UNIQUE_ID")                                     'Unique ID
            ex_IS_SENDER_STATION_AD = scr.getExtraValue("IS_SENDER_STATION_AD")                     'Senderステーション
            ex_IS_FINAL_RECEIVER_STATION_AD = scr.getExtraValue("IS_FINAL_RECEIVER_STATION_AD")     '最終Recieverステーション
            ex_IS_DIRECT_RECEIVER_STATION_AD = scr.getExtraValue("IS_DIRECT_RECEIVER_STATION_AD")   'Recieverステーション
            ex_IS_NUMBER_OF_TRADE = scr.getExtraValue("IS_NUMBER_OF_TRADE")                         '明細件数
            ex_IS_COMMON_VERSION_ID = scr.getExtraValue("IS_COMMON_VERSION_ID")                     '共通バージョン番号
            ex_IS_MESSAGE_VERSION_ID = scr.getExtraValue("IS_MESSAGE_VERSION_ID")                   'メッセージバージョン番号
            ex_IS_NAME_SPACE = scr.getExtraValue("IS_NAME_SPACE")                                   '標準のメッセージ名前空間
            ex_IS_EXTRA_VERSION = scr.getExtraValue("IS_EXTRA_VERSION")                             '拡張バージョン番号
            ex_IS_PAYER_CD = scr.getExtraValue("IS_PAYER_CD")                                       '支払者支払事務センター開示コード
            ex_IS_PAYER_GLN = scr.getExtraValue("IS_PAYER_GLN")                                     '支払者ＧＬＮ
            ex_IS_PAYER_NAME = scr.getExtraValue("IS_PAYER_NAME")                                   '支払者名
            ex_IS_PAYER_KANA = scr.getExtraValue("IS_PAYER_KANA")                                   '支払者カナ名
            ex_IS_BUYER_CD = scr.getExtraValue("IS_BUYER_CD")                                       '得意先開示コード
            ex_IS_BUYER_GLN = scr.getExtraValue("IS_BUYER_GLN")                                     '得意先ＧＬＮ
            ex_IS_BUYER_NAME = scr.getExtraValue("IS_BUYER_NAME")                                   '得意先名
            ex_IS_BUYER_KANA = scr.getExtraValue("IS_BUYER_KANA")                                   '得意先カナ
            ex_IS_CLAIM_NO = scr.getExtraValue("IS_CLAIM_NO")                                       '得意先ＣＣＮ
            ex_IS_CLAIM_CD = scr.getExtraValue("IS_CLAIM_CD")                                       '請求先コード
            ex_IS_CLAIM_GLN = scr.getExtraValue("IS_CLAIM_GLN")                                     '請求先ＧＬＮ
            ex_IS_CLAIM_NAME = scr.getExtraValue("IS_CLAIM_NAME")                                   '請求先名
            ex_IS_CLAIM_KANA = scr.getExtraValue("IS_CLAIM_KANA")                                   '請求先カナ
            ex_IS_TRADE_NUMBER = scr.getExtraValue("IS_TRADE_NUMBER")                               '取引先件数
            ex_IS_ISSUE_CD = scr.getExtraValue("IS_ISSUE_CD")                                       '発行枚数
            ex_IS_SEQUENTIAL = scr.getExtraValue("IS_SEQUENTIAL")                                   '一連番号
            ex_IS_SHIPLOC_CD = scr.getExtraValue("IS_SHIPLOC_CD")                                   '得意先仮コード
            ex_IS_SHIPLOC_GLN = scr.getExtraValue("IS_SHIPLOC_GLN")                                 '得意先仮ＧＬＮ
            ex_IS_SHIPLOC_NAME = scr.getExtraValue("IS_SHIPLOC_NAME")                               '得意先仮名
            ex_IS_SHIPLOC_KANA = scr.getExtraValue("IS_SHIPLOC_KANA")                               '得意先仮カナ
            ex_IS_SELLER_CD = scr.getExtraValue("IS_SELLER_CD")                                     '仕入先コード
            ex_IS_SELLER_GLN = scr.getExtraValue("IS_SELLER_GLN")                                   '仕入先ＧＬＮ
            ex_IS_SELLER_NAME = scr.getExtraValue("IS_SELLER_NAME")                                 '仕入先名
            ex_IS_SELLER_KANA = scr.getExtraValue("IS_SELLER_KANA")                                 '仕入先カナ
            ex_IS_MAJOR_CATEG = scr.getExtraValue("IS_MAJOR_CATEG")                                 '大分類
            ex_IS_SUB_MAJOR_CATEG = scr.getExtraValue("IS_SUB_MAJOR_CATEG")                         '中分類
            ex_IS_TRANS_OWNERSHIP_DATE = scr.getExtraValue("IS_TRANS_OWNERSHIP_DATE")               '譲渡日時
            ex_IS_TOTAL_TAX = scr.getExtraValue("IS_TOTAL_TAX")                                     '消費税額合計
            ex_IS_CLAIM_SIGN = scr.getExtraValue("IS_CLAIM_SIGN")                                   '請求金額符号
            ex_IS_CLAIM_PRICE = scr.getExtraValue("IS_CLAIM_PRICE")                                 '請求金額
            ex_IS_CLAIM_TYPE = scr.getExtraValue("IS_CLAIM_TYPE")                                   '請求区分
            ex_IS_UNPAID_CA_TYPE = scr.getExtraValue("IS_UNPAID_CA_TYPE")                           '未請求項目区分
            ex_IS_PAY_CONTENTS = scr.getExtraValue("IS_PAY_CONTENTS")                               '繰越内容識別
            ex_IS_TAXTYPE_CD = scr.getExtraValue("IS_TAXTYPE_CD")                                   '消費税率区分
            ex_IS_TAX_RATE = scr.getExtraValue("IS_TAX_RATE")                                       '消費税率
            ex_IS_EXTRA_DA = scr.getExtraValue("IS_EXTRA_DA")                                       '拡張フィールド
            ex_IS_ONLINE_T = scr.getExtraValue("IS_ONLINE_T")                                       'オンライン区分
            ex_IS_PRINT_CLAIM_SUM_LIST_DATE = scr.getExtraValue("IS_PRINT_CLAIM_SUM_LIST_DATE")     '印紙発行日
            ex_IS_PRINT_CLAIM_DETAILS_LIST_DATE = scr.getExtraValue("IS_PRINT_CLAIM_DETAILS_LIST_DATE") '印字項目日時
            ' These date, source, chain, user, status and index columns are read in the same way
            ' as the ones above.
            ex_IS_TRANS_DATE = scr.getExtraValue("IS_TRANS_DATE")
            ex_IS_UP_DATE = scr.getExtraValue("IS_UP_DATE")
            ex_IS_ADD_DATE = scr.getExtraValue("IS_ADD_DATE")
            ex_IS_SRC_INDEX = scr.getExtraValue("IS_SRC_INDEX")
            ex_IS_SRC_DATA = scr.getExtraValue("IS_SRC_DATA")
            ex_IS_CHAIN_CD = scr.getExtraValue("IS_CHAIN_CD")
            ex_IS_USER_CD = scr.getExtraValue("IS_USER_CD")
            ex_IS_CLAIM_ADD_DATE = scr.getExtraValue("IS_CLAIM_ADD_DATE")
            ex_IS_STATUS = scr.getExtraValue("IS_STATUS")
            ex_IS_INDEX = scr.getExtraValue("IS_INDEX")
            ex_IS_SEND_DATE = scr.getExtraValue("IS_SEND_DATE")
            ex_IS_EXTRA_TEXT1 = scr.getExtraValue("IS_EXTRA_TEXT1")

            ' The extension table's own name comes from the c_TABLE_NAME constant, not from a
            ' literal key.
            ex_INVOICE_SOURCE = scr.getExtraValue(c_TABLE_NAME)


            '参照系、売上系の場合は(INVOICEテーブル)
            If scr.getExtraValueNonErr("INVOICE_LIST") = "" Then
                ex_INVOICE_LIST = "INVOICE_LIST"
            Else
                ex_INVOICE_LIST = scr.getExtraValue("INVOICE_LIST")
            End If

            ' The IL_ fields map the columns of the invoice list table, read in the same way as
            ' the IS_ fields above.
            ex_IL_INDEX = scr.getExtraValue("IL_INDEX")
            ex_IL_CHAIN_CD = scr.getExtraValue("IL_CHAIN_CD")
            ex_IL_USER_CD = scr.getExtraValue("IL_USER_CD")
            ex_IL_RECEIVE_ID = scr.getExtraValue("IL_RECEIVE_ID")
            ex_IL_TRANS_ID = scr.getExtraValue("IL_TRANS_ID")                                       '請求元ID
            ex_IL_TRANS_PUBLISHER = scr.getExtraValue("IL_TRANS_PUBLISHER")                         '請求元発行元
            ex_IL_RECEIVE_PUBLISHER = scr.getExtraValue("IL_RECEIVE_PUBLISHER")                     '請求先発行元
            ex_IL_VERSION = scr.getExtraValue("IL_VERSION")                                         'バージョン
            ex_IL_INSTANCE_ID = scr.getExtraValue("IL_INSTANCE_ID")                                 'インスタンスID
            ex_IL_DOC_TYPE = scr.getExtraValue("IL_DOC_TYPE")
            ex_IL_DATA_CREATE_DATE = scr.getExtraValue("IL_DATA_CREATE_DATE")
            ex_IL_TESTFLG = scr.getExtraValue("IL_TESTFLG")
            ex_IL_FINL_TRANS_ID = scr.getExtraValue("IL_FINL_TRANS_ID")                             '最終送信者ＧＬＮ
            ex_IL_UNIQUE_ID = scr.getExtraValue("IL_UNIQUE_ID")                                     'Unique ID
            ex_IL_SENDER_STATION_AD = scr.getExtraValue("IL_SENDER_STATION_AD")                     'Senderステーション
            ex_IL_FINAL_RECEIVER_STATION_AD = scr.getExtraValue("IL_FINAL_RECEIVER_STATION_AD")     '最終Recieverステーション
            ex_IL_DIRECT_RECEIVER_STATION_AD = scr.getExtraValue("IL_DIRECT_RECEIVER_STATION_AD")   'Recieverステーション
            ex_IL_NUMBER_OF_TRADE = scr.getExtraValue("IL_NUMBER_OF_TRADE")                         '明細件数
            ex_IL_COMMON_VERSION_ID = scr.getExtraValue("IL_COMMON_VERSION_ID")                     '共通バージョン番号
            ex_IL_MESSAGE_VERSION_ID = scr.getExtraValue("IL_MESSAGE_VERSION_ID")                   'メッセージバージョン番号
            ex_IL_NAME_SPACE = scr.getExtraValue("IL_NAME_SPACE")                                   '標準のメッセージ名前空間
            ex_IL_EXTRA_VERSION_ID = scr.getExtraValue("IL_EXTRA_VERSION_ID")                       '拡張バージョン番号
            ex_IL_PAYER_CD = scr.getExtraValue("IL_PAYER_CD")                                       '支払事務センター開示コード
            ex_IL_PAYER_GLN = scr.getExtraValue("IL_PAYER_GLN")                                     '支払事務センターＧＬＮ
            ex_IL_PAYER_NAME = scr.getExtraValue("IL_PAYER_NAME")                                   '支払事務センター名
            ex_IL_PAYER_KANA = scr.getExtraValue("IL_PAYER_KANA")                                   '支払事務センターかな
            ex_IL_BUYER_CD = scr.getExtraValue("IL_BUYER_CD")                                       '得意先開示コード
            ex_IL_BUYER_GLN = scr.getExtraValue("IL_BUYER_GLN")                                     '得意先ＧＬＮ
            ex_IL_BUYER_NAME = scr.getExtraValue("IL_BUYER_NAME")                                   '得意先名
            ex_IL_BUYER_KANA = scr.getExtraValue("IL_BUYER_KANA")                                   '得意先カナ名
            ex_IL_CLAIM_NO = scr.getExtraValue("IL_CLAIM_NO")                                       '得意先ＣＣＮ
            ex_IL_CLAIM_CD = scr.getExtraValue("IL_CLAIM_CD")                                       '請求先コード
            ex_IL_CLAIM_GLN = scr.getExtraValue("IL_CLAIM_GLN")                                     '請求先ＧＬＮ
            ex_IL_CLAIM_NAME = scr.getExtraValue("IL_CLAIM_NAME")                                   '請求先名
            ex_IL_CLAIM_KANA = scr.getExtraValue("IL_CLAIM_KANA")                                   '請求先カナ
            ' The start and end dates of the list period are read here.
            ex_IL_START_DATE = scr.getExtraValue("IL_START_DATE")
            ex_IL_END_DATE = scr.getExtraValue("IL_END_DATE")
            ex_IL_TRADE_NUMBER = scr.getExtraValue("IL_TRADE_NUMBER")                               '取引先件数
            ex_IL_ISSUE_CD = scr.getExtraValue("IL_ISSUE_CD")                                       '発行枚数
            ex_IL_SEQUENTIAL = scr.getExtraValue("IL_SEQUENTIAL")                                   '一連番号
            ex_IL_SHIPLOC_CD = scr.getExtraValue("IL_SHIPLOC_CD")                                   '得意先仮コード
            ex_IL_SHIPLOC_GLN = scr.getExtraValue("IL_SHIPLOC_GLN")                                 '得意先仮ＧＬＮ
            ex_IL_SHIPLOC_NAME = scr.getExtraValue("IL_SHIPLOC_NAME")                               '得意先仮名
            ex_IL_SHIPLOC_KANA = scr.getExtraValue("IL_SHIPLOC_KANA")                               '得意先仮カナ
            ex_IL_SELLER_CD = scr.getExtraValue("IL_SELLER_CD")                                     '仕入先コード
            ex_IL_SELLER_GLN = scr.getExtraValue("IL_SELLER_GLN")                                   '仕入先ＧＬＮ
            ex_IL_SELLER_NAME = scr.getExtraValue("IL_SELLER_NAME")                                 '仕入先名
            ex_IL_SELLER_KANA = scr.getExtraValue("IL_SELLER_KANA")                                 '仕入先カナ
            ex_IL_MAJOR_CATEG = scr.getExtraValue("IL_MAJOR_CATEG")                                 '大分類
            ex_IL_SUB_MAJOR_CATEG = scr.getExtraValue("IL_SUB_MAJOR_CATEG")                         '中分類
            ex_IL_TRANS_OWNERSHIP_DATE = scr.getExtraValue("IL_TRANS_OWNERSHIP_DATE")               '譲渡日時
            ex_IL_TOTAL_TAX = scr.getExtraValue("IL_TOTAL_TAX")                                     '消費税額合計
            ex_IL_CLAIM_SIGN = scr.getExtraValue("IL_CLAIM_SIGN")                                   '請求金額符号
            ex_IL_CLAIM_PRICE = scr.getExtraValue("IL_CLAIM_PRICE")                                 '請求金額
            ex_IL_CLAIM_TYPE = scr.getExtraValue("IL_CLAIM_TYPE")                                   '請求区分
            ex_IL_UNPAID_CA_TYPE = scr.getExtraValue("IL_UNPAID_CA_TYPE")                           '未請求項目区分
            ex_IL_PAY_CONTENTS = scr.getExtraValue("IL_PAY_CONTENTS")                               '繰越内容識別
            ex_IL_TAXTYPE_CD = scr.getExtraValue("IL_TAXTYPE_CD")                                   '消費税率区分
            ex_IL_TAX_RATE = scr.getExtraValue("IL_TAX_RATE")                                       '消費税率
            ' The generic extra text, number and date columns are mapped one by one, five text,
            ' five number and two date columns.
            ex_IL_EXTRA_TEXT1 = scr.getExtraValue("IL_EXTRA_TEXT1")
            ex_IL_EXTRA_TEXT2 = scr.getExtraValue("IL_EXTRA_TEXT2")
            ex_IL_EXTRA_TEXT3 = scr.getExtraValue("IL_EXTRA_TEXT3")
            ex_IL_EXTRA_TEXT4 = scr.getExtraValue("IL_EXTRA_TEXT4")
            ex_IL_EXTRA_TEXT5 = scr.getExtraValue("IL_EXTRA_TEXT5")
            ex_IL_EXTRA_NUM1 = scr.getExtraValue("IL_EXTRA_NUM1")
            ex_IL_EXTRA_NUM2 = scr.getExtraValue("IL_EXTRA_NUM2")
            ex_IL_EXTRA_NUM3 = scr.getExtraValue("IL_EXTRA_NUM3")
            ex_IL_EXTRA_NUM4 = scr.getExtraValue("IL_EXTRA_NUM4")
            ex_IL_EXTRA_NUM5 = scr.getExtraValue("IL_EXTRA_NUM5")
            ex_IL_EXTRA_DATE1 = scr.getExtraValue("IL_EXTRA_DATE1")
            ex_IL_EXTRA_DATE2 = scr.getExtraValue("IL_EXTRA_DATE2")
            ex_IL_ONLINE_TYPE = scr.getExtraValue("IL_ONLINE_TYPE")                                 'オンライン区分
            ex_IL_PRINT_CLAIM_SUM_LIST_DATE = scr.getExtraValue("IL_PRINT_CLAIM_SUM_LIST_DATE")
            ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE = scr.getExtraValue("IL_PRINT_CLAIM_DETAILS_LIST_DATE")
            ' The send, update and add timestamps of the invoice list table are mapped last.
            ex_IL_TRANS_DATE = scr.getExtraValue("IL_TRANS_DATE")
            ex_IL_UP_DATE = scr.getExtraValue("IL_UP_DATE")
            ex_IL_ADD_DATE = scr.getExtraValue("IL_ADD_DATE")

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 画面上の必要項目を初期化します
    ''' </summary>
    Private Sub InitControl()
        ' SetPayerCmbBox runs before anything else is reset.
        Try
            SetPayerCmbBox()
            '条件指定欄（１つ目）
            cboWhere1.Text = String.Empty
            '条件指定欄（２つ目）
            cboWhere2.Text = String.Empty

            ' Only the first condition box is enabled at the start. The second, the confirm and
            ' send buttons and the report check boxes all start disabled.
            cboWhere1.Enabled = True
            cboWhere2.Enabled = False

            btnConfirm.Enabled = False
            chkRpt1.Enabled = False
            chkRpt2.Enabled = False

            chkConfirm.Enabled = False
            btnSend.Enabled = False
            ' KeyPreview lets the form receive key events before the focused control does.
            KeyPreview = True

            ' The three column text boxes are cleared. Together with clearing the table, this
            ' leaves no figures from an earlier state on screen.
            txtColA.Text = String.Empty
            txtColB.Text = String.Empty
            txtColC.Text = String.Empty

            'データグリッド初期化
            DataSet3.Tables(0).Clear()
        Catch ex As Exception
            ' Any failure here goes back to MakeInitDisplay and from there to OnLoad.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 送信処理を行うためのリスト初期化処理
    ''' </summary>
    Private Sub setInitSend()
        ' reportIDAry is replaced with a new list on every call, so report IDs from an earlier
        ' send never carry over.
        Try
            reportIDAry = New ArrayList

            ' IDs are added in a fixed order, c_chkRpt1 before c_chkRpt2. For example, if only
            ' chkRpt2 is checked the list holds just c_chkRpt2, if both are checked it holds both
            ' in that order, and if neither is checked it stays empty.
            If chkRpt1.Checked = True Then
                'チェックが入っている場合、Aryに追加
                reportIDAry.Add(c_chkRpt1)
            End If

            ' This check does not depend on the first, so the second report is added whether or
            ' not the first was.
            If chkRpt2.Checked = True Then
                'チェックが入っている場合、Aryに追加
                reportIDAry.Add(c_chkRpt2)
            End If

        Catch ex As Exception
            '汎用エラー処理
            Throw ex
        End Try

    End Sub

#End Region

End Class
