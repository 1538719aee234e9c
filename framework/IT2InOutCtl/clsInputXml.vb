Imports System.IO

Namespace IT2InOutCtl
    ''' <summary>データ定義ファイル（形式は clsInOutXml.vb の先頭）を読む</summary>
    Public Class clsInputXml
        ''' <summary>
        ''' Loads an XML definition file into a DataSet and exposes its tables through typed reader
        ''' methods. The tables cover basic settings, items, limits, parent–child relations, date
        ''' columns, column copies and fixed-length record layouts. initInputXml must run first,
        ''' because it fills the ds field that every lookup reads; before that, lookups give empty
        ''' strings, 0, empty arrays or False. Column reads go through Col2Str and Col2Int, so a
        ''' missing table, a missing column or a DBNull value becomes an empty string or 0. Item
        ''' selections filter the item rows by relation, usage and flags, then reduce them to
        ''' sorted, distinct CSV numbers.
        ''' </summary>
        Public Const T_BASIC As String = "BASIC_INFO"
        Public Const T_ITEM As String = "ITEM_INFO"
        Public Const T_LIMIT As String = "LIMIT_INFO"
        Public Const T_LIMIT_GROUP As String = "LIMIT_DB_GROUP"
        Public Const T_RELATION As String = "RELATION"
        Public Const T_DATE_SET As String = "DATE_SET"
        Public Const T_COPY As String = "DB_COLUMN_COPY"
        Public Const T_REC_INFO As String = "RECORD_INFO"
        Public Const T_REC_DETAIL As String = "RECORD_DETAIL"

        ''' <summary>
        ''' Path given to the constructor; it is fixed for the life of the object, and every load
        ''' reads this same file.
        ''' </summary>
        Private ReadOnly xmlFile As String
        ''' <summary>
        ''' Nothing until initInputXml gets past its file check; each later successful call replaces
        ''' it with a fresh DataSet.
        ''' </summary>
        Private ds As DataSet

        ''' <summary>
        ''' The argument is converted with CStr; an empty path is not rejected here but makes
        ''' initInputXml return False.
        ''' </summary>
        Public Sub New(ByVal file As Object)
            xmlFile = CStr(file)
        End Sub

        ''' <summary>
        ''' Returns Nothing before initInputXml has loaded a file.
        ''' </summary>
        Public ReadOnly Property MyDs() As DataSet
            Get
                Return ds
            End Get
        End Property

        Public Function initInputXml() As Boolean
            Try
                ' An empty path or an absent file returns False without touching ds, so any
                ' earlier load stays in place.
                If String.IsNullOrEmpty(xmlFile) OrElse Not File.Exists(xmlFile) Then Return False
                ' A new DataSet on each call drops tables from an earlier load instead of merging
                ' into them.
                ds = New DataSet
                ds.ReadXml(xmlFile)
                ' True only when both BASIC_INFO and ITEM_INFO exist; ds is still kept when this
                ' is False. The other tables are optional because Rows treats a missing table as
                ' empty.
                Return ds.Tables.Contains(T_BASIC) AndAlso ds.Tables.Contains(T_ITEM)
            Catch ex As Exception
                ' Any read error, such as malformed XML, is rethrown with the file path in the
                ' message and the original exception as inner.
                Throw New IT2InOutSystemException("入力定義ファイルの読込みに失敗しました：" & xmlFile, ex)
            End Try
        End Function

