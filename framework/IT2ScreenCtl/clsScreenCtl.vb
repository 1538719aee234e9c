'画面定義XML (Info.DIR_CHAIN_XML\DISP_<画面>.xml) を読み、画面部品の表示設定とDB読込・バインドを行う。
'形式 (属性は省略可。真偽は TRUE/FALSE、TYPE は 0=文字 1=数値(Decimal。空は0) 2=整数(Integer。日付 yyyyMMdd も)):
' <SCREEN>
'   <TITLE>画面タイトル</TITLE>
'   <OBJECT NAME="lblCode" [KEY="ラジオ名等"] TEXT="見出し" VISIBLE= ENABLED= READONLY= MUST= JPNAME="必須メッセージ名" MAXLENGTH= TEXTMODE="入力種別(2=日付)" SPLITMODE="1=コード:名称 (コンボ。コードだけ打って抜けるとその項目を選ぶ)" />
'   <PROPERTY OBJECT="論理名" NAME="DB列名" VALUE="値" [KEY="組"] />      … getObjectPropertyAry (第3引数は NAME か KEY に当たる)
'   <EXTRA KEY="TABLE_NAME" VALUE="RECEIVER_MASTER" />                      … getExtraValue
'   <SINGLE NAME="GRP1" ENGINE="MASTER" SQLID="SELECT_STORE" TABLE="RECEIVER_MASTER" [CHAIN="TRUE"] [USER="TRUE"]>   … 単一(クエリ)グループ。CHAIN/USER: 読込にチェーン/ユーザコードの条件を付ける
'     <BIND OBJECT="cmbStoreCd" COLUMN="RM_DELV_CD" TYPE="0" [KEY="TRUE"] [TEXT="名称列"] />  … KEY: setSingleBindDBWhere のキー列、TEXT: コンボ項目を「値:名称」にする列
'   </SINGLE>
'   <GROUP NAME="grpList" ENGINE= SQLID= TABLE=>                            … GroupBox 単位。OBJECT は部品名か行番号を除いた接頭辞(txtColA → txtColA1..)
'     <BIND OBJECT="txtColA" COLUMN="OL_TRADE_NUMBER" TYPE="0" />
'   </GROUP>
'   <GRID NAME="MrTmpl_List2" ENGINE= SQLID= TABLE= VIEWS="1" [KEY="行キー列"]>              … MultiRow。列NOは表示DataTableの "Column"&NO
'     <COLUMN NO="2" NAME="RM_DELV_CD" TYPE="0" [VIEW="0"] [READONLY] [MUST] [JPNAME] [INPUT="0,1"] [CODELIST]
'             [COMBO_LINK COMBO_CD COMBO_NAME COMBO_KANA COMBO_GLN COMBO_FILE]
'             [WIDTH="90"] [BUTTON="明細"] [CELL="Txt|Cbo|Btn|Chk"] [VISIBLE="FALSE"] />                  … WIDTH/BUTTON: テンプレートの無い一覧の列幅・ボタン列、VISIBLE: テンプレートの列を見出しごと隠す
'   </GRID>
'   <COMBO OBJECT="cmbTypeCd" [KEY=] [ENGINE= SQLID= VALUE= TEXT= TABLE= CHAIN= USER=] [SPLIT=":"]><ITEM VALUE="0" TEXT="店舗" /></COMBO>
'   <CODELIST NAME="STATUS_CODE_LIST"><CODE VALUE="0" NAME="未送信" /></CODELIST>
' </SCREEN>
Imports System.IO

