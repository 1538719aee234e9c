''' <summary>
''' Builds a payment list screen on top of a shared list-screen base, which drives its creation
''' through MakeInitDisplay and calls the overrides here to fill combos, query the grid and show
''' totals. Choosing an entry in cboRecv rebuilds the payer-code and end combos from it, and the
''' selected values of all three combos become the query conditions for both the grid and the
''' "listttl" total. Every grid row gets a DISP column, and gotoDetailsForm opens the details dialog
''' modally for a chosen row, passing along the cboRecv text.
''' </summary>
Public Class FrmPaymentList
    Inherits IT2ScreenCtl.FrmBaseListIP
#Region "FrmPaymentList フォーム作成"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Screen ID and name are set after InitializeComponent, so they hold these values once
    ''' construction finishes.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        InitializeComponent()

        '基本画面情報の（共通文字以外）設定
        DISPLAY_ID = "DISP_FrmPaymentList"  '***画面ID設定
        DISPLAY_NAME = "FrmPaymentList"    '***画面名設定
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Any failure while building the screen is shown with its stack trace rather than
        ' propagated out of the load.
        Try
            MyBase.MakeInitDisplay()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                    & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Overrides Sub gotoDetailsForm(ByVal strPayerCd As String, ByVal strShiplocCd As String, ByVal strStart As String, ByVal strEnd As String)
        Try
            Dim objFormDet As New FrmPaymentDetails(info, strPayerCd, strShiplocCd, strStart, strEnd)
            ' Set before ShowDialog so the details screen starts with the receive entry chosen on
            ' this list.
            objFormDet.strRcvDate = cboRecv.Text
            objFormDet.ShowDialog()
            ' A form shown with ShowDialog is not disposed when closed, so it is released here
            ' once the dialog returns.
            objFormDet.Dispose()
            '詳細画面から戻った場合、戻り後の画面更新処理を行なう
            Me.isDetailes = True
        Catch ex As Exception
            MsgBox("詳細ボタン動作" + vbCrLf + ex.Message)
        End Try
    End Sub
    Public Overrides Sub MakeComboStartEnd()
        '解約日開始・解約日終了は同じものを参照しているのでなにもせず
    End Sub
    Public Overrides Sub SelectStartEnd()
        'コンボボックス選択時の処理
    End Sub
    Public Overrides Sub MakeTargetCombo()
        '条件コンボボックス作成
        Try
            'ヘッダ条件にコンボボックス設定
            MyBase.scr.setComboBoxItem(cboRecv.Name, cboRecv, Nothing)
            Me.cboRecv.MySorted(1)
            ' With no receive entries there is nothing to filter by, so the dependent combos are
            ' disabled; otherwise selecting index 0 raises SelectedIndexChanged, which builds
            ' those combos.
            If Me.cboRecv.Items.Count >= 1 Then
                Me.cboRecv.SelectedIndex = 0
            Else
                Me.cmbPayerCd.Enabled = False
                Me.cmbEnd.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("条件コンボボックス作成に失敗しました" & ex.Message)
        End Try

    End Sub
    Public Overrides Sub GetListData()
        '一覧用データ取得
        Try
            Dim mstHash As New IT2CommonLib.IT2EXHashTable

            ' A fresh hash per search keeps conditions from an earlier search from carrying over.
            Me.listHash = New IT2CommonLib.IT2EXHashTable

            ' All three combos write their conditions into the same hash used for the grid query.
            MyBase.scr.setDBWhereHashWithComboBox(Me.cmbPayerCd, Me.listHash, "")
            MyBase.scr.setDBWhereHashWithComboBox(Me.cboRecv, Me.listHash, "")
            MyBase.scr.setDBWhereHashWithComboBox(Me.cmbEnd, Me.listHash, "")
            MyBase.scr.setGroupDBData(Me.grpClaimList.Name, Me.listHash)

            MyBase.scr.getGroupDBDataSet(Me.listDataSet, Me.grpClaimList.Name)

            ' Adds a text column after the fetch, and each row gets the label 詳細 for the grid to
            ' show.
            Me.listDataSet.Tables(0).Columns.Add("DISP", Type.GetType("System.String"))
            Me.listDataRowAry = Me.listDataSet.Tables(0).Select
            For Each dr As DataRow In Me.listDataRowAry
                dr("DISP") = "詳細"
            Next
        Catch ex As Exception
            MsgBox("一覧データ取得に失敗しました" & ex.Message)
        End Try

    End Sub
    Public Overrides Sub SetTotalShow()
        '総計データの表示
        Try
            '一覧の合計（伝票件数計・支払金額計・消費税額計）
            MyBase.SetTotalShow()
            Dim mstHash As New IT2CommonLib.IT2EXHashTable

            MyBase.scr.setDBWhereHashWithComboBox(Me.cmbPayerCd, mstHash, "")
            MyBase.scr.setDBWhereHashWithComboBox(Me.cboRecv, mstHash, "")
            MyBase.scr.setDBWhereHashWithComboBox(Me.cmbEnd, mstHash, "")

            ' txtTotal5 is bound only when the total query returns a positive count, so otherwise
            ' it keeps its prior contents.
            If MyBase.scr.setSingleDBData("listttl", mstHash) > 0 Then
                MyBase.scr.setSingleObjectDataBind(Me.txtTotal5.Name, Me.txtTotal5, 0)
            End If

        Catch ex As Exception
            MsgBox("総計データ表示に失敗しました" & ex.Message)
        End Try
    End Sub
#End Region

#Region "PaymentList 固有の処理"
    Private Sub cboRecv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecv.SelectedIndexChanged
        '受信データ変更時
        Try
            '支払法人設定
            MakeComboPayerCd()
            ' Order matters: the payer list is rebuilt before SelectPayerCd acts on it, then the
            ' end combo is rebuilt from the same receive entry.
            SelectPayerCd()

            '終了設定
            MakeComboEnd()
        Catch ex As Exception
            MsgBox("総計データ表示に失敗しました" & ex.Message)
        End Try
    End Sub
    Public Overrides Sub MakeComboPayerCd()
        '表示条件に則してコンボボックスを作成
        Try
            Me.cmbPayerCd.Items.Clear()
            Me.cmbPayerCd.Enabled = True

            Dim mstHash As New IT2CommonLib.IT2EXHashTable

            ' Only cboRecv supplies conditions here, so the payer list follows the chosen receive
            ' entry.
            MyBase.scr.setDBWhereHashWithComboBox(Me.cboRecv, mstHash, "")

            If Me.cmbPayerCd.Items.Count <= 1 Then
                MyBase.scr.setComboBoxItem(Me.cmbPayerCd.Name, Me.cmbPayerCd, mstHash)
                Me.cmbPayerCd.MySorted(0)
            End If

        Catch ex As Exception
            ' Failures are rethrown, so the calling SelectedIndexChanged handler shows the
            ' message.
            Throw New Exception("支払法人コードコンボボックス作成に失敗しました" & ex.Message)
        End Try
    End Sub
    Private Sub MakeComboEnd()


        '表示条件に則してコンボボックスを作成
        Try
            Me.cmbEnd.Items.Clear()

            Dim mstHash As New IT2CommonLib.IT2EXHashTable

            MyBase.scr.setDBWhereHashWithComboBox(Me.cboRecv, mstHash, "")

            If Me.cmbEnd.Items.Count <= 1 Then
                MyBase.scr.setComboBoxItem(Me.cmbEnd.Name, Me.cmbEnd, mstHash)
                Me.cmbEnd.MySorted(1)
            End If

            ' Picking the first entry makes sure an end condition is set before the next search.
            If Me.cmbEnd.Items.Count >= 1 Then
                Me.cmbEnd.SelectedIndex = 0
            End If

        Catch ex As Exception
            Throw New Exception("支払法人コードコンボボックス作成に失敗しました" & ex.Message)
        End Try

    End Sub
    Public Overrides Sub TargetComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '条件選択時イベント
        Try
            ' The list is reset only after a search has run and the changed combo has entries; a
            ' sender of another type throws an InvalidCastException, which is caught and shown
            ' below.
            If CType(sender, IT2CommonLib.IT2EXCcmbBox).Items.Count >= 1 AndAlso MyBase.isSearch = True Then
                MyBase.FormInitialize()
            End If
        Catch exp As Exception
            MsgBox("条件選択に失敗しました" & vbCrLf _
            & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

End Class