#Region "共通"
        Friend Function Basic(ByVal col As String) As String
            ' Only the first BASIC_INFO row is read; any further rows are ignored.
            If ds Is Nothing OrElse Not ds.Tables.Contains(T_BASIC) OrElse ds.Tables(T_BASIC).Rows.Count = 0 Then Return String.Empty
            Return Col2Str(ds.Tables(T_BASIC).Rows(0), col)
        End Function

        Friend Shared Function Col2Str(ByVal dr As DataRow, ByVal col As String) As String
            ' A Nothing row, a missing column and DBNull all give an empty string, so callers
            ' cannot tell an absent setting from a blank one.
            If dr Is Nothing OrElse Not dr.Table.Columns.Contains(col) OrElse IsDBNull(dr(col)) Then Return String.Empty
            Return CStr(dr(col))
        End Function

        Friend Shared Function Col2Int(ByVal dr As DataRow, ByVal col As String) As Integer
            Dim s As String = Col2Str(dr, col).Trim
            ' Blank or non-numeric text such as "abc" gives 0, so 0 also stands for "not set".
            If s = String.Empty OrElse Not IsNumeric(s) Then Return 0
            ' CInt rounds to even, so "2.5" gives 2 and "3.5" gives 4. Numeric text beyond the
            ' Integer range raises OverflowException.
            Return CInt(s)
        End Function

        Friend Function Rows(ByVal table As String) As DataRow()
            If ds Is Nothing OrElse Not ds.Tables.Contains(table) Then Return New DataRow() {}
            ' Select with no filter returns every row in table order as a new array.
            Return ds.Tables(table).Select()
        End Function

        ''' <summary>
        ''' Drops numbers of 0 or less and duplicates, then sorts ascending; for example CSV_NO
        ''' values 3, 1, 3 and blank give [1, 3].
        ''' </summary>
        Private Function CsvNoList(ByVal rowsIn As IEnumerable(Of DataRow)) As ArrayList
            Dim a As New ArrayList
            For Each r As DataRow In rowsIn
                Dim n As Integer = Col2Int(r, "CSV_NO")
                If n > 0 AndAlso Not a.Contains(n) Then a.Add(n)
            Next
            a.Sort()
            Return a
        End Function

        ''' <summary>
        ''' Keeps item rows whose USER_USED resolves to 1; a missing or blank USER_USED column
        ''' counts as used.
        ''' </summary>
        Private Function UsedItems() As List(Of DataRow)
            Dim l As New List(Of DataRow)
            For Each r As DataRow In Rows(T_ITEM)
                If getUserUsed(r) = 1 Then l.Add(r)
            Next
            Return l
        End Function
#End Region

#Region "基本情報"
        Public Function getParentTable() As String
            Return Basic("PARENT_TABLE")
        End Function
        Public Function getChildTable() As String
            Return Basic("CHILD_TABLE")
        End Function
        Public Function getParentDBEngine() As String
            Return Basic("PARENT_DB_ENGINE")
        End Function
        Public Function getChildDBEngine() As String
            Dim s As String = Basic("CHILD_DB_ENGINE")
            ' A blank child engine falls back to the parent engine.
            Return If(s = String.Empty, getParentDBEngine(), s)
        End Function
        Public ReadOnly Property getParentKey() As String
            Get
                Return Basic("PARENT_KEY")
            End Get
        End Property
        Public ReadOnly Property getChildKey() As String
            Get
                Return Basic("CHILD_KEY")
            End Get
        End Property
        Public Function getParentSEQCol() As String
            Return Basic("PARENT_SEQ_COL")
        End Function
        Public Function getChildSEQcol() As String
            Return Basic("CHILD_SEQ_COL")
        End Function
        Public ReadOnly Property getChildSEQChildCol() As String
            Get
                Return Basic("CHILD_SEQ_CHILD_COL")
            End Get
        End Property
        Public Function getCsvInfoLength() As Integer
            Dim s As String = Basic("CSV_LENGTH")
            ' A numeric CSV_LENGTH wins. Otherwise the length is the largest CSV_NO among all item
            ' rows, used or not; for example items 1, 2 and 5 give 5, and no items give 0.
            If IsNumeric(s) Then Return CInt(s)
            Dim m As Integer = 0
            For Each r As DataRow In Rows(T_ITEM)
                m = Math.Max(m, Col2Int(r, "CSV_NO"))
            Next
            Return m
        End Function
        Public Function getAutoNumberUse() As Boolean
            ' Only the exact text "1" counts as enabled.
            Return Basic("AUTO_NUMBER_USE") = "1"
        End Function
        Public Function getFixBasicRecordLength() As Integer
            ' Val reads only the leading number, so "80abc" gives 80 and a blank gives 0.
            Return CInt(Val(Basic("FIX_RECORD_LENGTH")))
        End Function
        Public Function getFixBasicIdentStartByte() As Integer
            Return CInt(Val(Basic("FIX_IDENT_START")))
        End Function
        Public Function getFixBasicIdentByte() As Integer
            Return CInt(Val(Basic("FIX_IDENT_BYTE")))
        End Function
        Public Function getFixBasicCrlf() As String
            Return Basic("FIX_CRLF")
        End Function
#End Region

