Imports System.Globalization
Imports System.IO
Imports MySqlConnector

Namespace IT2ShareInfo

    ' 共有情報：チェーン・ユーザー（取引先）、フォルダ、設定値、DBエンジン、履歴。
    ' 設定は R\conf\IT2ShareInfo.xml の <SYSTEM>、R\xml\<チェーン>\CHAIN_INFO.xml の <CHAIN> と
    ' USER_CODE の合う <USER> の順に読み、後のものが優先（要素名 = 設定名、中身 = 値）。
    Public Class clsShareInfo

        Public Enum eMODE
            clmMode = 1
        End Enum

        ''' <summary>
        ''' Both the &lt;CHAIN&gt; and the &lt;USER&gt; settings are read from this one file in the
        ''' chain's folder under xml.
        ''' </summary>
        Private Const CHAIN_INFO_FILE As String = "CHAIN_INFO.xml"

        ''' <summary>
        ''' Holds every setting by element name, case-insensitively, so &lt;chain_name&gt; and
        ''' &lt;CHAIN_NAME&gt; are the same key. A later read overwrites an earlier one, and
        ''' USER_NAME also caches its database result here.
        ''' </summary>
        Private ReadOnly m_set As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_root As String
        Private ReadOnly m_chain As String
        Private ReadOnly m_user As String
        Private ReadOnly m_dbectl As IT2DBEngine.clsDBEngineCtl
        ''' <summary>
        ''' Created on the first read of HISTORY_OBJECT and reused after that.
        ''' </summary>
        Private m_history As IT2History.clsRegistHistory

        Public Sub New(ByVal rootDir As String, ByVal chainCode As String, ByVal userCode As String)
            ' A relative root is resolved against the current directory, and a trailing separator
            ' is dropped, so C:\R\ becomes C:\R. The DIR_ properties then append \xml\ and the
            ' like without doubling the separator.
            m_root = Path.GetFullPath(rootDir).TrimEnd(Path.DirectorySeparatorChar)
            m_chain = chainCode
            m_user = userCode
            ' This is set first, so any logging from here on, including while settings load and
            ' the database control is built, goes under the root's log folder. Because LOG_DIR is
            ' Shared, this redirects every clsLogger in the process.
            IT2logger.clsLogger.LOG_DIR = Path.Combine(m_root, "log")
            ' The three reads run in this order so that a name in <CHAIN> overrides the same name
            ' in <SYSTEM>, and the user's <USER> overrides both. For example, MAX_QUANT 999 in
            ' SYSTEM and 500 in USER gives 500.
            readSettings(Path.Combine(m_root, "conf", "IT2ShareInfo.xml"), "SYSTEM")
            readSettings(Path.Combine(m_root, "xml", m_chain, CHAIN_INFO_FILE), "CHAIN")
            readSettings(Path.Combine(m_root, "xml", m_chain, CHAIN_INFO_FILE), "USER")
            ' Built after the settings, from the fixed file IT2DBConf.xml under conf and the sql
            ' folder; no setting affects these paths.
            m_dbectl = New IT2DBEngine.clsDBEngineCtl(Path.Combine(m_root, "conf", "IT2DBConf.xml"), Path.Combine(m_root, "sql"))
        End Sub

        Private Sub readSettings(ByVal file As String, ByVal section As String)
            ' A missing file is skipped without error, so its names stay unset and read as empty
            ' text or zero. A file that is not well-formed XML makes XDocument.Load throw out of
            ' the constructor.
            If Not IO.File.Exists(file) Then Return
            ' Every matching direct child of the root is applied in document order, so with two
            ' <CHAIN> sections the second wins for names both define.
            For Each sec As XElement In XDocument.Load(file).Root.Elements(section)
                ' A <USER> section applies only when its USER_CODE text equals the constructor's
                ' user code. A section without USER_CODE gives Nothing, which VB compares as empty
                ' text, so such a section applies only when the user code is empty.
                If section = "USER" AndAlso CStr(sec.Element("USER_CODE")) <> m_user Then Continue For
                For Each e As XElement In sec.Elements()
                    ' Each child element becomes one setting named by its local name, with its
                    ' whole text trimmed; the USER_CODE element itself is stored as well.
                    m_set(e.Name.LocalName) = e.Value.Trim()
                Next
            Next
        End Sub

        ''' <summary>
        ''' Returns the stored text, or empty text for a name that was never read or cached.
        ''' </summary>
        Private Function str(ByVal name As String) As String
            Dim v As String = Nothing
            Return If(m_set.TryGetValue(name, v), v, String.Empty)
        End Function

        Private Function dec(ByVal name As String) As Decimal
            Dim d As Decimal
            ' On failure d stays 0. Under the invariant culture "1,250.5" gives 1250.5, while
            ' "abc", "8%" or a missing name give 0.
            Decimal.TryParse(str(name), NumberStyles.Number, CultureInfo.InvariantCulture, d)
            Return d
        End Function

        Private Function int(ByVal name As String) As Integer
            ' CInt rounds a tie to the even integer, so "2.5" gives 2 and "3.5" gives 4; a value
            ' beyond the Integer range throws OverflowException.
            Return CInt(dec(name))
        End Function

        Public ReadOnly Property CHAIN_CODE() As String
            Get
                ' Comes from the constructor argument, not from settings, so a CHAIN_CODE element
                ' in the XML never changes it.
                Return m_chain
            End Get
        End Property

        Public ReadOnly Property USER_CODE() As String
            Get
                ' Likewise taken from the constructor; the USER_CODE element copied from <USER>
                ' into the settings is not what this returns.
                Return m_user
            End Get
        End Property

        ''' <summary>
        ''' These five are fixed Integer values, not read from any XML. Because CHAIN_CODE is a
        ''' string, comparing it with them needs a conversion, as in CInt(CHAIN_CODE) =
        ''' CHAIN_CODE_22001.
        ''' </summary>
        Public ReadOnly Property CHAIN_CODE_22001() As Integer = 22001
        Public ReadOnly Property CHAIN_CODE_24001() As Integer = 24001
        Public ReadOnly Property CHAIN_CODE_25001() As Integer = 25001
        Public ReadOnly Property CHAIN_CODE_26001() As Integer = 26001
        Public ReadOnly Property CHAIN_CODE_27001() As Integer = 27001

        ' フォルダ（Windows と同じ \ 区切り。Mono は MONO_IOMAP=all で読む）：DIR_XML と DIR_WK は \ で終わる
        Public ReadOnly Property DIR_ROOT() As String
            Get
                Return m_root
            End Get
        End Property

        Public ReadOnly Property DIR_XML() As String
            Get
                ' Ends with a separator, so a file name can be appended directly. DIR_CHAIN_XML
                ' below does not end with one and needs a \ before a file name.
                Return m_root & "\xml\"
            End Get
        End Property

        Public ReadOnly Property DIR_CHAIN_XML() As String
            Get
                ' With root C:\R and chain 22001 this is C:\R\xml\22001, the folder readSettings
                ' uses on Windows. DIR_CHAIN_RPT and DIR_CHAIN_XSD follow the same pattern, with
                ' no trailing separator.
                Return m_root & "\xml\" & m_chain
            End Get
        End Property

        Public ReadOnly Property DIR_CHAIN_RPT() As String
            Get
                Return m_root & "\rpt\" & m_chain
            End Get
        End Property

        Public ReadOnly Property DIR_CHAIN_XSD() As String
            Get
                Return m_root & "\xsd\" & m_chain
            End Get
        End Property

        Public ReadOnly Property DIR_WK() As String
            Get
                ' Like DIR_XML this ends with a separator; DIR_BIN_NEW below does not.
                Return m_root & "\wk\"
            End Get
        End Property

        Public ReadOnly Property DIR_BIN_NEW() As String
            Get
                Return m_root & "\bin"
            End Get
        End Property

        Public ReadOnly Property DBECTL() As IT2DBEngine.clsDBEngineCtl
            Get
                ' Every caller gets the same control instance, built once in the constructor.
                Return m_dbectl
            End Get
        End Property

        ' 履歴は呼び出し側のトランザクションに入らないよう専用エンジン HISTORY で書く
        Public ReadOnly Property HISTORY_DBCTL_OBJECT() As IT2DBctl.clsdbctl
            Get
                Return m_dbectl.getDBctl("HISTORY")
            End Get
        End Property

        Public ReadOnly Property HISTORY_OBJECT() As IT2History.clsRegistHistory
            Get
                ' Built on first use from HISTORY_DBCTL_OBJECT and the constructor's chain and
                ' user codes.
                If m_history Is Nothing Then m_history = New IT2History.clsRegistHistory(HISTORY_DBCTL_OBJECT, m_chain, m_user)
                Return m_history
            End Get
        End Property

        ' 操作履歴（表 ITOPHIS：ランチャーの履歴照会が読む）。level：0 正常 / 9 エラー
        Public Sub setProcHistory(ByVal procName As String, ByVal text As String, Optional ByVal level As Integer = 0)
            ' The eight values follow the INSERT's column order and become @p0..@p7 by index, so a
            ' new column needs its value at the matching position. Left keeps the first 100
            ' characters of the screen name and the first 255 of the text; a 300-character message
            ' keeps 255. Reading USER_NAME here may query ITMTRI on the first call.
            Dim v() As Object = {Now, level, m_chain, CHAIN_NAME, m_user, USER_NAME, Left(procName, 100), Left(text, 255)}
            Dim p As New List(Of MySqlParameter)
            For i As Integer = 0 To v.Length - 1
                ' Any Nothing is sent as empty text rather than as a null parameter value.
                p.Add(New MySqlParameter("@p" & i, If(v(i), String.Empty)))
            Next
            Dim eng As IT2DBEngine.clsBaseEngine = m_dbectl.getEngine("HISTORY")
            If eng.execute("INSERT INTO ITOPHIS (OPH_DATE, OPH_KBN, OPH_SYA_CD, OPH_SYA_NM, OPH_TRI_CD, OPH_TRI_NM, OPH_GAMEN, OPH_NAIYO) " & _
                           "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", p) <> 0 Then
                ' A nonzero result from execute counts as failure: the engine's ERR_MSG goes to
                ' the log and the method returns normally, so the caller is not told the history
                ' row was not written.
                Call (New IT2logger.clsLogger("clsShareInfo")).ERR(eng.ERR_MSG)
            End If
        End Sub

        Public ReadOnly Property CHAIN_BMS_SYSTEM() As Integer
            Get
                ' Each integer setting below is looked up again on every read through int, with no
                ' caching; a missing or non-numeric value reads as 0.
                Return int("CHAIN_BMS_SYSTEM")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_ORIGNL_PRICE() As Integer
            Get
                Return int("CHAIN_CAL_ORIGNL_PRICE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_ORIGNL_PRICE_TEL() As Integer
            Get
                Return int("CHAIN_CAL_ORIGNL_PRICE_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_QUANT() As Integer
            Get
                Return int("CHAIN_CAL_QUANT")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_QUANT_TEL() As Integer
            Get
                Return int("CHAIN_CAL_QUANT_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_QUANT_TOTAL() As Integer
            Get
                Return int("CHAIN_CAL_QUANT_TOTAL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_QUANT_TOTAL_TEL() As Integer
            Get
                Return int("CHAIN_CAL_QUANT_TOTAL_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_SELL_PRICE() As Integer
            Get
                Return int("CHAIN_CAL_SELL_PRICE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_SELL_PRICE_TEL() As Integer
            Get
                Return int("CHAIN_CAL_SELL_PRICE_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_WEIGHT() As Integer
            Get
                Return int("CHAIN_CAL_WEIGHT")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CAL_WEIGHT_TEL() As Integer
            Get
                Return int("CHAIN_CAL_WEIGHT_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_CLAIM_EDI_TYPE() As Integer
            Get
                Return int("CHAIN_CLAIM_EDI_TYPE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_DECIMAL_TAX_CALC() As Integer
            Get
                Return int("CHAIN_DECIMAL_TAX_CALC")
            End Get
        End Property
        Public ReadOnly Property CHAIN_DECIMAL_TAX_CALC_IP() As Integer
            Get
                Return int("CHAIN_DECIMAL_TAX_CALC_IP")
            End Get
        End Property
        Public ReadOnly Property CHAIN_DECIMAL_TAX_CALC_TEL() As Integer
            Get
                Return int("CHAIN_DECIMAL_TAX_CALC_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_DECIMAL_TAXSUM_CALC() As Integer
            Get
                Return int("CHAIN_DECIMAL_TAXSUM_CALC")
            End Get
        End Property
        Public ReadOnly Property CHAIN_DECIMAL_TAXSUM_CALC_TEL() As Integer
            Get
                Return int("CHAIN_DECIMAL_TAXSUM_CALC_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_EXECAL_INVOICE_TAX() As Integer
            Get
                Return int("CHAIN_EXECAL_INVOICE_TAX")
            End Get
        End Property
        Public ReadOnly Property CHAIN_MODE() As Integer
            Get
                ' Compared with ChainMode values such as GARDETEC = 19001; an unset CHAIN_MODE
                ' reads 0 and matches no listed mode.
                Return int("CHAIN_MODE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_OVER_ORDER() As Integer
            Get
                Return int("CHAIN_OVER_ORDER")
            End Get
        End Property
        Public ReadOnly Property CHAIN_OVER_ORDER_NO_MEASURE() As Integer
            Get
                Return int("CHAIN_OVER_ORDER_NO_MEASURE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_OVER_ORDER_NO_MEASURE_TEL() As Integer
            Get
                Return int("CHAIN_OVER_ORDER_NO_MEASURE_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_OVER_ORDER_TEL() As Integer
            Get
                Return int("CHAIN_OVER_ORDER_TEL")
            End Get
        End Property
        Public ReadOnly Property CHAIN_PICKING_USED() As Integer
            Get
                Return int("CHAIN_PICKING_USED")
            End Get
        End Property
        Public ReadOnly Property CHAIN_SEND_TYPE_PACKING() As Integer
            Get
                Return int("CHAIN_SEND_TYPE_PACKING")
            End Get
        End Property
        Public ReadOnly Property CHAIN_SEND_TYPE_SHIPMENT() As Integer
            Get
                Return int("CHAIN_SEND_TYPE_SHIPMENT")
            End Get
        End Property
        Public ReadOnly Property CHAIN_USER_CD_MODE() As Integer
            Get
                Return int("CHAIN_USER_CD_MODE")
            End Get
        End Property
        Public ReadOnly Property CLAIM_CUTOFFTYPE() As Integer
            Get
                Return int("CLAIM_CUTOFFTYPE")
            End Get
        End Property
        Public ReadOnly Property CLAIM_TRN_METHOD() As Integer
            Get
                Return int("CLAIM_TRN_METHOD")
            End Get
        End Property
        Public ReadOnly Property CLAIM_TRN_TYPE() As Integer
            Get
                Return int("CLAIM_TRN_TYPE")
            End Get
        End Property
        Public ReadOnly Property CREDITSALE_MODE() As Integer
            Get
                Return int("CREDITSALE_MODE")
            End Get
        End Property
        Public ReadOnly Property DEFAULT_DETAIL_MAX_COUNT() As Integer
            Get
                ' This is a separate setting with no fallback between the two: when
                ' DETAIL_MAX_COUNT is unset it reads 0, even if DEFAULT_DETAIL_MAX_COUNT is set.
                Return int("DEFAULT_DETAIL_MAX_COUNT")
            End Get
        End Property
        Public ReadOnly Property DETAIL_MAX_COUNT() As Integer
            Get
                Return int("DETAIL_MAX_COUNT")
            End Get
        End Property
        Public ReadOnly Property JXCLIENT_APP() As Integer
            Get
                Return int("JXCLIENT_APP")
            End Get
        End Property
        Public ReadOnly Property PICK_X_ITEM_CODE() As Integer
            Get
                Return int("PICK_X_ITEM_CODE")
            End Get
        End Property
        Public ReadOnly Property SYSTEM_OEM_FLG() As Integer
            Get
                Return int("SYSTEM_OEM_FLG")
            End Get
        End Property
        Public ReadOnly Property TEST_FLG() As Integer
            Get
                Return int("TEST_FLG")
            End Get
        End Property
        Public ReadOnly Property TEST_FLG_SHIP() As Integer
            Get
                Return int("TEST_FLG_SHIP")
            End Get
        End Property
        Public ReadOnly Property USER_SHIP_CONDITION() As Integer
            Get
                Return int("USER_SHIP_CONDITION")
            End Get
        End Property
        Public ReadOnly Property USER_SHIPSEND_USED() As Integer
            Get
                Return int("USER_SHIPSEND_USED")
            End Get
        End Property
        Public ReadOnly Property USER_SHIPTYPE() As Integer
            Get
                Return int("USER_SHIPTYPE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_TAX_RATE() As Decimal
            Get
                ' Decimal settings keep their fraction, so 8.5 stays 8.5; missing or unparsable
                ' text reads 0.
                Return dec("CHAIN_TAX_RATE")
            End Get
        End Property
        Public ReadOnly Property CHAIN_TAX_RATE_TEL() As Decimal
            Get
                Return dec("CHAIN_TAX_RATE_TEL")
            End Get
        End Property
        Public ReadOnly Property MAX_AMOUNT_ORIGNL_PRICE() As Decimal
            Get
                Return dec("MAX_AMOUNT_ORIGNL_PRICE")
            End Get
        End Property
        Public ReadOnly Property MAX_AMOUNT_ORIGNL_PRICE_TOTAL() As Decimal
            Get
                Return dec("MAX_AMOUNT_ORIGNL_PRICE_TOTAL")
            End Get
        End Property
        Public ReadOnly Property MAX_AMOUNT_SELL_PRICE() As Decimal
            Get
                Return dec("MAX_AMOUNT_SELL_PRICE")
            End Get
        End Property
        Public ReadOnly Property MAX_AMOUNT_SELL_PRICE_TOTAL() As Decimal
            Get
                Return dec("MAX_AMOUNT_SELL_PRICE_TOTAL")
            End Get
        End Property
        Public ReadOnly Property MAX_ITEM_TAX() As Decimal
            Get
                Return dec("MAX_ITEM_TAX")
            End Get
        End Property
        Public ReadOnly Property MAX_ORDERUNIT_QUANT_TOTAL() As Decimal
            Get
                Return dec("MAX_ORDERUNIT_QUANT_TOTAL")
            End Get
        End Property
        Public ReadOnly Property MAX_QUANT() As Decimal
            Get
                Return dec("MAX_QUANT")
            End Get
        End Property
        Public ReadOnly Property MAX_QUANT_TOTAL() As Decimal
            Get
                Return dec("MAX_QUANT_TOTAL")
            End Get
        End Property
        Public ReadOnly Property MAX_TAX_TOTAL() As Decimal
            Get
                Return dec("MAX_TAX_TOTAL")
            End Get
        End Property
        Public ReadOnly Property MAX_UNIT_QUANT() As Decimal
            Get
                Return dec("MAX_UNIT_QUANT")
            End Get
        End Property
        Public ReadOnly Property MAX_UNIT_WEIGHT_TOTAL() As Decimal
            Get
                Return dec("MAX_UNIT_WEIGHT_TOTAL")
            End Get
        End Property
        Public ReadOnly Property MAX_WEIGHT() As Decimal
            Get
                Return dec("MAX_WEIGHT")
            End Get
        End Property
        Public ReadOnly Property CHAIN_NAME() As String
            Get
                ' Text settings come back trimmed, and as empty text when unset.
                Return str("CHAIN_NAME")
            End Get
        End Property
        Public ReadOnly Property CHAIN_NAME_KANA() As String
            Get
                Return str("CHAIN_NAME_KANA")
            End Get
        End Property
        Public ReadOnly Property CHAIN_SBDH_ID() As String
            Get
                Return str("CHAIN_SBDH_ID")
            End Get
        End Property
        Public ReadOnly Property CHAIN_SBDH_ID_PUBLISHER() As String
            Get
                Return str("CHAIN_SBDH_ID_PUBLISHER")
            End Get
        End Property
        Public ReadOnly Property CHAIN_SBDH_TYPE_VERSION() As String
            Get
                Return str("CHAIN_SBDH_TYPE_VERSION")
            End Get
        End Property
        Public ReadOnly Property DBCOLUMN_CLAIM_PRICE() As String
            Get
                Return str("DBCOLUMN_CLAIM_PRICE")
            End Get
        End Property
        Public ReadOnly Property DBCOLUMN_TAX_RATE() As String
            Get
                Return str("DBCOLUMN_TAX_RATE")
            End Get
        End Property
        Public ReadOnly Property DBCOLUMN_TAXTYPE_CD() As String
            Get
                Return str("DBCOLUMN_TAXTYPE_CD")
            End Get
        End Property
        Public ReadOnly Property DBCOLUMN_TOTAL_TAX() As String
            Get
                Return str("DBCOLUMN_TOTAL_TAX")
            End Get
        End Property
        Public ReadOnly Property SYSCONF_FILE() As String
            Get
                Return str("SYSCONF_FILE")
            End Get
        End Property
        Public ReadOnly Property TEST_FLG_CLAIM() As String
            Get
                ' Unlike TEST_FLG and TEST_FLG_SHIP, this flag is returned as raw text, so "0" and
                ' "" are different values here.
                Return str("TEST_FLG_CLAIM")
            End Get
        End Property
        Public ReadOnly Property USER_CLAIM_CD() As String
            Get
                ' Read from the settings first; otherwise taken from the SELLER_MASTER row through
                ' claim.
                Return claim("USER_CLAIM_CD", "SM_CLAIM_CD")
            End Get
        End Property
        Public ReadOnly Property USER_CLAIM_GLN() As String
            Get
                Return claim("USER_CLAIM_GLN", "SM_CLAIM_GLN")
            End Get
        End Property
        '設定（<USER>）に無ければ、利用会社マスタメンテが取引先マスタ（SELLER_MASTER）の自社の行（取引先コード SM_USER_CD）に登録した請求取引先コード・GLN・カナ（マスタは使う間に登録・変更されるので、その都度読む）
        Private Function claim(ByVal name As String, ByVal column As String) As String
            ' Presence alone decides: an empty <USER_CLAIM_CD/> element yields empty text and
            ' skips the database lookup.
            If m_set.ContainsKey(name) Then Return str(name)
            Dim ds As DataSet = Nothing, where As New IT2CommonLib.IT2EXHashTable
            where.Add("SM_CHAIN_CD", m_chain) : where.Add("SM_USER_CD", m_user)
            ' AndAlso keeps ds.Tables(0) from being touched when the query reports failure; when
            ' several rows match, only the first is used.
            Dim found As Boolean = m_dbectl.getEngine("MASTER").getDataDataSet(ds, "SELECT_SELLER", where) AndAlso ds.Tables(0).Rows.Count > 0
            ' ToString turns a database NULL in the column into empty text, so a missing row and
            ' an empty column look the same to callers.
            Return If(found, ds.Tables(0).Rows(0)(column).ToString, String.Empty)
        End Function
        Public ReadOnly Property USER_NAME() As String
            Get
                '設定（<USER>）に無ければ、初期設定が取引先マスタ（ランチャーの表 ITMTRI）に登録した取引先名
                If Not m_set.ContainsKey("USER_NAME") Then
                    Dim ds As DataSet = Nothing, where As New IT2CommonLib.IT2EXHashTable
                    where.Add("TRI_SYA_CD", m_chain) : where.Add("TRI_TRI_CD", m_user)
                    ' Queries through the HISTORY engine with explicit SQL; TRI_SYA_CD is matched
                    ' with the chain code and TRI_TRI_CD with the user code.
                    Dim found As Boolean = m_dbectl.getEngine("HISTORY").getDataDataSet(ds, "ITMTRI", "SELECT TRI_TRI_NM FROM ITMTRI", where) AndAlso ds.Tables(0).Rows.Count > 0
                    m_set("USER_NAME") = If(found, CStr(ds.Tables(0).Rows(0)(0)), String.Empty)
                End If
                Return str("USER_NAME")
            End Get
        End Property
        Public ReadOnly Property USER_NAME_KANA() As String
            Get
                ' Goes through claim like the claim code and GLN, so it is not cached and is read
                ' from SELLER_MASTER on every access while absent from settings.
                Return claim("USER_NAME_KANA", "SM_CLAIM_KANA")
            End Get
        End Property
        Public ReadOnly Property USER_SBDH_ID() As String
            Get
                ' Unlike USER_NAME and the claim values, these identifiers have no database
                ' fallback and read as empty text when unset.
                Return str("USER_SBDH_ID")
            End Get
        End Property
        Public ReadOnly Property USER_SBDH_ID_PUBLISHER() As String
            Get
                Return str("USER_SBDH_ID_PUBLISHER")
            End Get
        End Property

    End Class

End Namespace
