''' <summary>
''' Shows one shipping package-style record and its detail rows for the INDEX and INDEX_CHILD pair
''' given to the constructor. On load it creates the screen controller scr from Info and reads the
''' screen's XML layout. It then gathers the controls to bind, attaches GcMultiRow1 to the first
''' table of DataSet1, and loads both the single record and the grid rows keyed on that pair. scr is
''' created only in MakeInitDisplay, so every later helper depends on that step having run. Load
''' failures show a message and then close or dispose the form.
''' </summary>
Public Class FrmV7ShipPackageStyle

    Dim Info As IT2ShareInfo.clsShareInfo
    Dim scr As IT2ScreenCtl.clsScreenCtl
    Dim dtPackStyle As DataTable

    Dim INDEX, INDEX_CHILD As String
    Dim DISPLAY_ID As String = "DISP_FrmV7ShipPackageStyle"
    Dim DISPLAY_NAME As String = "FrmV7ShipPackageStyle"

    Dim ListDr As DataRow
    Dim ListWHash As IT2CommonLib.IT2EXHashTable
    Dim DetailWHash As IT2CommonLib.IT2EXHashTable
    Dim PackStyleDataRowAry() As DataRow

    Dim ListObjCollection As Collection
    Dim DetailRowNo As Integer

    Public DetailDrAry() As DataRow

    Dim MyDefaultTemplate As GrapeCity.Win.MultiRow.Template

    Const GRID_NAME As String = "mrTmpl_Details1"

    Const ex_D_INDEX As String = "D_INDEX"
    Const ex_D_INDEX_CHILD As String = "D_INDEX_CHILD"

    Const ex_SD_INDEX As String = "SD_INDEX"
    Const ex_SD_INDEX_CHILD As String = "SD_INDEX_CHILD"


    ''' <summary>
    ''' scr is not built here, so nothing that uses it may run before Form_Load.
    ''' </summary>
    Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo, ByVal paraIndex As String, ByVal paraIndexChild As String, ByRef dt As DataTable)

        MyBase.New()

        'この呼び出しはデザイナーで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Info = paraInfo
        ' The same pair becomes the value for both the single-record keys (D_ constants) and the
        ' grid keys (SD_ constants).
        INDEX = paraIndex
        INDEX_CHILD = paraIndexChild
        dtPackStyle = dt

    End Sub


    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            MakeInitDisplay()
        Catch ex As Exception
            ' MakeInitDisplay rethrows with the stack trace added to the message, so the message
            ' box shows the trace text before the form is disposed.
            MsgBox("画面の作成に失敗しました" & vbCrLf + ex.Message + vbCrLf + ex.StackTrace, vbCritical, Me.Text)
            Me.Dispose()
        End Try
    End Sub


    '***** 初期画面作成
    Private Sub MakeInitDisplay()

        ' The order matters: scr must exist first, initScreen must precede any layout use, and the
        ' collection must be filled before setDisplayShow binds it.
        Try

            ' ***** クラス生成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            ' ***** 画面情報の初期化
            ' XMLのカラム定義でレイアウトを制御するので、必ずこれを一番にすること
            ' 共通場所に定義されたXMLを読ませる前提
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' ***** OEM対応
            If (Info.SYSTEM_OEM_FLG = 1) Then
                ' With the OEM flag set to 1, scr replaces the icon and background, and the exit
                ' button takes image 0 of oemImageList.
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, ctlGamen)
                Me.ctlToolBer_Exit.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            ' MyBase(Form).Text Set
            Me.Text = scr.getMyTitle()

            ' ***** 画面項目の初期化
            scr.setGroupBoxAllObjectProperty(Me.grpDetailData, False)
            scr.setGroupBoxAllObjectProperty(Me.grpList, False)

            '-----------Collection の作成

            setListObject2Collection()

            ' *****マルチ行の初期化
            ' ***** ***** マルチ行テンプレート定義のコピーの作成制御情報TB_MR_COLMN_CNTL'MultiRow.Tmplateのテンプレートは"MyDefaultTmplate"に取り込み
            MyDefaultTemplate = Me.GcMultiRow1.Template

            ' ***** ***** マルチ行にSetにデータソースをデータソースをセットする。
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME)

            ' ***** 画面に表示する

            setDisplayShow()

            ' 初期処理が終わった時にログを書き出す
            Info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    Private Sub setDisplayShow()

        ' The record query must run before its binding, and the grid rows must be fetched before
        ' setDetailShow binds them.
        Try
            ' ***** ListのデータSetを行う。
            getListData()

            ' ***** ListのデータShowを行う
            setListShow()

            ' ***** Detailのデータを取得する
            getDetailData()

            ' ***** Detailのデータを表示する
            setDetailShow(0)

            Me.grpList.Enabled = True
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & vbCrLf + ex.Message + vbCrLf + ex.StackTrace, vbCritical, Me.Text)
            Me.Close()
        End Try

    End Sub

    Private Sub getListData()

        Try

            ' Hash にINDEX,INDEX_CHILDをセットして、DataSetへのデータのSetを行う
            ' D_INDEX
            Dim whash As New IT2CommonLib.IT2EXHashTable

            ' DatabindのためのSQLに渡すカラムと値をセット

            whash.Add(scr.getExtraValue(ex_D_INDEX), INDEX)
            whash.Add(scr.getExtraValue(ex_D_INDEX_CHILD), INDEX_CHILD)

            ' The query is registered under grpDetailData's name, and getSingleDBDataRow reads it
            ' back into ListDr under that same name.
            scr.setSingleDBData(Me.grpDetailData.Name, whash)
            ' ListのHashTableをプロパティに格納
            ListWHash = whash

            ' Dataの取得
            scr.getSingleDBDataRow(ListDr, Me.grpDetailData.Name)

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub setListShow()

        Try
            ' List情報の紐付け
            scr.setSingleObjectDataBind(ListObjCollection)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
            Me.Close()
        End Try

    End Sub

    Private Sub getDetailData()

        Try
            ' Hash にINDEX,INDEX_CHILDをセットして、DataSetへのデータのSetを行う
            ' INDEX
            Dim whash As New IT2CommonLib.IT2EXHashTable

            ' The grid query uses the SD_ key names but the same INDEX and INDEX_CHILD values as
            ' the record query.
            whash.Add(scr.getExtraValue(ex_SD_INDEX), INDEX)
            whash.Add(scr.getExtraValue(ex_SD_INDEX_CHILD), INDEX_CHILD)

            ' 検索データを設定する。
            scr.setGridDBData(GRID_NAME, whash)

            ' データテーブルと検索条件の引き渡し
            DetailWHash = whash

            ' Detailのデータを取得する
            scr.getGridDBDataRowAry(PackStyleDataRowAry, GRID_NAME)

            ' **** グループボックス内データのデータセット

            scr.getGroupDBDataRowArray(DetailDrAry, grpList.Name)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detailデータ取得失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
            Me.Close()
        End Try

    End Sub

    '***** Detail情報の設定

    Private Sub setDetailShow(ByVal dataRowNo As Integer)
        Try
            ' Detail情報の紐付け

            ' *****  Grid情報データバインド
            scr.setGirdDataBind(GRID_NAME, Me.DataSet1.Tables("Table1"), PackStyleDataRowAry, "")
            DetailRowNo = dataRowNo

            ' An empty result only warns and leaves the form open. If the array is Nothing, Length
            ' throws and the Catch closes the form.
            If PackStyleDataRowAry.Length <= 0 Then
                MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
            Me.Close()
        End Try


    End Sub

    ' LIST情報とObjectのCollectionの作成

    Private Sub setListObject2Collection()

        Try
            ' setCollectionInGroupBox fills ListObjCollection from grpDetailData, and
            ' txtTotalQuant is appended afterwards.
            scr.setCollectionInGroupBox(ListObjCollection, Me.grpDetailData)

            ListObjCollection.Add(Me.txtTotalQuant)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub


    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        Me.Close()
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Dim rowCount As Integer

        ' The blank row is added to the grid's bound table. rowCount is the new last index: with 3
        ' existing rows, the table grows to 4 and rowCount is 3.
        Me.DataSet1.Tables(0).Rows.Add()

        rowCount = Me.DataSet1.Tables(0).Rows.Count - 1

        ' Column index 1 of the new row receives the fixed text "削除".
        Me.DataSet1.Tables(0).Rows(rowCount).Item(1) = "削除"

    End Sub
End Class