#Region "項目情報"
        ''' <summary>CSV 番号（または ITEM_NAME / DB_COLUMN）で項目行を引く</summary>
        Public Function getColumnDataRow(ByRef dr As DataRow, ByVal key As Object) As Boolean
            ' Cleared first so a failed lookup leaves the caller with Nothing.
            dr = Nothing
            Dim k As String = CStr(key)
            For Each r As DataRow In Rows(T_ITEM)
                ' The first matching row in table order wins. The key is compared with the CSV_NO
                ' text exactly, so "05" does not match "5". Only a non-numeric key is also tried
                ' against DB_COLUMN and ITEM_NAME.
                If Col2Str(r, "CSV_NO") = k OrElse (Not IsNumeric(k) AndAlso (Col2Str(r, "DB_COLUMN") = k OrElse Col2Str(r, "ITEM_NAME") = k)) Then
                    dr = r
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>ZERO_FILL（取込）: 整数の項目値をその桁数まで 0 埋めした文字にする（取引明細番号は手入力の伝票と同じ 2 桁 "01"）。整数でない値（2.5）はそのまま。key は項目行か getColumnDataRow のキー</summary>
        Public Function ZeroFill(ByVal key As Object, ByVal value As Object) As Object
            Dim r As DataRow = TryCast(key, DataRow)
            ' The key may already be an item row; otherwise it is looked up, and an unknown key
            ' returns the value unchanged.
            If r Is Nothing AndAlso Not getColumnDataRow(r, key) Then Return value
            ' Nothing and DBNull become an empty string, which fails IsNumeric below and so
            ' returns the value unchanged.
            Dim s As String = If(value Is Nothing OrElse IsDBNull(value), String.Empty, CStr(value).Trim)
            ' Returns the original, untrimmed value when ZERO_FILL is 0 or absent, the text is not
            ' numeric, or it has a fraction.
            If Col2Int(r, "ZERO_FILL") = 0 OrElse Not IsNumeric(s) OrElse CDec(s) <> Decimal.Truncate(CDec(s)) Then Return value
            ' With ZERO_FILL 2, " 1 " and "1.0" both give "01". PadLeft never cuts, so "123" stays
            ' "123".
            Return CDec(s).ToString("0").PadLeft(Col2Int(r, "ZERO_FILL"), "0"c)
        End Function

        ''' <summary>relation 0親 1子 2孫、99 は全項目</summary>
        Public Function getColumnDataRowArray(ByRef dr() As DataRow, ByVal relation As Integer) As Boolean
            Dim l As New List(Of DataRow)
            For Each r As DataRow In Rows(T_ITEM)
                ' Relation 99 takes every item row regardless of DB_RELATION.
                If relation = 99 OrElse getInputDBRelation(r) = relation Then l.Add(r)
            Next
            ' Rows are ordered by CSV_NO, so items without a number (0) come first. List.Sort is
            ' not stable, so rows with equal numbers may come in any order.
            l.Sort(Function(a, b) Col2Int(a, "CSV_NO").CompareTo(Col2Int(b, "CSV_NO")))
            dr = l.ToArray
            ' With no matches, dr is an empty array rather than Nothing, and the result is False.
            Return dr.Length > 0
        End Function

        Public Function getCSVno(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "CSV_NO")
        End Function
        Public Function getItemName(ByVal dr As DataRow) As String
            Return Col2Str(dr, "ITEM_NAME")
        End Function
        Public Function getInputDBColumn(ByVal dr As DataRow) As String
            Return Col2Str(dr, "DB_COLUMN")
        End Function
        Public Function getInputDBRelation(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "DB_RELATION")
        End Function
        Public Function getInputType(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "INPUT_TYPE")
        End Function
        ''' <summary>固定値。FIXED_VALUE の無い項目は NULL、空の FIXED_VALUE は空文字</summary>
        Public Function getFixedValue(ByVal dr As DataRow) As Object
            ' Unlike Col2Str, the raw value is returned unconverted, and dr must not be Nothing.
            If Not dr.Table.Columns.Contains("FIXED_VALUE") Then Return DBNull.Value
            Return dr("FIXED_VALUE")
        End Function
        Public Function getItemMust(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "ITEM_MUST")
        End Function
        Public Function getItemAttribute(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "ITEM_ATTRIBUTE")
        End Function
        Public Function getItemMaxLength(ByVal dr As Object) As Integer
            ' Takes Object but casts it to DataRow, so any other type raises InvalidCastException.
            Return Col2Int(CType(dr, DataRow), "ITEM_MAX_LENGTH")
        End Function
        Public Function getItemLimitKey(ByVal dr As DataRow) As String
            Return Col2Str(dr, "LIMIT_KEY")
        End Function
        Public Function getUserUsed(ByVal dr As DataRow) As Integer
            If dr Is Nothing Then Return 0
            ' A Nothing row counts as unused. A missing or blank column counts as used, and
            ' non-numeric text counts as unused (0).
            If Not dr.Table.Columns.Contains("USER_USED") OrElse Col2Str(dr, "USER_USED") = String.Empty Then Return 1
            Return Col2Int(dr, "USER_USED")
        End Function
        Public Function getUpDateFlg(ByVal dr As DataRow) As Boolean
            Return Col2Str(dr, "UPDATE_FLG") = "1"
        End Function
        Public Function getItemNameFromDBColumn(ByVal dbColumn As String) As String
            For Each r As DataRow In Rows(T_ITEM)
                If Col2Str(r, "DB_COLUMN") = dbColumn Then Return getItemName(r)
            Next
            ' Falls back to the column name itself when no item maps it, so callers always get
            ' some label.
            Return dbColumn
        End Function
        Public Function getUserSetCsvNo() As ArrayList
            Return CsvNoList(UsedItems())
        End Function
        Public Function getMustCsvNo() As ArrayList
            ' Required used items whose INPUT_TYPE is 0.
            Return CsvNoList(UsedItems().Where(Function(r) getItemMust(r) = 1 AndAlso getInputType(r) = 0))
        End Function
        Public Function getLimitCsvNo() As ArrayList
            ' Used items that have a limit key and INPUT_TYPE 0.
            Return CsvNoList(UsedItems().Where(Function(r) getItemLimitKey(r) <> String.Empty AndAlso getInputType(r) = 0))
        End Function
        ''' <summary>日付属性(2)の CSV 番号</summary>
        Public ReadOnly Property getBMSDateTypeCsvNo() As ArrayList
            Get
                Return CsvNoList(UsedItems().Where(Function(r) getItemAttribute(r) = 2))
            End Get
        End Property
        ''' <summary>
        ''' Appends to the caller's list without clearing it; duplicates and table order are kept.
        ''' </summary>
        Public Sub getSearchDBColumn(ByVal list As ArrayList)
            SearchCols(list, 0)
        End Sub
        Public Sub getChildSearchDBColumn(ByVal list As ArrayList)
            SearchCols(list, 1)
        End Sub
        Private Sub SearchCols(ByVal list As ArrayList, ByVal relation As Integer)
            For Each r As DataRow In Rows(T_ITEM)
                ' Only the exact SEARCH_KEY "1" selects a row, and only rows of the given
                ' relation.
                If Col2Str(r, "SEARCH_KEY") = "1" AndAlso getInputDBRelation(r) = relation Then list.Add(getInputDBColumn(r))
            Next
        End Sub
#End Region

#Region "日付・複写・関連"
        Public Sub getParentTableAddDate(ByVal list As Object)
            DateCols(list, 0, "ADD")
        End Sub
        Public Sub getParentTableUpDate(ByVal list As Object)
            DateCols(list, 0, "UP")
        End Sub
        Public Sub getChildTableAddDate(ByVal list As Object)
            DateCols(list, 1, "ADD")
        End Sub
        Public Sub getChildTableUpDate(ByVal list As Object)
            DateCols(list, 1, "UP")
        End Sub
        Private Sub DateCols(ByVal list As Object, ByVal relation As Integer, ByVal kind As String)
            For Each r As DataRow In Rows(T_DATE_SET)
                ' A blank KIND applies the row to both ADD and UP. KIND is upper-cased first, so
                ' "add" matches ADD.
                If Col2Int(r, "DB_RELATION") = relation AndAlso (Col2Str(r, "KIND") = String.Empty OrElse Col2Str(r, "KIND").ToUpper = kind) Then
                    ' The list must implement IList or the cast throws.
                    CType(list, IList).Add(Col2Str(r, "DB_COLUMN"))
                End If
            Next
        End Sub
        Public Sub getDBColumnCopyList(ByRef dr() As DataRow, ByVal relation As Integer)
            ' dr becomes an empty array when the copy table is missing or no row has this
            ' relation.
            dr = Rows(T_COPY).Where(Function(r) Col2Int(r, "DB_RELATION") = relation).ToArray
        End Sub
        Public Function getDBColumnCopyFrom(ByVal dr As Object) As String
            Return Col2Str(CType(dr, DataRow), "COPY_FROM")
        End Function
        Public Function getDBColumnCopyTo(ByVal dr As Object) As String
            Return Col2Str(CType(dr, DataRow), "COPY_TO")
        End Function
        ''' <summary>親列の一覧と 親列→子列 の対応</summary>
        Public Sub getRelation(ByVal list As Object, ByVal hash As Object)
            For Each r As DataRow In Rows(T_RELATION)
                ' Either argument may be Nothing to skip that output.
                If list IsNot Nothing Then CType(list, IList).Add(Col2Str(r, "PARENT_COLUMN"))
                ' The indexer overwrites, so for a repeated parent column the list holds it twice
                ' but the dictionary keeps only the last child column.
                If hash IsNot Nothing Then CType(hash, IDictionary)(Col2Str(r, "PARENT_COLUMN")) = Col2Str(r, "CHILD_COLUMN")
            Next
        End Sub
