Imports System.IO

Namespace IT2InOutCtl
    ' 入出力定義の形式（すべて DIR_CHAIN_XML に置く DataSet XML）
    ' 1) 索引 INOUT_DEFINE.xml : 表 INOUT_DEFINE（データIDごと）
    '      DATA_ID(ORD,SHI,PAC,INV,INVO,PAY,CAM,DS…) PROC_TYPE(1=取込 2=出力) NO(1…)
    '      DEF_FILE(既定定義) USR_FILE(利用者CSV定義:初回に DEF_FILE を複写) USR_FIX_FILE(利用者固定長定義)
    ' 2) データ定義ファイル（clsInputXml が読む。出力は clsOutputXml）
    '      BASIC_INFO 1行: FILE_TYPE(CSV|FIX) ENCODE(Shift_JIS) CSV_LENGTH(項目数) CSV_MIN_LENGTH(省略可の末尾項目を除いた項目数。無ければ CSV_LENGTH) HEADER(出力で見出し行 0/1)
    '        PARENT_DB_ENGINE PARENT_TABLE PARENT_KEY(親の索引列 例 OL_INDEX) PARENT_SEQ_COL(採番する索引列。省略時 PARENT_KEY)
    '        CHILD_DB_ENGINE CHILD_TABLE CHILD_KEY(子の主キー列,区切り) CHILD_SEQ_COL(親索引を持つ列 例 OD_INDEX)
    '        CHILD_SEQ_CHILD_COL(伝票内連番 例 OD_INDEX_CHILD) PARENT_UPDATE_SQL_ID CHILD_UPDATE_SQL_ID(既存行の更新。無ければ登録済みは誤り)
    '        CHILD_UPDATE_ONLY(1: 既存の子の更新だけ。照合列の合う子の無い行は誤り)
    '        AUTO_NUMBER_USE(0/1)
    '        OUT_DB_ENGINE OUT_SQL_ID OUT_TABLE（出力の抽出: SQL ID と条件の表）
    '        FIX_RECORD_LENGTH FIX_IDENT_START FIX_IDENT_BYTE FIX_CRLF(0/1)
    '      ITEM_INFO 項目ごと: CSV_NO ITEM_NAME DB_COLUMN DB_RELATION(0親 1子 2孫) INPUT_TYPE(0ファイル 1固定値) FIXED_VALUE
    '        ITEM_MUST(0/1) ITEM_ATTRIBUTE(0文字 1数値 2日付yyyyMMdd 3半角) ITEM_MAX_LENGTH(バイト) FEW_LENGTH(小数桁) ZERO_FILL(取込: 数値をこの桁数まで 0 埋めした文字で格納)
    '        USER_USED(0/1) LIMIT_KEY SEARCH_KEY(0/1: 既存行の照合列) UPDATE_FLG(0/1) START LENGTH(固定長の位置,1起点) REC_NO
    '      LIMIT_INFO: LIMIT_KEY LIMIT_TYPE(0固定値 1DB 2コード表XML) LIMIT_VALUE(,区切り) DB_GROUP DB_COLUMN XML_FILE XML_KEY
    '      LIMIT_DB_GROUP: DB_GROUP DB_ENGINE SQL_ID CHAIN_WHERE(0/1) USER_WHERE(0/1)
    '      RELATION: PARENT_COLUMN CHILD_COLUMN / DATE_SET: DB_RELATION DB_COLUMN KIND(ADD|UP) / DB_COLUMN_COPY: DB_RELATION COPY_FROM COPY_TO
    '      RECORD_INFO(固定長): REC_NO REC_NAME IDENT LENGTH USER_USED / RECORD_DETAIL: REC_NO CSV_NO START LENGTH ATTRIBUTE FEW_LENGTH
    '      文字コードは Shift_JIS、CSV は "," 区切りで " 括り可、固定長はバイト位置。
    Public Class clsInOutXml
        Public Const INDEX_FILE As String = "INOUT_DEFINE.xml"
        Private ds As DataSet

        Public Function initReadXml(ByVal dirXml As String) As Boolean
            Try
                Dim f As String = Path.Combine(dirXml, INDEX_FILE)
                If Not File.Exists(f) Then Return False
                ds = New DataSet
                ds.ReadXml(f)
                Return ds.Tables.Contains("INOUT_DEFINE")
            Catch ex As Exception
                Throw New IT2InOutSystemException("入出力定義の読込みに失敗しました", ex)
            End Try
        End Function

        Public Sub getInOutDefineDr(ByRef dr As DataRow, ByVal dataID As Object, ByVal procType As Integer, ByVal no As Integer)
            dr = Nothing
            If ds Is Nothing OrElse Not ds.Tables.Contains("INOUT_DEFINE") Then Return
            For Each r As DataRow In ds.Tables("INOUT_DEFINE").Rows
                If String.Equals(r("DATA_ID") & "", dataID & "", StringComparison.OrdinalIgnoreCase) _
                   AndAlso Val(r("PROC_TYPE") & "") = procType _
                   AndAlso (Not r.Table.Columns.Contains("NO") OrElse Val(r("NO") & "") = no OrElse (r("NO") & "") = "") Then
                    dr = r
                    Return
                End If
            Next
        End Sub

        Public Function getDataDefFile(ByVal dr As DataRow) As String
            Return colValue(dr, "DEF_FILE")
        End Function

        Public Function getDataUsrFile(ByVal dr As DataRow) As String
            Return colValue(dr, "USR_FILE")
        End Function

        Public Function getDataUsrFixFile(ByVal dr As DataRow) As String
            Return colValue(dr, "USR_FIX_FILE")
        End Function

        Private Function colValue(ByVal dr As DataRow, ByVal col As String) As String
            If dr Is Nothing OrElse Not dr.Table.Columns.Contains(col) Then Return String.Empty
            Return dr(col) & ""
        End Function
    End Class
End Namespace