Namespace IT2ScreenCtl

    ''' <summary>
    ''' Use initScreen first, since every lookup goes through root. Register a group with
    ''' setGroupBoxAllObjectProperty before binding or hiding its rows. Then load with the
    ''' set*DBData methods, which cache per block, before reading rows or binding.
    ''' </summary>
    Public Class clsScreenCtl

        Private dbeCtl As IT2DBEngine.clsDBEngineCtl
        Private chainCode As String
        ''' <summary>
        ''' Kept as Object and stored in the WHERE table as is.
        ''' </summary>
        Private userCode As Object
        Private xmlPath As String = String.Empty
        Private root As XElement
        Private oemDir As String = String.Empty
        ''' <summary>
        ''' The latest DataSet per block name, case-insensitive. query fills it, set*DBDataSet
        ''' replaces it, and initScreen empties it.
        ''' </summary>
        Private blockData As New Dictionary(Of String, DataSet)(StringComparer.OrdinalIgnoreCase)
        Private comboGroups As New Dictionary(Of String, List(Of IT2CommonLib.IT2EXCcmbBox))(StringComparer.OrdinalIgnoreCase)
        ''' <summary>
        ''' Group name to control name to control, including controls nested inside panels,
        ''' flattened into one level.
        ''' </summary>
        Private groupCtls As New Dictionary(Of String, Dictionary(Of String, Control))(StringComparer.OrdinalIgnoreCase)
        Private gridViews As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)   '一覧ごとに setMultiRow で出した表示ID (必須チェックはその表示の列)
        ''' <summary>
        ''' Lets setGroupBoxAllObjectProperty tell a first call from a repeat for the same group.
        ''' </summary>
        Private groupsSet As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)   'setGroupBoxAllObjectProperty を済ませたグループ
        Private firstReadOnly As New Dictionary(Of Control, Boolean)                      'その入力欄の、初めの呼出しの時の読取専用

        Public Sub New()
        End Sub

        Public Sub New(ByVal dbe As IT2DBEngine.clsDBEngineCtl, ByVal chainCd As String, ByVal userCd As Object)
            dbeCtl = dbe : chainCode = chainCd : userCode = userCd
        End Sub

#Region "XML"
        Public Sub initScreen(ByVal path As String)
            If Not File.Exists(path) Then Throw New FileNotFoundException("画面定義ファイルが存在しません", path)
            xmlPath = path
            root = XDocument.Load(path).Root
            ' Dropping the cached data forces a fresh read after another definition is loaded.
            blockData.Clear()
        End Sub

        Private Function A(ByVal e As XElement, ByVal name As String) As String
            ' Returns "" rather than Nothing for a missing element or attribute, so callers can
            ' compare with "" and call ToUpper safely.
            If e Is Nothing OrElse e.Attribute(name) Is Nothing Then Return String.Empty
            Return e.Attribute(name).Value
        End Function

        Private Function isTrue(ByVal v As String) As Boolean
            ' Case-insensitive "TRUE", or "1". Anything else, including "", is False.
            Return v.ToUpper = "TRUE" OrElse v = "1"
        End Function

        Private Function els(ByVal tag As String) As IEnumerable(Of XElement)
            If root Is Nothing Then Throw New Exception("画面定義が読み込まれていません")
            Return root.Elements(tag)
        End Function

        Private Function block(ByVal name As String, Optional ByVal tags As String = "SINGLE,GROUP,GRID") As XElement
            ' Tags are searched in the given order, so when the same name is used under two tags,
            ' the tag listed first wins.
            For Each t As String In tags.Split(","c)
                For Each e As XElement In els(t)
                    If String.Compare(A(e, "NAME"), name, True) = 0 Then Return e
                Next
            Next
            ' Throws rather than returning Nothing, so callers never check for a missing block.
            Throw New Exception("画面定義にグループ[" & name & "]がありません (" & xmlPath & ")")
        End Function

        Private Function findBind(ByVal tag As String, ByVal objName As String) As XElement
            If objName Is Nothing Then Return Nothing
            ' Trailing digits are stripped to get the row prefix. For example, "txtColA12" becomes
            ' "txtColA".
            Dim bare As String = objName.TrimEnd("0123456789".ToCharArray)
            Dim hit As XElement = Nothing
            For Each g As XElement In els(tag)
                For Each b As XElement In g.Elements("BIND")
                    Dim o As String = A(b, "OBJECT")
                    ' An exact OBJECT match returns at once, even when a prefix match was seen
                    ' earlier.
                    If String.Compare(o, objName, True) = 0 Then Return b
                    ' Only the first prefix match is kept, and the scan goes on in case an exact
                    ' match appears later.
                    If hit Is Nothing AndAlso bare.Length > 0 AndAlso String.Compare(o, bare, True) = 0 Then hit = b
                Next
            Next
            Return hit
        End Function

        Private Function gridCol(ByVal grid As String, ByVal colNo As Integer, ByVal view As String) As XElement
            For Each c As XElement In block(grid, "GRID").Elements("COLUMN")
                ' NO is compared as text, so NO="02" is not found for column 2.
                If A(c, "NO") = colNo.ToString AndAlso viewOk(c, view) Then Return c
            Next
            Return Nothing
        End Function

        Private Function viewOk(ByVal c As XElement, ByVal view As String) As Boolean
            Dim v As String = A(c, "VIEW")
            ' A column without VIEW appears in every view, and an empty or Nothing view accepts
            ' every column. Otherwise VIEW is a comma list. For example, VIEW="0,2" matches views
            ' "0" and "2".
            Return v = "" OrElse view Is Nothing OrElse view = "" OrElse Array.IndexOf(v.Split(","c), view) >= 0
        End Function

        Private Function gridCols(ByVal grid As String, ByVal view As String) As List(Of XElement)
            Return block(grid, "GRID").Elements("COLUMN").Where(Function(c) viewOk(c, view)).ToList
        End Function

        Public Function getMyTitle() As String
            Dim t As XElement = els("TITLE").FirstOrDefault
            Return If(t Is Nothing, String.Empty, t.Value)
        End Function

        Public Function getExtraValue(ByVal key As String) As String
            For Each e As XElement In els("EXTRA")
                ' The VALUE attribute wins over the element text. Keys are compared
                ' case-sensitively, and the first match wins.
                If A(e, "KEY") = key Then Return If(e.Attribute("VALUE") Is Nothing, e.Value, A(e, "VALUE"))
            Next
            Throw New Exception("画面定義に追加情報[" & key & "]がありません (" & xmlPath & ")")
        End Function

        Public Function getExtraValueNonErr(ByVal key As String) As String
            Try
                ' Any failure, including a definition that is not loaded, becomes "".
                Return getExtraValue(key)
            Catch ex As Exception
                Return String.Empty
            End Try
        End Function

        Public Function getCodeListData(ByVal listName As String, ByVal code As String, ByVal mode As Integer, ByVal errFlg As Boolean) As String
            For Each l As XElement In els("CODELIST")
                ' List names and codes are compared case-sensitively. When several lists share a
                ' name, they are all searched in order.
                If A(l, "NAME") <> listName Then Continue For
                For Each c As XElement In l.Elements("CODE")
                    If A(c, "VALUE") = code Then
                        'mode 1: 名称 / それ以外: コード:名称
                        Return If(mode = 1, A(c, "NAME"), A(c, "VALUE") & ":" & A(c, "NAME"))
                    End If
                Next
            Next
            ' With errFlg off, an unknown code gives "", and setGirdDataBind shows that in place
            ' of the code.
            If errFlg Then Throw New Exception("コードリスト[" & listName & "]にコード[" & code & "]がありません")
            Return String.Empty
        End Function
#End Region

#Region "部品の表示設定"
        Private Function objDef(ByVal name As String, Optional ByVal key As String = Nothing) As XElement
            For Each e As XElement In els("OBJECT")
                ' A definition without KEY matches any key, and a Nothing key accepts any
                ' definition. The first OBJECT in document order wins.
                If String.Compare(A(e, "NAME"), name, True) = 0 AndAlso (key Is Nothing OrElse A(e, "KEY") = key OrElse A(e, "KEY") = "") Then Return e
            Next
            Return Nothing
        End Function

        Private Sub applyProps(ByVal ctl As Object, ByVal d As XElement)
            ' Late-bound calls: only attributes present in the definition change the control, so
            ' absent ones keep their designer values.
            If d Is Nothing OrElse ctl Is Nothing Then Exit Sub
            If d.Attribute("TEXT") IsNot Nothing Then ctl.Text = A(d, "TEXT")
            If d.Attribute("VISIBLE") IsNot Nothing Then ctl.Visible = isTrue(A(d, "VISIBLE"))
            If d.Attribute("ENABLED") IsNot Nothing Then ctl.Enabled = isTrue(A(d, "ENABLED"))
            If d.Attribute("READONLY") IsNot Nothing AndAlso TypeOf ctl Is TextBoxBase Then ctl.ReadOnly = isTrue(A(d, "READONLY"))
            ' CInt throws on a MAXLENGTH that is not numeric.
            If d.Attribute("MAXLENGTH") IsNot Nothing AndAlso (TypeOf ctl Is TextBoxBase OrElse TypeOf ctl Is ComboBox) Then ctl.MaxLength = CInt(A(d, "MAXLENGTH"))
            If TypeOf ctl Is IT2CommonLib.IT2EXCtextBox OrElse TypeOf ctl Is IT2CommonLib.IT2EXCcmbBox Then
                If d.Attribute("MUST") IsNot Nothing Then ctl.MustBe = isTrue(A(d, "MUST"))
                If d.Attribute("JPNAME") IsNot Nothing Then ctl.ObjectJpName = A(d, "JPNAME")
                If d.Attribute("TEXTMODE") IsNot Nothing Then ctl.TextMode = CInt(A(d, "TEXTMODE"))
                If d.Attribute("SPLITMODE") IsNot Nothing AndAlso TypeOf ctl Is IT2CommonLib.IT2EXCcmbBox Then ctl.SplitMode = CInt(A(d, "SPLITMODE"))
            End If
        End Sub

        ''' (部品) / (部品名, 部品) / (部品名, キー, 部品)
        Public Sub setSimpleObjectProperty(ByVal p1 As Object, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing)
            ' Three call shapes, told apart by type: a third argument means (name, key, control),
            ' and a non-String second argument means (name, control). Otherwise the first argument
            ' is the control itself, with an optional key.
            If p3 IsNot Nothing Then
                applyProps(p3, objDef(CStr(p1), CStr(p2)))
            ElseIf p2 IsNot Nothing AndAlso Not TypeOf p2 Is String Then
                applyProps(p2, objDef(CStr(p1)))
            ElseIf TypeOf p1 Is Control Then
                applyProps(p1, objDef(CType(p1, Control).Name, If(p2 Is Nothing, Nothing, CStr(p2))))
            End If
        End Sub

        Private Sub registCtl(ByVal grp As String, ByVal c As Control)
            If Not groupCtls.ContainsKey(grp) Then groupCtls(grp) = New Dictionary(Of String, Control)(StringComparer.OrdinalIgnoreCase)
            ' A later control with the same name replaces the earlier one in the group.
            groupCtls(grp)(c.Name) = c
            ' Recursion registers controls inside panels under the same group, so getGroupObject
            ' finds them.
            For Each cc As Control In c.Controls
                registCtl(grp, cc)
            Next
        End Sub

        ''' グループ枠とその中の全部品に表示設定を行い、グループの部品として覚える
        ''' 同じグループへの2度目からの呼出しは画面が掛けたロック (入力欄の読取専用、コンボを隠して出したテキスト) を解く:
        ''' 入力欄は初めの呼出しの時の読取専用に、定義が VISIBLE を書かない部品は既定の表示に戻してから定義を当てる
        Public Sub setGroupBoxAllObjectProperty(ByVal grp As GroupBox, Optional ByVal flg As Boolean = True)
            ' HashSet.Add returns False when the group was already set up, which marks this call
            ' as a repeat.
            Dim again As Boolean = Not groupsSet.Add(grp.Name)
            applyProps(grp, objDef(grp.Name))
            For Each c As Control In grp.Controls
                registCtl(grp.Name, c)
                Dim d As XElement = objDef(c.Name)
                ' The read-only state is captured only once per control, so later calls restore
                ' the designer's state and not a lock set by the screen.
                If TypeOf c Is TextBoxBase AndAlso Not firstReadOnly.ContainsKey(c) Then firstReadOnly(c) = CType(c, TextBoxBase).ReadOnly
                If again AndAlso TypeOf c Is TextBoxBase Then CType(c, TextBoxBase).ReadOnly = firstReadOnly(c)
                ' Shows again a control hidden by the screen, but only when the definition leaves
                ' VISIBLE unset.
                If again AndAlso d IsNot Nothing AndAlso d.Attribute("VISIBLE") Is Nothing Then c.Visible = True
                applyProps(c, d)
                '画面定義が列 (txtColH) ごと隠す部品は、どの行も隠す (setGroupObjectVisibleFlase と同じ)
                Dim col As String = c.Name.TrimEnd("0123456789".ToCharArray)
                ' A row control such as txtColH3 is hidden when its prefix txtColH is defined with
                ' VISIBLE="FALSE".
                If col <> c.Name AndAlso A(objDef(col), "VISIBLE").ToUpper = "FALSE" Then c.Visible = False
            Next
        End Sub

        Public Sub setCollectionInGroupBox(ByRef col As Microsoft.VisualBasic.Collection, ByVal grp As GroupBox)
            ' ByRef lets a caller pass Nothing and receive a new collection.
            If col Is Nothing Then col = New Microsoft.VisualBasic.Collection
            For Each c As Control In grp.Controls
                registCtl(grp.Name, c)
                ' Only direct children with a SINGLE or GROUP binding (exact or by row prefix) are
                ' collected. Nested children are registered but not added.
                If findBind("SINGLE", c.Name) IsNot Nothing OrElse findBind("GROUP", c.Name) IsNot Nothing Then
                    ' Collection.Add throws on a duplicate key, so names already present are
                    ' skipped.
                    If Not col.Contains(c.Name) Then col.Add(c, c.Name)
                End If
            Next
        End Sub

        Public Function getGroupObject(ByVal grp As String, ByVal name As String) As Object
            ' Returns Nothing for a group never registered or a control not in it.
            If groupCtls.ContainsKey(grp) AndAlso groupCtls(grp).ContainsKey(name) Then Return groupCtls(grp)(name)
            Return Nothing
        End Function

        Public Sub getObjectPropertyAry(ByRef rows() As DataRow, ByVal objName As String, Optional ByVal propName As String = "")
            Dim dt As New DataTable
            dt.Columns.Add("OBJECT") : dt.Columns.Add("NAME") : dt.Columns.Add("VALUE")
            For Each e As XElement In els("PROPERTY")
                ' propName may match either NAME or KEY, and an empty propName returns every
                ' PROPERTY of the object.
                If A(e, "OBJECT") = objName AndAlso (String.IsNullOrEmpty(propName) OrElse A(e, "NAME") = propName OrElse A(e, "KEY") = propName) Then
                    ' Every value is stored as a string, as in the XML.
                    dt.Rows.Add(A(e, "OBJECT"), A(e, "NAME"), If(e.Attribute("VALUE") Is Nothing, e.Value, A(e, "VALUE")))
                End If
            Next
            rows = dt.Select()
        End Sub

        Public Function getObjectPropertyName(ByVal dr As DataRow) As String
            Return CStr(dr("NAME"))
        End Function

        Public Function getObjectPropertyValue(ByVal dr As DataRow) As String
            Return CStr(dr("VALUE"))
        End Function

        Public Sub initInputMustBe(ByVal ctls As Control.ControlCollection)
            For Each c As Control In ctls
                ' Re-applies MUST, JPNAME and the other definition values, recursing into every
                ' container, GroupBoxes included.
                If TypeOf c Is IT2CommonLib.IT2EXCtextBox OrElse TypeOf c Is IT2CommonLib.IT2EXCcmbBox Then applyProps(c, objDef(c.Name))
                If c.Controls.Count > 0 Then initInputMustBe(c.Controls)
            Next
        End Sub

        ''' 部品群の必須未入力メッセージの一覧（パネルの中は調べ、グループ枠の中は呼出し元が枠ごとに調べる）
        Public Function checkInputMustBe(ByVal ctls As Control.ControlCollection) As ArrayList
            Dim msg As New ArrayList
            For Each c As Control In ctls
                If TypeOf c Is IT2CommonLib.IT2EXCtextBox OrElse TypeOf c Is IT2CommonLib.IT2EXCcmbBox Then
                    Dim m As String = mustMsg(c)
                    If m IsNot Nothing Then msg.Add(m)
                ElseIf c.Controls.Count > 0 AndAlso Not TypeOf c Is GroupBox Then
                    msg.AddRange(checkInputMustBe(c.Controls))
                End If
            Next
            Return msg
        End Function

        ''' 1部品の必須未入力メッセージ (入力済みなら Nothing)
        Public Function checkInputMustBe(ByVal txt As IT2CommonLib.IT2EXCtextBox) As String
            Return mustMsg(txt)
        End Function

        Private Function mustMsg(ByVal c As Object) As String
            ' Late-bound: a field counts as missing only if it is visible, enabled, marked MustBe,
            ' and blank after trimming.
            If c.Visible AndAlso c.Enabled AndAlso c.MustBe AndAlso CStr(c.Text).Trim = "" Then
                ' Uses the control name when no Japanese name is set.
                Return If(CStr(c.ObjectJpName) = "", CStr(c.Name), CStr(c.ObjectJpName)) & "は必須入力です"
            End If
            Return Nothing
        End Function

        Public Function checkInputMultiRowMustBe(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow, ByVal gridName As String) As ArrayList
            Dim msg As New ArrayList
            ' Uses the view last passed to setMultiRow for this grid, or all columns if
            ' setMultiRow was never called for it.
            For Each c As XElement In gridCols(gridName, If(gridViews.ContainsKey(gridName), gridViews(gridName), Nothing))
                If Not isTrue(A(c, "MUST")) Then Continue For
                For r As Integer = 0 To grid.RowCount - 1
                    '列 NO を表示している (DataField が Column&NO の見えている) セルの値
                    Dim cell As GrapeCity.Win.MultiRow.Cell = grid.Rows(r).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).FirstOrDefault(Function(x) x.Visible AndAlso x.DataField = "Column" & A(c, "NO"))
                    If cell Is Nothing Then Continue For
                    Dim v As Object = cell.Value
                    If v Is Nothing OrElse IsDBNull(v) OrElse CStr(v).Trim = "" Then
                        ' Row numbers in the message are 1-based.
                        msg.Add((r + 1).ToString & "行目 " & If(A(c, "JPNAME") = "", A(c, "NAME"), A(c, "JPNAME")) & "は必須入力です")
                    End If
                Next
            Next
            Return msg
        End Function

        Public Sub initOEM(ByVal dir As String)
            oemDir = dir
        End Sub

        ''' OEM 用アイコン・背景 (wk\OEM.ico, wk\OEM_BACK.png) を設定する
        Public Sub setOEMProperty(ByRef icn As Icon, ByRef img As Image, Optional ByVal pnl1 As Panel = Nothing, Optional ByVal pnl2 As Panel = Nothing)
            Dim dir As String = oemDir
            ' Without initOEM, the folder is wk two levels above the definition file's folder.
            If dir = "" AndAlso xmlPath <> "" Then dir = Path.Combine(Path.GetDirectoryName(xmlPath), "..\..\wk\")
            ' A missing file leaves the ByRef icon untouched.
            If File.Exists(Path.Combine(dir, "OEM.ico")) Then icn = New Icon(Path.Combine(dir, "OEM.ico"))
            If File.Exists(Path.Combine(dir, "OEM_BACK.png")) Then
                ' The same image is shared by both panels. Image.FromFile keeps the file open
                ' while the image lives.
                img = Image.FromFile(Path.Combine(dir, "OEM_BACK.png"))
                For Each p As Panel In New Panel() {pnl1, pnl2}
                    If p IsNot Nothing Then p.BackgroundImage = img
                Next
            End If
        End Sub

        Public Sub setOEMPropertyS(ByRef icn As Icon, ByRef img As Image, ByVal pnl1 As Panel, Optional ByVal pnl2 As Panel = Nothing)
            setOEMProperty(icn, img, pnl1, pnl2)
        End Sub
#End Region

#Region "バインド情報"
        Public Function getSingleBindDBColumnName(ByVal objName As String) As String
            Dim b As XElement = findBind("SINGLE", objName)
            ' Unlike getSingleBindDBColumnType, a missing binding throws here.
            If b Is Nothing Then Throw New Exception("画面定義に部品[" & objName & "]のバインドがありません (" & xmlPath & ")")
            Return A(b, "COLUMN")
        End Function

        Public Function getSingleBindDBColumnType(ByVal objName As String) As Integer
            Dim b As XElement = findBind("SINGLE", objName)
            ' A missing binding or TYPE means type 0 (text). CInt throws on a TYPE that is not
            ' numeric.
            Return If(b Is Nothing OrElse A(b, "TYPE") = "", 0, CInt(A(b, "TYPE")))
        End Function

        Public Function getGroupBindDBColumnName(ByVal objName As String, Optional ByVal grp As String = Nothing) As String
            ' grp を渡すとそのグループのバインドだけを見る（同じ部品が検索条件と明細の両方にバインドされているとき）
            Dim b As XElement = If(grp Is Nothing, findBind("GROUP", objName), block(grp, "GROUP").Elements("BIND").FirstOrDefault(Function(x) String.Compare(A(x, "OBJECT"), objName, True) = 0))
            If b Is Nothing Then Throw New Exception("画面定義に部品[" & objName & "]のバインドがありません (" & xmlPath & ")")
            Return A(b, "COLUMN")
        End Function

        ''' 戻り値は型コード (Integer に入れる呼び出し元と Type 型変数に入れる呼び出し元があるので Object)
        Public Function getGroupBindDBColumnType(ByVal objName As String) As Object
            Dim b As XElement = findBind("GROUP", objName)
            ' Returns 0 when there is no binding, so callers always get a code.
            Return If(b Is Nothing OrElse A(b, "TYPE") = "", 0, CInt(A(b, "TYPE")))
        End Function

        Public Function getMainDBEngineName_S(ByVal name As String) As String
            ' Searches SINGLE first, whereas getMainDBEngineName_G searches GROUP first. The two
            ' differ only when a name is used under more than one tag.
            Return A(block(name, "SINGLE,GROUP,GRID"), "ENGINE")
        End Function

        Public Function getMainDBEngineName_G(ByVal name As String) As String
            Return A(block(name, "GROUP,GRID,SINGLE"), "ENGINE")
        End Function

        ''' 列NOの情報 (1:DB列名 2:型 3:項目名 4:読取専用)
        Public Function getDBColInfoFromColNo(ByVal grid As String, ByVal colNo As Integer, ByVal kind As Integer, Optional ByVal view As Object = "") As String
            ' view "" means no view filter, so the first column with that NO is used.
            Dim c As XElement = gridCol(grid, colNo, CStr(view))
            If c Is Nothing Then Return String.Empty
            Select Case kind
                Case 1 : Return A(c, "NAME")
                ' An empty TYPE is reported as "0".
                Case 2 : Return If(A(c, "TYPE") = "", "0", A(c, "TYPE"))
                Case 3 : Return A(c, "JPNAME")
                ' Any kind other than 1, 2 or 3 returns READONLY.
                Case Else : Return A(c, "READONLY")
            End Select
        End Function

        Public Function getGridDBColNoFromBindColName(ByVal grid As String, ByVal colName As String, Optional ByVal view As Object = "") As Integer
            For Each c As XElement In gridCols(grid, CStr(view))
                ' Column names are case-insensitive, and the first match in the view wins.
                If String.Compare(A(c, "NAME"), colName, True) = 0 Then Return CInt(A(c, "NO"))
            Next
            Return 0   '無い列は 0 (呼び出し元は 0 を「欄なし」とみる)
        End Function

        Private Function comboAttr(ByVal grid As String, ByVal colName As String, ByVal view As String, ByVal attr As String) As String
            For Each c As XElement In gridCols(grid, view)
                ' Returns the attribute of the first column with that name in the view, or "" when
                ' there is none.
                If String.Compare(A(c, "NAME"), colName, True) = 0 Then Return A(c, attr)
            Next
            Return String.Empty
        End Function

        Public Function getGridComboLinkColumn(ByVal grid As String, ByVal colName As String, ByVal view As String) As String
            Return comboAttr(grid, colName, view, "COMBO_LINK")
        End Function
        Public Function getGridComboDBCDColumn(ByVal grid As String, ByVal colName As String, ByVal view As String) As String
            Return comboAttr(grid, colName, view, "COMBO_CD")
        End Function
        Public Function getGridComboDBNAMEColumn(ByVal grid As String, ByVal colName As String, ByVal view As String) As String
            Return comboAttr(grid, colName, view, "COMBO_NAME")
        End Function
        Public Function getGridComboDBKANAColumn(ByVal grid As String, ByVal colName As String, ByVal view As String) As String
            Return comboAttr(grid, colName, view, "COMBO_KANA")
        End Function
        Public Function getGridComboDBGLNColumn(ByVal grid As String, ByVal colName As String, ByVal view As String) As String
            Return comboAttr(grid, colName, view, "COMBO_GLN")
        End Function

        Public Function getGridMaxPage(ByVal grid As String) As Integer
            Dim v As String = A(block(grid, "GRID"), "VIEWS")
            ' One view when VIEWS is absent. CInt throws if it is not numeric.
            Return If(v = "", 1, CInt(v))
        End Function

        ''' INPUT 属性 (入力可能な表示ID一覧) に useID があるか
        Public Function getGridInputUse(ByVal grid As Object, ByVal colNo As Integer, ByVal useID As Integer) As Boolean
            ' The column is looked up without a view filter, so the first COLUMN with that NO
            ' decides.
            Dim c As XElement = gridCol(CStr(grid), colNo, Nothing)
            If c Is Nothing Then Return False
            Dim v As String = A(c, "INPUT")
            ' An empty INPUT allows every view. Otherwise the number must be in the comma list.
            Return v = "" OrElse Array.IndexOf(v.Split(","c), useID.ToString) >= 0
        End Function

        Public Function getNotReadOnlyCellColNo(ByVal grid As String, ByVal view As String) As ArrayList
            Dim r As New ArrayList
            For Each c As XElement In gridCols(grid, view)
                ' Columns without READONLY count as editable.
                If Not isTrue(A(c, "READONLY")) Then r.Add(CInt(A(c, "NO")))
            Next
            Return r
        End Function
#End Region

#Region "WHERE ハッシュ"
        Private Function engine(ByVal name As String) As IT2DBEngine.clsBaseEngine
            Dim e As IT2DBEngine.clsBaseEngine = dbeCtl.getEngine(name)
            ' A missing engine throws. A stopped engine is started before it is returned.
            If e Is Nothing Then Throw New Exception("DBエンジン[" & name & "]がありません")
            If Not e.engineStatus() Then e.engineStart(True)
            Return e
        End Function

        Private Sub addHash(ByVal hash As IT2CommonLib.IT2EXHashTable, ByVal key As String, ByVal value As Object, Optional ByVal op As String = "")
            ' Replaces the key, so the last value set for a column wins.
            If hash.ContainsKey(key) Then hash.Remove(key)
            ' A Nothing operator is stored as "", which filter reads as "=".
            hash.Add(key, value, If(op, ""))
        End Sub

        Public Sub setDBWhereHashChainCode(ByVal table As String, ByVal hash As IT2CommonLib.IT2EXHashTable)
            ' The engine that serves the table supplies the chain code column name.
            addHash(hash, engineForTable(table).getChainCodeDBColumn(table), chainCode)
        End Sub

        Public Sub setDBWhereHashUserCode(ByVal table As String, ByVal hash As IT2CommonLib.IT2EXHashTable)
            addHash(hash, engineForTable(table).getUserCodeDBColumn(table), userCode)
        End Sub

        Private Function engineForTable(ByVal table As String) As IT2DBEngine.clsBaseEngine
            If root IsNot Nothing Then
                For Each t As String In New String() {"SINGLE", "GROUP", "GRID"}
                    For Each e As XElement In els(t)
                        ' The first block naming this table with an ENGINE decides.
                        If String.Compare(A(e, "TABLE"), table, True) = 0 AndAlso A(e, "ENGINE") <> "" Then Return engine(A(e, "ENGINE"))
                    Next
                Next
                ' Falls back to the first block with any ENGINE, then to "MASTER", which is also
                ' used before a definition is loaded.
                Dim first As XElement = els("SINGLE").Concat(els("GROUP")).Concat(els("GRID")).FirstOrDefault(Function(e) A(e, "ENGINE") <> "")
                If first IsNot Nothing Then Return engine(A(first, "ENGINE"))
            End If
            Return engine("MASTER")
        End Function

        ''' 画面共通の条件 (チェーンコード・ユーザコード) を主テーブルについて付ける
        Public Sub setDispCommonWhere(ByVal hash As IT2CommonLib.IT2EXHashTable, Optional ByVal table As String = "")
            ' The table is the TABLE_NAME extra, otherwise the first block with a TABLE.
            If table = "" Then table = getExtraValueNonErr("TABLE_NAME")
            If table = "" Then
                Dim b As XElement = els("SINGLE").Concat(els("GROUP")).Concat(els("GRID")).FirstOrDefault(Function(e) A(e, "TABLE") <> "")
                If b IsNot Nothing Then table = A(b, "TABLE")
            End If
            setDBWhereHashChainCode(table, hash)
            setDBWhereHashUserCode(table, hash)
        End Sub

        ''' mode は値の種類 (0:文字 2:日付 …、SQL文作成側で使う)。op は比較演算子 (空は一致)
        Public Sub setDBWhereHash(ByVal col As String, ByVal mode As Integer, ByVal value As String, ByVal hash As IT2CommonLib.IT2EXHashTable, Optional ByVal op As String = "")
            ' mode is not used here and is not stored in the hash.
            addHash(hash, col, value, op)
        End Sub

        Private Function bindCol(ByVal name As String) As String
            Dim b As XElement = findBind("SINGLE", name)
            ' A SINGLE binding wins over a GROUP one for the same control.
            If b Is Nothing Then b = findBind("GROUP", name)
            If b Is Nothing Then Throw New Exception("画面定義に部品[" & name & "]のバインドがありません (" & xmlPath & ")")
            Return A(b, "COLUMN")
        End Function

        ' キー (帳票種別など) の部品の列: キーと同名の SINGLE/GROUP の BIND、無ければ部品のバインド、それも無ければキーを列名とする
        Private Function bindCol(ByVal name As String, ByVal key As String) As String
            Dim g As XElement = els("SINGLE").Concat(els("GROUP")).FirstOrDefault(Function(e) String.Compare(A(e, "NAME"), key, True) = 0)
            Dim b As XElement = If(g Is Nothing, Nothing, g.Elements("BIND").FirstOrDefault(Function(e) String.Compare(A(e, "OBJECT"), name, True) = 0))
            If b Is Nothing Then b = If(findBind("SINGLE", name), findBind("GROUP", name))
            ' For example, key "REPORT" with a SINGLE named REPORT binding this control uses that
            ' column. Otherwise the control's own binding is used, and with neither, the column is
            ' "REPORT".
            Return If(b Is Nothing, key, A(b, "COLUMN"))
        End Function

        ''' 項目が「値:名称」のコンボは値の部分。日時の項目 (受信日 "yyyy/MM/dd HH:mm:ss") は区切り文字を含んでも表示のまま
        Private Function comboValue(ByVal cbo As IT2CommonLib.IT2EXCcmbBox) As String
            ' Date-time text is returned whole, so the colons in the time are not split away as a
            ' separator.
            If Date.TryParseExact(cbo.Text, "yyyy/M/d H:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing) Then Return cbo.Text
            Dim s As String = CStr(cbo.getSplitStringBf())
            ' Falls back to the displayed text when the combo has no split value part.
            Return If(s Is Nothing OrElse s = "", cbo.Text, s)
        End Function

        ''' (cbo, hash[, op]) 値が空なら条件にしない / (cbo, 列名, hash[, op])
        Public Sub setDBWhereHashWithComboBox(ByVal cbo As IT2CommonLib.IT2EXCcmbBox, ByVal p2 As Object, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As String = "")
            Dim col As String, hash As IT2CommonLib.IT2EXHashTable, op As String
            ' A String second argument means (combo, key, hash, op). Otherwise it is (combo, hash,
            ' op).
            If TypeOf p2 Is String Then
                col = bindCol(cbo.Name, CStr(p2)) : hash = CType(p3, IT2CommonLib.IT2EXHashTable) : op = p4
            Else
                col = bindCol(cbo.Name) : hash = CType(p2, IT2CommonLib.IT2EXHashTable) : op = If(p3 Is Nothing, "", CStr(p3))
            End If
            Dim v As String = comboValue(cbo)
            ' A blank value adds no condition at all, so an empty combo does not narrow the
            ' search.
            If v.Trim <> "" Then addHash(hash, col, v, op)
        End Sub

        Public Sub setDBWhereHashWithComboBoxForUpdate(ByVal cbo As IT2CommonLib.IT2EXCcmbBox, ByVal hash As IT2CommonLib.IT2EXHashTable, Optional ByVal op As String = "")
            Dim v As String = comboValue(cbo)
            ' A blank combo writes DBNull, so an update sets the column to NULL.
            addHash(hash, bindCol(cbo.Name), If(v.Trim = "", CObj(DBNull.Value), v), op)
        End Sub

        Public Sub setDBWhereHashWithTextBox(ByVal txt As IT2CommonLib.IT2EXCtextBox, ByVal p2 As Object, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As String = "")
            Dim col As String, hash As IT2CommonLib.IT2EXHashTable, op As String
            If TypeOf p2 Is String Then
                col = bindCol(txt.Name, CStr(p2)) : hash = CType(p3, IT2CommonLib.IT2EXHashTable) : op = p4
            Else
                col = bindCol(txt.Name) : hash = CType(p2, IT2CommonLib.IT2EXHashTable) : op = If(p3 Is Nothing, "", CStr(p3))
            End If
            ' A blank text box adds no condition.
            If txt.Text.Trim <> "" Then addHash(hash, col, textValue(txt), op)
        End Sub

        Public Sub setDBWhereHashWithTextBoxForUpdate(ByVal txt As IT2CommonLib.IT2EXCtextBox, ByVal hash As IT2CommonLib.IT2EXHashTable, Optional ByVal op As String = "")
            addHash(hash, bindCol(txt.Name), If(txt.Text.Trim = "", CObj(DBNull.Value), textValue(txt)), op)
        End Sub

        ' 数値の部品は書式（桁区切り）を除いた値
        Private Function textValue(ByVal txt As IT2CommonLib.IT2EXCtextBox) As String
            ' Text mode 1 drops thousands separators. For example, "1,234" becomes "1234".
            Return If(txt.TextMode = 1, txt.Text.Replace(",", ""), txt.Text)
        End Function

        ''' 範囲条件 (From は >=、To は <=): (from, to, hash) / (from, 種別, to, 種別, hash)
        Public Sub setDBWhereHashWithComboBoxFromTo(ByVal cFrom As IT2CommonLib.IT2EXCcmbBox, ByVal p2 As Object, ByVal p3 As Object, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As IT2CommonLib.IT2EXHashTable = Nothing)
            ' Overloads are told apart by type: (from, to, hash) or (from, key, to, key, hash).
            ' Only p2 is used as the key, and it applies to both ends.
            Dim cTo As IT2CommonLib.IT2EXCcmbBox = If(TypeOf p2 Is IT2CommonLib.IT2EXCcmbBox, p2, p3)
            Dim hash As IT2CommonLib.IT2EXHashTable = If(p5, If(TypeOf p3 Is IT2CommonLib.IT2EXHashTable, p3, p4))
            fromTo(cFrom.Name, comboValue(cFrom), cTo.Name, comboValue(cTo), hash, If(TypeOf p2 Is String, CStr(p2), ""))
        End Sub

        Public Sub setDBWhereHashWithTextBoxFromTo(ByVal tFrom As IT2CommonLib.IT2EXCtextBox, ByVal p2 As Object, ByVal p3 As Object, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As IT2CommonLib.IT2EXHashTable = Nothing)
            Dim tTo As IT2CommonLib.IT2EXCtextBox = If(TypeOf p2 Is IT2CommonLib.IT2EXCtextBox, p2, p3)
            Dim hash As IT2CommonLib.IT2EXHashTable = If(p5, If(TypeOf p3 Is IT2CommonLib.IT2EXHashTable, p3, p4))
            fromTo(tFrom.Name, tFrom.Text, tTo.Name, tTo.Text, hash, If(TypeOf p2 Is String, CStr(p2), ""))
        End Sub

        Private Sub fromTo(ByVal nFrom As String, ByVal vFrom As String, ByVal nTo As String, ByVal vTo As String, ByVal hash As IT2CommonLib.IT2EXHashTable, Optional ByVal key As String = "")
            ' Without a key, each control's own binding gives the column.
            Dim cFrom As String = If(key = "", bindCol(nFrom), bindCol(nFrom, key)), cTo As String = If(key = "", bindCol(nTo), bindCol(nTo, key))
            ' Uses hash.Add and not addHash, so an existing key with the same name is not removed
            ' first.
            If vFrom.Trim <> "" Then hash.Add(cFrom, vFrom, ">=")
            If vTo.Trim <> "" Then
                If cFrom = cTo AndAlso hash.ContainsKey(cTo) Then
                    ' When both ends bind one column, the upper bound is stored as "COL " so it
                    ' does not collide with "COL". filter trims the key, giving "[COL] >= 'start'
                    ' AND [COL] <= 'end'".
                    hash.Add(cTo & " ", vTo, "<=")   '同じ列の上限はキー末尾の空白で区別する
                Else
                    hash.Add(cTo, vTo, "<=")
                End If
            End If
        End Sub

        ''' グループ名ならそのテーブルのチェーンコードとキー列 (KEY="TRUE" のバインド、なければ先頭)、部品名ならその列を keyText で条件にする
        Public Sub setSingleBindDBWhere(ByVal name As String, ByVal keyText As String, ByVal hash As IT2CommonLib.IT2EXHashTable)
            ' A matching block name takes priority over a control name.
            Dim g As XElement = els("SINGLE").Concat(els("GROUP")).Concat(els("GRID")).FirstOrDefault(Function(e) String.Compare(A(e, "NAME"), name, True) = 0)
            Dim col As String
            If g IsNot Nothing Then
                If A(g, "TABLE") <> "" Then setDBWhereHashChainCode(A(g, "TABLE"), hash)
                ' The KEY="TRUE" binding is used, otherwise the first BIND. A block without BIND
                ' gives "", so no condition is added.
                Dim k As XElement = g.Elements("BIND").FirstOrDefault(Function(e) isTrue(A(e, "KEY")))
                If k Is Nothing Then k = g.Elements("BIND").FirstOrDefault()
                col = A(k, "COLUMN")
            Else
                col = bindCol(name)
            End If
            ' An empty keyText adds only the chain code condition, when the block has a TABLE.
            If Not String.IsNullOrEmpty(keyText) AndAlso col <> "" Then addHash(hash, col, keyText)
        End Sub

        ''' グループの条件コンボ (setComboSQLWhereGroup で登録、なければグループ内のバインド付きコンボ)
        Private Function whereCombos(ByVal grp As String) As List(Of IT2CommonLib.IT2EXCcmbBox)
            ' Combos registered with setComboSQLWhereGroup replace the automatic list for that
            ' group.
            If comboGroups.ContainsKey(grp) Then Return comboGroups(grp)
            Dim l As New List(Of IT2CommonLib.IT2EXCcmbBox)
            If groupCtls.ContainsKey(grp) Then
                For Each c As Control In groupCtls(grp).Values
                    ' Only registered combos with a SINGLE or GROUP binding are collected.
                    ' Dictionary order decides the order.
                    If TypeOf c Is IT2CommonLib.IT2EXCcmbBox AndAlso (findBind("GROUP", c.Name) IsNot Nothing OrElse findBind("SINGLE", c.Name) IsNot Nothing) Then l.Add(CType(c, IT2CommonLib.IT2EXCcmbBox))
                Next
            End If
            Return l
        End Function

        ''' 条件コンボの選択値を WHERE ハッシュにする (空のコンボは条件にしない)
        Public Function getComboSQLWhere(ByVal grp As String) As IT2CommonLib.IT2EXHashTable
            Dim h As New IT2CommonLib.IT2EXHashTable
            For Each c As IT2CommonLib.IT2EXCcmbBox In whereCombos(grp)
                ' Hidden combos are skipped, and blank ones add nothing through
                ' setDBWhereHashWithComboBox.
                If c.Visible Then setDBWhereHashWithComboBox(c, bindCol(c.Name), h)
            Next
            Return h
        End Function
#End Region

#Region "DB 読込"
        Private Function query(ByVal name As String, ByVal where As IT2CommonLib.IT2EXHashTable, Optional ByVal tags As String = "SINGLE,GROUP,GRID") As DataSet
            Dim b As XElement = block(name, tags)
            Dim ds As New DataSet
            Dim eng As IT2DBEngine.clsBaseEngine = engine(A(b, "ENGINE"))
            If where Is Nothing Then where = New IT2CommonLib.IT2EXHashTable
            ' CHAIN and USER add their conditions into the caller's hash object itself, not a
            ' copy.
            If isTrue(A(b, "CHAIN")) Then setDBWhereHashChainCode(A(b, "TABLE"), where)
            If isTrue(A(b, "USER")) Then setDBWhereHashUserCode(A(b, "TABLE"), where)
            ' A failed read throws with the engine's message, and the cache keeps its previous
            ' data.
            If Not eng.getDataDataSet(ds, A(b, "SQLID"), where, Nothing) Then Throw New Exception("データの取得に失敗しました[" & name & "]" & vbCrLf & eng.ERR_MSG)
            ' An empty table is added so Tables(0) always exists for the callers.
            If ds.Tables.Count = 0 Then ds.Tables.Add(New DataTable)
            If A(b, "TABLE") <> "" Then ds.Tables(0).TableName = A(b, "TABLE")
            ' The cache replaces any earlier result for this block.
            blockData(name) = ds
            Return ds
        End Function

        Private Function stored(ByVal name As String) As DataSet
            ' The first access without a prior read queries the block with no conditions, except
            ' the CHAIN and USER conditions.
            If Not blockData.ContainsKey(name) Then query(name, Nothing)
            Return blockData(name)
        End Function

        ''' hash を DataTable.Select の条件式にする
        Private Function filter(ByVal hash As IT2CommonLib.IT2EXHashTable) As String
            If hash Is Nothing Then Return ""
            Dim s As New List(Of String)
            For i As Integer = 0 To hash.Count - 1
                ' Keys are trimmed, so "COL " from fromTo filters the same column. A Nothing
                ' operator in the hash would make Trim throw.
                Dim k As String = CStr(hash.getKey(i)).Trim, v As Object = hash.getItem(i), op As String = CStr(hash.getAddInfo(i)).Trim.ToUpper
                If IsDBNull(v) OrElse v Is Nothing Then
                    ' NULL values become IS NULL, or IS NOT NULL when the operator is NOT or <>.
                    s.Add("[" & k & "] IS " & If(op = "NOT" OrElse op = "<>", "NOT NULL", "NULL")) : Continue For
                End If
                ' An empty operator means "=", and NOT means "<>".
                If op = "" Then op = "=" Else If op = "NOT" Then op = "<>"
                ' Values are quoted with single quotes doubled. For example, O'X becomes 'O''X'.
                s.Add("[" & k & "] " & op & " '" & CStr(v).Replace("'", "''") & "'")
            Next
            ' All conditions are joined with AND. An empty or Nothing hash gives "", which Select
            ' treats as no filter.
            Return String.Join(" AND ", s)
        End Function

        Public Function setSingleDBData(ByVal name As String, Optional ByVal where As IT2CommonLib.IT2EXHashTable = Nothing) As Integer
            ' Always reads from the DB and returns the row count of the first table.
            Return query(name, where).Tables(0).Rows.Count
        End Function

        Public Function setGroupDBData(ByVal name As String, Optional ByVal where As IT2CommonLib.IT2EXHashTable = Nothing) As Integer
            Return query(name, where).Tables(0).Rows.Count
        End Function

        Public Sub setGridDBData(ByVal name As String, Optional ByVal where As IT2CommonLib.IT2EXHashTable = Nothing)
            query(name, where)
        End Sub

        Public Function getSingleDBDataCount(ByVal name As String) As Integer
            Return stored(name).Tables(0).Rows.Count
        End Function

        Public Function getGroupDBDataCount(ByVal name As String) As Integer
            Return stored(name).Tables(0).Rows.Count
        End Function

        Public Sub getSingleDBDataSet(ByRef ds As DataSet, ByVal name As String)
            ' Reads the cache, querying first only if the block was never loaded.
            copyInto(ds, stored(name))
        End Sub

        Public Sub getGroupDBDataSet(ByRef ds As DataSet, ByVal name As String)
            copyInto(ds, stored(name))
        End Sub

        Public Sub getGridDBDataSet(ByRef ds As DataSet, ByVal name As String, ByVal copy As Boolean)
            ' Every table is copied whatever the copy flag says.
            copyInto(ds, stored(name))
        End Sub

        ''' 受け取る DataSet が未作成 (Nothing) なら作る
        Private Sub copyInto(ByRef ds As DataSet, ByVal src As DataSet)
            ' ByRef lets the caller pass Nothing. Existing tables in the caller's DataSet are
            ' removed and replaced by copies, so edits never reach the cache.
            If ds Is Nothing Then ds = New DataSet
            ds.Tables.Clear()
            For Each t As DataTable In src.Tables
                ds.Tables.Add(t.Copy)
            Next
        End Sub

        ''' DataSet を画面のデータとして置き換える (一覧の再表示・保存前の編集結果)
        Public Sub setSingleDBDataSet(ByVal ds As DataSet, ByVal name As String)
            ' The DataSet is stored by reference, so later edits by the caller show up in the
            ' cached rows.
            blockData(name) = ds
        End Sub
        Public Sub setGroupDBDataSet(ByVal ds As DataSet, ByVal name As String)
            blockData(name) = ds
        End Sub
        Public Sub setGridDBDataSet(ByVal ds As DataSet, ByVal name As String)
            blockData(name) = ds
        End Sub

        Private Function rowsOf(ByVal name As String, ByVal where As IT2CommonLib.IT2EXHashTable, Optional ByVal sort As String = "") As DataRow()
            ' Filters and sorts the cached rows only, without reading the DB again.
            Return stored(name).Tables(0).Select(filter(where), If(sort, ""))
        End Function

        ''' where を渡すとその条件でDBから読む
        Public Sub getSingleDBDataRowAry(ByRef rows() As DataRow, ByVal name As String, Optional ByVal where As IT2CommonLib.IT2EXHashTable = Nothing)
            ' Re-reads from the DB only when a where is given. Otherwise all cached rows are
            ' returned.
            If where IsNot Nothing Then query(name, where)
            rows = rowsOf(name, Nothing)
        End Sub

        ''' (dr, 名, 行) / (dr, 名, where[, 行])。該当なしは Nothing
        Public Sub getSingleDBDataRow(ByRef dr As DataRow, ByVal name As String, Optional ByVal p3 As Object = Nothing, Optional ByVal rowNo As Integer = 0)
            ' A hash third argument re-reads the block. Any other non-Nothing value is taken as
            ' the row index.
            If TypeOf p3 Is IT2CommonLib.IT2EXHashTable Then
                query(name, CType(p3, IT2CommonLib.IT2EXHashTable))
            ElseIf p3 IsNot Nothing Then
                rowNo = CInt(p3)
            End If
            Dim rows() As DataRow = rowsOf(name, Nothing)
            ' A negative or out-of-range index gives Nothing.
            dr = If(rowNo >= 0 AndAlso rowNo < rows.Length, rows(rowNo), Nothing)
        End Sub

        Public Sub getGroupDBDataRowArray(ByRef rows() As DataRow, ByVal name As String, Optional ByVal where As IT2CommonLib.IT2EXHashTable = Nothing)
            ' Here the where filters the cached rows. Unlike getSingleDBDataRowAry, it does not
            ' re-query.
            rows = rowsOf(name, where)
        End Sub

        ''' (rows, 名, 再取得?) / (rows, 名, where, 再取得?, 並び順)
        Public Sub getGridDBDataRowAry(ByRef rows() As DataRow, ByVal name As String, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Boolean = False, Optional ByVal sort As String = "")
            ' A non-hash third argument is ignored.
            rows = rowsOf(name, If(TypeOf p3 Is IT2CommonLib.IT2EXHashTable, CType(p3, IT2CommonLib.IT2EXHashTable), Nothing), sort)
        End Sub
#End Region

#Region "部品へのバインド"
        Private Sub setCtlValue(ByVal c As Object, ByVal v As Object)
            ' NULL and Nothing become "".
            Dim s As String = If(v Is Nothing OrElse IsDBNull(v), String.Empty, CStr(v))
            If TypeOf c Is CheckBox Then
                '日時の列（出荷確定日時など）は、日時があればチェック付き
                CType(c, CheckBox).Checked = (s = "1" OrElse s.ToUpper = "TRUE" OrElse TypeOf v Is Date)
            ElseIf TypeOf c Is ComboBox Then
                Dim cb As ComboBox = CType(c, ComboBox)
                Dim idx As Integer = -1
                For i As Integer = 0 To cb.Items.Count - 1
                    Dim it As String = CStr(cb.Items(i))
                    ' The value matches an item exactly or as its code part. For example, "01"
                    ' selects "01:店舗" when the split character is ":".
                    If it = s OrElse it.StartsWith(s & splitOf(cb)) Then idx = i : Exit For
                Next
                '項目は表示も項目のものにする (同じ項目が選ばれたままなら、Mono は書き換えられた表示を残す)
                If idx >= 0 Then cb.SelectedIndex = idx : cb.Text = CStr(cb.Items(idx)) Else cb.SelectedIndex = -1 : cb.Text = s
            Else
                c.Text = s
            End If
        End Sub

        ''' (部品名, 部品, 行) / (Collection[, 行番号]) … 最後に読んだ単一データ
        Public Sub setSingleObjectDataBind(ByVal p1 As Object, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing)
            If TypeOf p1 Is Microsoft.VisualBasic.Collection Then
                ' Collection form: each control takes row p2 (default 0) of the block that holds
                ' its binding.
                Dim col As Microsoft.VisualBasic.Collection = p1
                For Each c As Control In col
                    Dim b As XElement = findBind("SINGLE", c.Name)
                    If b Is Nothing Then b = findBind("GROUP", c.Name)
                    If b Is Nothing Then Continue For
                    Dim ds As DataSet = Nothing
                    Dim g As XElement = b.Parent
                    If blockData.ContainsKey(A(g, "NAME")) Then ds = blockData(A(g, "NAME"))
                    Dim n As Integer = If(p2 Is Nothing, 0, CInt(p2))
                    ' A block never loaded, or too few rows, clears the control.
                    If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > n Then setCtlValue(c, ds.Tables(0).Rows(n)(A(b, "COLUMN"))) Else setCtlValue(c, Nothing)
                Next
            Else
                Dim dr As DataRow = TryCast(p3, DataRow)
                ' A non-DataRow third argument is a row number into the binding block's cached
                ' data.
                If dr Is Nothing AndAlso Not TypeOf p3 Is DataRow Then
                    '行番号: その部品をバインドするグループの最後に読んだデータ
                    Dim b As XElement = findBind("SINGLE", CStr(p1))
                    If b Is Nothing Then b = findBind("GROUP", CStr(p1))
                    If b IsNot Nothing AndAlso blockData.ContainsKey(A(b.Parent, "NAME")) Then
                        Dim t As DataTable = blockData(A(b.Parent, "NAME")).Tables(0), n As Integer = If(p3 Is Nothing, 0, CInt(p3))
                        If n < t.Rows.Count Then dr = t.Rows(n)
                    End If
                End If
                '定義にバインドの無い部品は空にする
                Dim col As String = If(findBind("SINGLE", CStr(p1)) Is Nothing AndAlso findBind("GROUP", CStr(p1)) Is Nothing, "", bindCol(CStr(p1)))
                ' Controls without a binding, and rows without the column, clear the control.
                setCtlValue(p2, If(dr Is Nothing OrElse Not dr.Table.Columns.Contains(col), Nothing, dr(col)))
            End If
        End Sub

        ''' グループの行表示: 部品 (接頭辞&行番号) に rows(top + 行番号 - 1) を入れる
        Public Sub setGroupObjectDataBind(ByVal grp As String, ByVal p2 As Object, Optional ByVal top As Integer = 0)
            Dim rows() As DataRow
            ' A DataRow array is shown from top. Otherwise p2 is the top index into the cached
            ' rows of the group.
            If TypeOf p2 Is DataRow() Then
                rows = p2
            Else
                rows = stored(grp).Tables(0).Select() : top = CInt(p2)
            End If
            For Each b As XElement In block(grp, "GROUP").Elements("BIND")
                Dim o As String = A(b, "OBJECT"), col As String = A(b, "COLUMN")
                Dim one As Object = getGroupObject(grp, o)
                ' A control named exactly like the prefix takes row top.
                If one IsNot Nothing Then setCtlValue(one, If(top < rows.Length AndAlso rows(top).Table.Columns.Contains(col), rows(top)(col), Nothing))
                Dim i As Integer = 1
                ' Row controls prefix&1, prefix&2 and so on take rows top, top+1 and so on, until
                ' the first missing number. For example, top 15 puts rows(15) into txtColA1.
                Do
                    Dim c As Object = getGroupObject(grp, o & i)
                    If c Is Nothing Then Exit Do
                    Dim r As Integer = top + i - 1
                    setCtlValue(c, If(r < rows.Length AndAlso rows(r).Table.Columns.Contains(col), rows(r)(col), Nothing))
                    i += 1
                Loop
            Next
        End Sub

        ''' 行番号が count を超える行の部品を隠し、count 以下は表示する (画面定義で VISIBLE="FALSE" の部品は隠したまま)
        Public Sub setGroupObjectVisibleFlase(ByVal grp As String, ByVal count As Integer)
            ' A group never registered is left untouched.
            If Not groupCtls.ContainsKey(grp) Then Exit Sub
            For Each c As Control In groupCtls(grp).Values
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(c.Name, "^(.*[A-Za-z])(\d+)$")
                '接頭辞が数字で終わる部品 (txt11 は txt1 の 1 行目)
                If m.Success AndAlso m.Groups(2).Length > 1 AndAlso findBind("GROUP", m.Groups(1).Value) Is Nothing Then m = System.Text.RegularExpressions.Regex.Match(c.Name, "^(.+)(\d)$")
                ' Only controls whose prefix has a GROUP binding are shown or hidden by row
                ' number.
                If m.Success AndAlso findBind("GROUP", m.Groups(1).Value) IsNot Nothing Then c.Visible = CInt(m.Groups(2).Value) <= count AndAlso A(objDef(c.Name), "VISIBLE").ToUpper <> "FALSE"
                '画面定義が列 (txtColH) ごと隠す部品は、どの行も隠す
                Dim col As String = c.Name.TrimEnd("0123456789".ToCharArray)
                If col <> c.Name AndAlso A(objDef(col), "VISIBLE").ToUpper = "FALSE" Then c.Visible = False
            Next
        End Sub

        ''' グループの部品値とDB行を比べ、変わった列を更新ハッシュに入れる
        ''' グループの部品にバインドされた列の値で UPDATE の SET ハッシュを作る (値は行 dr、行に無い列は部品の値)
        ''' 空の値は文字の列には空文字 (受信の空の固定値と同じ。電話受注の保存も行の空文字をそのまま書く)、日付・数値の列には NULL。行の NULL は NULL のまま
        Public Sub setSingleUpdateSet(ByVal dr As DataRow, ByVal grp As GroupBox, ByRef hash As IT2CommonLib.IT2EXHashTable)
            If hash Is Nothing Then hash = New IT2CommonLib.IT2EXHashTable
            Dim texts As New List(Of String), info As DataTable = Nothing
            Dim g As XElement = els("SINGLE").Concat(els("GROUP")).FirstOrDefault(Function(e) String.Compare(A(e, "NAME"), grp.Name, True) = 0 AndAlso A(e, "TABLE") <> "")
            ' Reads the table's column types to learn which columns are strings. Without a TABLE,
            ' or if the read fails, every column counts as non-string.
            If g IsNot Nothing AndAlso engineForTable(A(g, "TABLE")).getDBctl().GetMDBTableInfo(A(g, "TABLE"), info) Then
                texts = info.Rows.Cast(Of DataRow).Where(Function(r) r("DataType") Is GetType(String)).Select(Function(r) CStr(r("ColumnName")).ToUpper).ToList()
            End If
            For Each c As Control In grp.Controls
                Dim b As XElement = findBind("GROUP", c.Name)
                If b Is Nothing Then b = findBind("SINGLE", c.Name)
                ' Only exact bindings count, so numbered row controls bound by prefix are skipped.
                If b Is Nothing OrElse String.Compare(A(b, "OBJECT"), c.Name, True) <> 0 Then Continue For
                Dim col As String = A(b, "COLUMN")
                Dim v As Object
                If dr IsNot Nothing AndAlso dr.Table.Columns.Contains(col) Then
                    v = dr(col)
                Else
                    ' Columns missing from dr come from the control: the combo's value part, "1"
                    ' or "0" for a checkbox, otherwise the text.
                    v = If(TypeOf c Is IT2CommonLib.IT2EXCcmbBox, comboValue(CType(c, IT2CommonLib.IT2EXCcmbBox)), If(TypeOf c Is CheckBox, If(CType(c, CheckBox).Checked, "1", "0"), c.Text))
                End If
                ' AndAlso binds tighter than OrElse. Nothing, or an empty or NULL value in a
                ' non-string column, becomes DBNull, while an empty string column keeps "" and
                ' NULL stays NULL.
                If v Is Nothing OrElse CStr(If(IsDBNull(v), "", v)) = "" AndAlso Not texts.Contains(col.ToUpper) Then v = DBNull.Value
                addHash(hash, col, v)
            Next
        End Sub
#End Region

#Region "コンボ"
        Private Function splitOf(ByVal cb As Object) As String
            Try
                ' Late-bound: a control without SplitChr, or with it empty, uses ":".
                Dim s As String = CStr(cb.SplitChr)
                Return If(String.IsNullOrEmpty(s), ":", s)
            Catch ex As Exception
                Return ":"
            End Try
        End Function

        Private Function comboDef(ByVal name As String, Optional ByVal key As String = "") As XElement
            ' The object name is case-insensitive. A definition without KEY matches any key, and
            ' an empty key accepts any definition.
            Return els("COMBO").FirstOrDefault(Function(e) String.Compare(A(e, "OBJECT"), name, True) = 0 AndAlso (key = "" OrElse A(e, "KEY") = "" OrElse A(e, "KEY") = key))
        End Function

        ''' (cbo[, where]) / (キー, cbo[, where]): 定義 (キーは COMBO の KEY、帳票種別など) の固定項目かSQLの結果を「値:名称」で入れる
        Public Sub setComboBoxItem(ByVal p1 As Object, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing)
            Dim cb As ComboBox, key As String = "", where As IT2CommonLib.IT2EXHashTable
            If TypeOf p1 Is String Then
                key = CStr(p1) : cb = p2 : where = TryCast(p3, IT2CommonLib.IT2EXHashTable)
            Else
                cb = p1 : where = TryCast(p2, IT2CommonLib.IT2EXHashTable)
            End If
            Dim d As XElement = comboDef(cb.Name, key)
            ' The items are cleared even when no definition exists, leaving the combo empty.
            cb.Items.Clear()
            If d Is Nothing Then Exit Sub
            Dim sp As String = If(A(d, "SPLIT") <> "", A(d, "SPLIT"), splitOf(cb))
            For Each it As XElement In d.Elements("ITEM")
                ' A fixed ITEM with TEXT becomes "value" + split + "text". Otherwise it is the
                ' value alone.
                cb.Items.Add(If(it.Attribute("TEXT") Is Nothing, A(it, "VALUE"), A(it, "VALUE") & sp & A(it, "TEXT")))
            Next
            ' SQL rows are added after the fixed items.
            If A(d, "SQLID") <> "" Then
                Dim ds As New DataSet
                Dim eng As IT2DBEngine.clsBaseEngine = engine(A(d, "ENGINE"))
                If where Is Nothing Then where = New IT2CommonLib.IT2EXHashTable
                If isTrue(A(d, "CHAIN")) Then setDBWhereHashChainCode(A(d, "TABLE"), where)
                If isTrue(A(d, "USER")) Then setDBWhereHashUserCode(A(d, "TABLE"), where)
                If Not eng.getDataDataSet(ds, A(d, "SQLID"), where, Nothing) Then Throw New Exception(eng.ERR_MSG)
                For Each r As DataRow In ds.Tables(0).Rows
                    Dim v As String = CStr(If(IsDBNull(r(A(d, "VALUE"))), "", r(A(d, "VALUE"))))
                    If A(d, "TEXT") = "" Then
                        ' Value-only items are deduplicated. "value:name" items are not.
                        If Not cb.Items.Contains(v) Then cb.Items.Add(v)
                    Else
                        cb.Items.Add(v & sp & CStr(If(IsDBNull(r(A(d, "TEXT"))), "", r(A(d, "TEXT")))))
                    End If
                Next
            End If
        End Sub

        ''' 行の、部品にバインドされた列の値 (重複なし、NULL は空の項目) を項目にする。先頭は空の項目 (noBlank が True なら無し)
        Public Sub setComboBoxItemFromDataRow(ByVal rows() As DataRow, ByVal cbo As IT2CommonLib.IT2EXCcmbBox, ByVal noBlank As Boolean)
            Dim b As XElement = findBind("SINGLE", cbo.Name)
            If b Is Nothing Then b = findBind("GROUP", cbo.Name)
            If b Is Nothing Then Exit Sub
            cbo.Items.Clear()
            ' An empty item first, unless noBlank is True.
            If Not noBlank Then cbo.Items.Add("")
            Dim col As String = A(b, "COLUMN"), txt As String = A(b, "TEXT")
            Dim sp As String = splitOf(cbo)
            For Each r As DataRow In If(rows, New DataRow() {})
                If Not r.Table.Columns.Contains(col) Then Continue For
                Dim v As String = CStr(If(IsDBNull(r(col)), "", r(col)))
                ' The name part is added only to non-empty values, and only when the TEXT column
                ' exists.
                If txt <> "" AndAlso v <> "" AndAlso r.Table.Columns.Contains(txt) Then v &= sp & CStr(If(IsDBNull(r(txt)), "", r(txt)))
                ' Duplicates are skipped, so each value appears once.
                If Not cbo.Items.Contains(v) Then cbo.Items.Add(v)
            Next
        End Sub

        ''' グループの条件コンボそれぞれに、行の値を項目として入れる (入力中の文字は残す)
        Public Sub setComboBoxItemFromDataRowGroup(ByVal grp As String, ByVal rows() As DataRow)
            For Each cb As IT2CommonLib.IT2EXCcmbBox In whereCombos(grp)
                Dim keep As String = cb.Text
                setComboBoxItemFromDataRow(rows, cb, False)
                ' Restores the typed text only if it is still an item.
                If cb.Items.Contains(keep) Then cb.Text = keep
            Next
        End Sub

        ''' cbo をグループの条件コンボとして登録する
        Public Sub setComboSQLWhereGroup(ByVal grp As String, ByVal cbo As IT2CommonLib.IT2EXCcmbBox)
            If Not comboGroups.ContainsKey(grp) Then comboGroups(grp) = New List(Of IT2CommonLib.IT2EXCcmbBox)
            ' A combo is registered at most once per group.
            If Not comboGroups(grp).Contains(cbo) Then comboGroups(grp).Add(cbo)
        End Sub
#End Region

#Region "MultiRow"
        ''' 表示用DataTableに列 (Column&NO) を用意し、テンプレートと共にグリッドに設定する
        Public Sub setMultiRow(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow, ByVal tmpl As GrapeCity.Win.MultiRow.Template, ByVal dt As DataTable, ByVal gridName As String, Optional ByVal view As String = "")
            ' Remembers the view so checkInputMultiRowMustBe checks the same columns.
            gridViews(gridName) = view
            For Each c As XElement In gridCols(gridName, view)
                Dim n As String = "Column" & A(c, "NO")
                ' Columns are added as strings only if absent, so existing columns keep their
                ' type.
                If Not dt.Columns.Contains(n) Then dt.Columns.Add(n)
                '見出し: HeaderCell&NO に JPNAME (VISIBLE="FALSE" の列は見出しも隠す)
                If tmpl IsNot Nothing AndAlso tmpl.ColumnHeaders.Count > 0 AndAlso (A(c, "JPNAME") <> "" OrElse c.Attribute("VISIBLE") IsNot Nothing) Then
                    For Each h As GrapeCity.Win.MultiRow.Cell In tmpl.ColumnHeaders(0).Cells
                        If String.Compare(h.Name, "HeaderCell" & A(c, "NO"), True) <> 0 Then Continue For
                        If A(c, "JPNAME") <> "" Then h.Value = A(c, "JPNAME")
                        If c.Attribute("VISIBLE") IsNot Nothing Then h.Visible = isTrue(A(c, "VISIBLE"))
                    Next
                End If
            Next
            If tmpl IsNot Nothing Then
                ' Cells are bound before the template is assigned to the grid.
                bindTemplateCells(tmpl, gridName, view)
                grid.Template = tmpl
            ElseIf grid.Template Is Nothing Then
                grid.Template = listTemplate(gridName, view)
            End If
            grid.DataSource = dt
        End Sub

        ''' テンプレートのセル Txt_/Cbo_/Btn_/Chk_CellN を列 N に結ぶ。同じ N に種類が重なれば定義の CELL (既定 Txt) の種類だけを出し、
        ''' 定義の無い N は隠す。READONLY は定義どおり、VISIBLE="FALSE" の列は隠す
        Private Sub bindTemplateCells(ByVal tmpl As GrapeCity.Win.MultiRow.Template, ByVal gridName As String, ByVal view As String)
            Dim cells As New List(Of KeyValuePair(Of Integer, GrapeCity.Win.MultiRow.Cell)), kinds As New Dictionary(Of Integer, Integer)
            For Each cell As GrapeCity.Win.MultiRow.Cell In tmpl.Row.Cells
                Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(cell.Name, "^(Txt|Cbo|Btn|Chk)_Cell(\d+)$")
                If Not m.Success Then Continue For
                Dim n As Integer = CInt(m.Groups(2).Value)
                cell.DataField = "Column" & n
                ' Counts how many cell kinds share each column number.
                kinds(n) = If(kinds.ContainsKey(n), kinds(n), 0) + 1
                cells.Add(New KeyValuePair(Of Integer, GrapeCity.Win.MultiRow.Cell)(n, cell))
            Next
            For Each p As KeyValuePair(Of Integer, GrapeCity.Win.MultiRow.Cell) In cells
                Dim c As XElement = gridCol(gridName, p.Key, view)
                ' When several kinds share N, only the kind named in CELL (Txt by default) stays
                ' visible. A lone cell keeps its own visibility unless VISIBLE="FALSE".
                If kinds(p.Key) > 1 Then p.Value.Visible = c IsNot Nothing AndAlso p.Value.Name.StartsWith(If(A(c, "CELL") = "", "Txt", A(c, "CELL")) & "_", StringComparison.OrdinalIgnoreCase)
                If c IsNot Nothing AndAlso c.Attribute("READONLY") IsNot Nothing Then p.Value.ReadOnly = isTrue(A(c, "READONLY"))
                If c IsNot Nothing AndAlso A(c, "VISIBLE").ToUpper = "FALSE" Then p.Value.Visible = False
                'コードリスト列のコンボは「コード:名称」を項目にする
                If c IsNot Nothing AndAlso A(c, "CODELIST") <> "" AndAlso TypeOf p.Value Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                    Dim items As List(Of Object) = CType(p.Value, GrapeCity.Win.MultiRow.ComboBoxCell).Items
                    ' The list starts with an empty item, then every code as "code:name".
                    items.Clear() : items.Add("")
                    For Each l As XElement In els("CODELIST").Where(Function(e) A(e, "NAME") = A(c, "CODELIST"))
                        items.AddRange(l.Elements("CODE").Select(Function(e) CObj(A(e, "VALUE") & ":" & A(e, "NAME"))))
                    Next
                End If
            Next
        End Sub

        ''' テンプレートの無い一覧のテンプレート: 定義の列を横に並べる (見出し JPNAME、幅 WIDTH、BUTTON="文字" はボタン、CHECK="TRUE" はチェック Chk_Cell&NO)
        Private Function listTemplate(ByVal gridName As String, ByVal view As String) As GrapeCity.Win.MultiRow.Template
            Dim t As New GrapeCity.Win.MultiRow.Template, head As New GrapeCity.Win.MultiRow.ColumnHeaderSection, x As Integer = 0
            For Each c As XElement In gridCols(gridName, view)
                ' Width defaults to 90. CInt throws on a WIDTH that is not numeric.
                Dim w As Integer = If(A(c, "WIDTH") = "", 90, CInt(A(c, "WIDTH")))
                Dim cell As GrapeCity.Win.MultiRow.Cell = New GrapeCity.Win.MultiRow.TextBoxCell
                If A(c, "BUTTON") <> "" Then cell = New GrapeCity.Win.MultiRow.ButtonCell : cell.Value = A(c, "BUTTON")
                ' CHECK is applied after BUTTON, so a column with both becomes a checkbox.
                If isTrue(A(c, "CHECK")) Then cell = New GrapeCity.Win.MultiRow.CheckBoxCell
                ' Every cell except a checkbox is read-only, and button cells are named Txt_Cell
                ' like text cells.
                cell.Name = If(TypeOf cell Is GrapeCity.Win.MultiRow.CheckBoxCell, "Chk_Cell", "Txt_Cell") & A(c, "NO") : cell.DataField = "Column" & A(c, "NO") : cell.ReadOnly = Not TypeOf cell Is GrapeCity.Win.MultiRow.CheckBoxCell
                cell.Location = New Point(x, 0) : cell.Size = New Size(w, 21)
                t.Row.Cells.Add(cell)
                head.Cells.Add(New GrapeCity.Win.MultiRow.HeaderCell With {.Value = A(c, "JPNAME"), .Location = New Point(x, 0), .Size = New Size(w, 21)})
                ' Columns are placed left to right, and x ends as the total width.
                x += w
            Next
            head.Height = 21 : t.ColumnHeaders.Add(head)
            t.Row.Height = 21 : t.Width = x : t.Height = 21
            Return t
        End Function

        ''' rows を表示用DataTableに移す (DB列 → Column&NO、コードリスト列は名称にする)
        Public Sub setGirdDataBind(ByVal gridName As String, ByVal dt As DataTable, ByVal rows() As DataRow, Optional ByVal view As String = "")
            Dim cols As List(Of XElement) = gridCols(gridName, view)
            ' KEY names the source column copied into ColKey and ColKey1 when the table has them.
            Dim key As String = A(block(gridName, "GRID"), "KEY")
            ' The old rows are dropped, and a Nothing rows array leaves the table empty.
            dt.Rows.Clear()
            For Each r As DataRow In If(rows, New DataRow() {})
                Dim nr As DataRow = dt.NewRow
                '行キー: 定義の KEY 列の値を ColKey へ (明細画面が編集行をこれで覚える)
                For Each kc As String In New String() {"ColKey", "ColKey1"}
                    If key <> "" AndAlso dt.Columns.Contains(kc) AndAlso r.Table.Columns.Contains(key) Then nr(kc) = r(key)
                Next
                For Each c As XElement In cols
                    Dim n As String = "Column" & A(c, "NO"), src As String = A(c, "NAME")
                    'ボタン列は元の列が無ければ見出し (JPNAME) を文字にする
                    If dt.Columns.Contains(n) AndAlso Not r.Table.Columns.Contains(src) AndAlso A(c, "CELL") = "Btn" Then nr(n) = A(c, "JPNAME")
                    If Not dt.Columns.Contains(n) OrElse Not r.Table.Columns.Contains(src) Then Continue For
                    Dim v As Object = r(src)
                    ' Codes become "code:name", and unknown codes become "".
                    If A(c, "CODELIST") <> "" AndAlso Not IsDBNull(v) Then v = getCodeListData(A(c, "CODELIST"), CStr(v), 0, False)
                    nr(n) = If(v Is Nothing, DBNull.Value, v)
                Next
                dt.Rows.Add(nr)
            Next
            ' Marks all rows unchanged, so later edits can be found with GetChanges.
            dt.AcceptChanges()
        End Sub

        ''' コンボ列 (COMBO_FILE: 汎用XML) の項目 (コード) をテンプレートのセル Cbo_CellN に入れ、列 N ごとにマスタの行を where に渡す
        ''' (行の列は NAME と COMBO_CD/GLN/NAME/KANA/LINK の列名、値は汎用XMLの、列名から接頭辞を除いた項目: IS_PAYER_NAME → PAYER_NAME)
        Public Sub MakeMultiRowCombo(ByVal gridName As String, ByVal tmpl As GrapeCity.Win.MultiRow.Template, ByVal dir As Object, ByVal where As IT2CommonLib.IT2EXHashTable, ByVal view As String)
            For Each c As XElement In gridCols(gridName, view)
                If A(c, "COMBO_FILE") = "" Then Continue For
                Dim cell As Object = Nothing
                For Each cc As Object In tmpl.Row.Cells
                    ' Only a ComboBoxCell named Cbo_Cell&NO is filled. Columns without one are
                    ' skipped.
                    If CStr(cc.Name) = "Cbo_Cell" & A(c, "NO") Then cell = cc : Exit For
                Next
                If cell Is Nothing OrElse Not TypeOf cell Is GrapeCity.Win.MultiRow.ComboBoxCell Then Continue For
                Dim gx As New IT2CommonLib.clsGeneralXml(Path.Combine(CStr(dir), A(c, "COMBO_FILE")))
                gx.initReadXml()
                ' Drops everything up to the first underscore. For example, IS_PAYER_NAME becomes
                ' PAYER_NAME, and a name without "_" is kept whole.
                Dim item As Func(Of String, String) = Function(col) col.Substring(col.IndexOf("_"c) + 1)
                Dim rows() As DataRow = Nothing, dt As New DataTable
                gx.getDataRowAry(rows, item(A(c, "NAME")))
                ' Distinct keeps one column when several attributes name the same column.
                For Each col As String In {"NAME", "COMBO_CD", "COMBO_GLN", "COMBO_NAME", "COMBO_KANA", "COMBO_LINK"}.Select(Function(k) A(c, k)).Distinct()
                    If col <> "" Then dt.Columns.Add(col)
                Next
                cell.Items.Clear()
                For Each r As DataRow In If(rows, New DataRow() {})
                    ' Every XML row adds its VALUE as an item, with a matching row in dt.
                    cell.Items.Add(CStr(r("VALUE")))
                    dt.Rows.Add(dt.Columns.Cast(Of DataColumn).Select(Function(dc) CObj(gx.getValue(item(dc.ColumnName), r("KEY2").ToString, r("KEY3").ToString))).ToArray)
                Next
                ' The column number is the key, and it holds that column's rows. Hash.Add may fail
                ' if the same number appears twice.
                If where IsNot Nothing Then where.Add(CInt(A(c, "NO")), dt.Select())
            Next
        End Sub
#End Region

    End Class

End Namespace