#End Region

#Region "制限情報"
        Public Function getLimitList(ByRef dr() As DataRow) As Boolean
            ' Always returns True, even for an empty or missing table; callers must check the
            ' array length.
            dr = Rows(T_LIMIT)
            Return True
        End Function
        Public Function getLimitDBGroupAry(ByRef dr() As DataRow) As Boolean
            ' Same as getLimitList: True regardless of whether any group rows exist.
            dr = Rows(T_LIMIT_GROUP)
            Return True
        End Function
        Public Function getLimitKey(ByVal dr As DataRow) As String
            Return Col2Str(dr, "LIMIT_KEY")
        End Function
        Public Function getLimitType(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "LIMIT_TYPE")
        End Function
        Public Function getLimitDBEngine(ByVal dr As DataRow) As String
            Return Col2Str(dr, "DB_ENGINE")
        End Function
        Public Function getLimitDBSQLID(ByVal dr As DataRow) As String
            Return Col2Str(dr, "SQL_ID")
        End Function
        Public Function getLimitDBGroup(ByVal dr As DataRow) As String
            Return Col2Str(dr, "DB_GROUP")
        End Function
        Public Function getLimitDBColumn(ByVal dr As DataRow) As String
            Return Col2Str(dr, "DB_COLUMN")
        End Function
        Public Function getLimitGroupName(ByVal dr As DataRow) As String
            ' Reads the same DB_GROUP column as getLimitDBGroup.
            Return Col2Str(dr, "DB_GROUP")
        End Function
        Public Function getLimitFixedValue(ByVal dr As DataRow) As String
            Return Col2Str(dr, "LIMIT_VALUE")
        End Function
        Public Function getLimitXmlFile(ByVal dr As DataRow) As String
            Return Col2Str(dr, "XML_FILE")
        End Function
        Public Function getLimitXmlKey(ByVal dr As DataRow) As String
            Return Col2Str(dr, "XML_KEY")
        End Function
        Public Function getLimitChainWhere(ByVal dr As DataRow) As Boolean
            Return Col2Str(dr, "CHAIN_WHERE") = "1"
        End Function
        Public Function getLimitUserWhere(ByVal dr As DataRow) As Boolean
            Return Col2Str(dr, "USER_WHERE") = "1"
        End Function
