' Holds shared fields for a caller and builds DataTable schemas on tables that the caller
' supplies. MakeColumnFixList defines eleven columns on dtFixListSQL, and np_AddColumn appends
' three working columns to the first table of dsNonPackInfo. Neither method creates its table, so
' the caller must assign or fill it first.
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine.DBEngine


Public Class clsNonPack

    ' 出荷可能リスト作成用、出荷済みから追加されるデータ用SQL
    Public dtFixListSQL As DataTable      ' 出荷可能リスト

    Public bEditDataFlg As Boolean

    Public dsAll_Select As DataSet     ' 全出力処理用
    Public dsNonPackInfo As DataSet    ' 荷造不要データ用

    Public sPacking_Index As String       ' 出荷連番でグルーピング処理　
    Public sProc_Date As String
    Public sProc_Date_Name As String

    ' 操作モード
    Public intSelectMode As Integer

    ''' <summary>売主コード</summary>
    Public pSellerCd As String
    ''' <summary>売主支店コード</summary>
    Public pSellerBranch As String
    ''' <summary>出荷対応者</summary>
    Public pShipCd As String
    ''' <summary>担当者</summary>
    Public pPerson As String
    ''' <summary>セカナ</summary>
    Public pPersonKana As String
    ''' <summary>電話番号</summary>
    Public pTel As String
    ''' <summary>FAX</summary>
    Public pFAX As String

#Region "メソッド"

    ''' <summary>
    ''' 出荷可能リスト用テーブルスキーマ定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MakeColumnFixList()

        ' dtFixListSQL must already hold a DataTable. A second call throws DuplicateNameException,
        ' because each column name is added again.
        Me.dtFixListSQL.Columns.Add("DELV_DATE", System.Type.GetType("System.Decimal"))
        Me.dtFixListSQL.Columns.Add("OL_DIRCT_DELV_CD", System.Type.GetType("System.String"))
        Me.dtFixListSQL.Columns.Add("OL_FINL_DELV_CD", System.Type.GetType("System.String"))
        Me.dtFixListSQL.Columns.Add("OL_DELV_SERVICE_CD", System.Type.GetType("System.String"))
        Me.dtFixListSQL.Columns.Add("NP_SHIP_DATE", System.Type.GetType("System.Decimal"))
        Me.dtFixListSQL.Columns.Add("NP_KAGOTENA_NO", System.Type.GetType("System.String"))
        Me.dtFixListSQL.Columns.Add("NP_COUNT", System.Type.GetType("System.Decimal"))
        Me.dtFixListSQL.Columns.Add("OL_PACKING_INDEX", System.Type.GetType("System.String"))
        Me.dtFixListSQL.Columns.Add("OL_TRADE_NUMBER", System.Type.GetType("System.String"))
        Me.dtFixListSQL.Columns.Add("OL_FINL_DELV_DATE", System.Type.GetType("System.Decimal"))

        ' SHIPFIX_FLG is the only Boolean column in this schema; the rest are Decimal or String.
        Me.dtFixListSQL.Columns.Add("SHIPFIX_FLG", System.Type.GetType("System.Boolean"))

    End Sub

    ''' <summary>
    ''' Runs only after dsNonPackInfo has at least one table. Calling it twice throws
    ''' DuplicateNameException on OLD_PACKAGE_NO.
    ''' </summary>
    Public Sub np_AddColumn()
        ' 旧パッケージNo、編集フラグ一時エリア
        dsNonPackInfo.Tables(0).Columns.Add("OLD_PACKAGE_NO", System.Type.GetType("System.String"))
        dsNonPackInfo.Tables(0).Columns.Add("EDIT_FLG", System.Type.GetType("System.String"))
        ' CHECK is typed Boolean, while the other two added columns are String.
        dsNonPackInfo.Tables(0).Columns.Add("CHECK", System.Type.GetType("System.Boolean"))
    End Sub

#End Region

End Class