#End Region

#Region "固定長レコード"
        Public Sub getRecordInfoDrAry(ByRef dr() As DataRow)
            ' Rows of RECORD_INFO in table order, or an empty array when the table is missing.
            dr = Rows(T_REC_INFO)
        End Sub
        Public Function getRecordInfoNo(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "REC_NO")
        End Function
        Public Function getRecordInfoName(ByVal dr As DataRow) As String
            Return Col2Str(dr, "REC_NAME")
        End Function
        Public Function getRecordInfoIdent(ByVal dr As DataRow) As String
            Return Col2Str(dr, "IDENT")
        End Function
        Public Function getRecordInfoLength(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "LENGTH")
        End Function
        Public Function getRecordInfoUserUsed(ByVal dr As DataRow) As Integer
            ' Uses the same rule as item usage, so a record row without USER_USED counts as used.
            Return getUserUsed(dr)
        End Function
        Public Sub getRecordDetailDr(ByRef dr As DataRow, ByVal csvNo As Integer)
            ' Takes the first RECORD_DETAIL row with this CSV number; dr becomes Nothing when none
            ' matches.
            dr = Rows(T_REC_DETAIL).FirstOrDefault(Function(r) Col2Int(r, "CSV_NO") = csvNo)
        End Sub
        Public Sub getRecordDetailSetCsvNoList(ByVal list As ArrayList, ByVal recNo As Integer)
            For Each r As DataRow In Rows(T_REC_DETAIL)
                ' Appends in table order without sorting or removing duplicates; a blank CSV_NO is
                ' added as 0.
                If Col2Int(r, "REC_NO") = recNo Then list.Add(Col2Int(r, "CSV_NO"))
            Next
        End Sub
        Public Function getRecordDetailColumnStart(ByVal dr As DataRow) As Integer
            ' The START value is returned as stored, with blank or non-numeric text read as 0.
            Return Col2Int(dr, "START")
        End Function
        Public Function getRecordDetailColumnLength(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "LENGTH")
        End Function
        Public Function getRecordDetailColumnAttribute(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "ATTRIBUTE")
        End Function
        Public Function getRecordDetailFewLength(ByVal dr As DataRow) As Integer
            Return Col2Int(dr, "FEW_LENGTH")
        End Function
#End Region
    End Class
End Namespace
