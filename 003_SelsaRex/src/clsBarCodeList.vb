' Builds a print DataSet for a barcode list. The empty table shape comes from an XSD file, and
' each source order row becomes one output row, taken in a fixed sort order. setXsd copies every
' source column that the output table also has, passing each through setColValue, which can swap
' OL_DISP_SPACE_CD for a code-list result loaded from CodeListFile. It then sets up an EAN-13
' barcode for the row's OD_ORDER_ITEM_CD through CreateBarCodeFile and stores the rendered bitmap
' bytes in BARCODE_IMAGE. CodeListFile and workDir must be set before setXsd runs.
Option Strict On
Option Explicit On
Imports AdvanceSoftware.VBBarCode4
Imports IT2DBEngine
Imports IT2PrintCtl
Imports System.IO
Public Class clsBarCodeList
    Dim Pxml As clsPrintXml
    Dim strRptDefFile As String
    Dim chainMode As Integer
    ''' <summary>
    ''' Path of the code list; when it is Nothing or empty no list is loaded and OL_DISP_SPACE_CD is
    ''' copied unchanged.
    ''' </summary>
    Public CodeListFile As String
    ''' <summary>
    ''' Combined with "BarCode" at the top of setXsd; Path.Combine throws on Nothing, and that
    ''' happens before the inner Try, so the exception reaches the caller instead of a message box.
    ''' </summary>
    Public workDir As String

    Public Property CHAIN_MODE() As Integer
        Get
            Return chainMode
        End Get
        Set(ByVal value As Integer)
            chainMode = value
        End Set
    End Property


    '-----------------------------------------------------------------------------------------------------
    ' 機能  :　コンストラクタ
    ' 備考  :　PRINT_CFG.XMLを取得し宣言
    Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub
    '-----------------------------------------------------------------------------------------------------
    ' 機能  : XMLファイルよりXSD作成
    ' 引数  : paraDs - データセットデータ[I](PrintText画面ではバインド済DataSet)
    '       : strXsdFile - 出力XSDファイル名[I]
    '       : PrintDataSet - DataSet(出力用XSD)[O]
    ' 戻り値: True - 正常終了　False - 異常終了
    ' 備考  :　
    Public Function setXsd(ByVal paraDs As System.Data.DataSet, _
                           ByVal strXsdFile As String, _
                           ByRef PrintDataSet As System.Data.DataSet) As Boolean
        Try
            Dim dr() As System.Data.DataRow = Nothing
            Dim prdr As System.Data.DataRow = Nothing
            Dim cf As New IT2CommonLib.ClsFuncDataSet
            Dim itemCode As String = String.Empty
            Dim barCode As String = Path.Combine(workDir, "BarCode")
            Dim bImage As Image
            Dim Buffer() As Byte
            Dim ms As New MemoryStream
            Dim Cds As IT2CommonLib.clsCodeListXml
            Try
                '戻り先xsd XmlTextWriter作成
                PrintDataSet = New System.Data.DataSet
                ' ReadXmlSchema gives the table its columns but no rows; the columns of table 0
                ' decide which source columns are copied below.
                PrintDataSet.ReadXmlSchema(strXsdFile)

                ' A Nothing string compares equal to String.Empty in Visual Basic, so an unset
                ' CodeListFile also skips loading and Cds stays Nothing, a case setColValue
                ' handles.
                If CodeListFile <> String.Empty Then
                    Cds = New IT2CommonLib.clsCodeListXml(CStr(CodeListFile))
                    Cds.initCodeList()
                End If

                '元となるDataRowをソート
                dr = paraDs.Tables(0).Select("", "OL_SELLER_CD,OL_FINL_DELV_DATE DESC,OL_DELV_SERVICE_CD,OL_DISP_SPACE_CD,OD_ORDER_ITEM_CD")

                '対象顧客分ループ--------------------------------------------------------------START
                For Each fds As System.Data.DataRow In dr
                    Dim dt As System.Data.DataTable = PrintDataSet.Tables(0)
                    prdr = dt.NewRow
                    '商品番号のセット
                    itemCode = cf.DB2String(fds("OD_ORDER_ITEM_CD"))
                    ' Columns are matched by name, so a source column missing from the XSD is
                    ' dropped and an XSD column missing from the source keeps its default.
                    For i = 0 To paraDs.Tables(0).Columns.Count - 1
                        If dt.Columns.Contains(paraDs.Tables(0).Columns(i).ColumnName) = True Then
                            '該当カラムの値を取得、設定
                            Call setColValue(prdr, fds, paraDs.Tables(0).Columns(i).ColumnName, Cds)
                        End If
                    Next
                    ''バーコードイメージのリターン
                    Dim bc As AdvanceSoftware.VBBarCode4.BarCodeControl
                    ' A fresh control per row keeps one row's value or settings from carrying into
                    ' the next.
                    bc = New AdvanceSoftware.VBBarCode4.BarCodeControl

                    ' アドバンスで設定されているプロパティ。PrintTextのプロパティではない
                    If CreateBarCodeFile(bc, itemCode) Then
                        ''JANコード配置
                        bImage = bc.GetBarCodeImage(System.Drawing.Imaging.ImageFormat.Bmp)
                        ' The stream is shared by every row; clearing it first makes ToArray
                        ' return only this row's bitmap, not the bytes of earlier images as well.
                        ms.SetLength(0)
                        bImage.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
                        Buffer = ms.ToArray
                        bImage.Dispose()
                        cf.setObj2DrNoNull(prdr, "BARCODE_IMAGE", Buffer)
                    End If

                    ' The row is added even when CreateBarCodeFile failed, and then it has no
                    ' BARCODE_IMAGE value.
                    dt.Rows.Add(prdr)
                    dt = Nothing
                Next
                '対象顧客分ループ--------------------------------------------------------------END

                setXsd = True
            Catch e As Exception
                ' An error inside the loop ends the whole call with False; rows already added stay
                ' in PrintDataSet.
                MsgBox("バーコード読取り表データ取得エラー:" & e.Message & vbCrLf & e.StackTrace)
                setXsd = False
            End Try
        Catch ex As Exception
            ' Only failures outside the inner Try, such as setting up its locals, get here and are
            ' rethrown.
            Throw ex
        End Try
    End Function

    '-----------------------------------------------------------------------------------------------------
    ' 機能  :　バーコードコントロールの設定
    ' 引数  : barCtrl - バーコードコントロール
    '       : itemCode - 出力文字列
    ' 戻り値: 値を設定できたとき True
    Private Function CreateBarCodeFile(ByRef barCtrl As AdvanceSoftware.VBBarCode4.BarCodeControl, ByVal itemCode As String) As Boolean
        ' Sets the fixed EAN-13 layout between RePaint False and True, and assigns Value last.
        ' Errors show a message box and return False, so the row gets no barcode image.
        Try
            ''アドバンスで設定されているプロパティ。PrintTextのプロパティではない
            barCtrl.RePaint = False
            'バーコードタイプの設定
            barCtrl.Type = BarCodeType.ean_13
            barCtrl.Unit = AdvanceSoftware.VBBarCode4.Unit.Mm
            barCtrl.DpiX = 100
            barCtrl.DpiY = 100
            barCtrl.Zoom = 0
            barCtrl.Element = 1
            barCtrl.BarHeight = 83
            barCtrl.BarWidth = 213
            barCtrl.CharSize = 0
            barCtrl.Rotate = Rotate.Rotate0
            barCtrl.ShowMessage = True
            barCtrl.ShowBearer = False
            barCtrl.FlatHeight = True
            barCtrl.CheckCharMode = False
            barCtrl.BlackRatio = 100
            barCtrl.BarRatio = 2
            barCtrl.CharGap = 0
            barCtrl.Quiet = 0
            ''アドバンスで設定されているプロパティ。PrintTextのプロパティではない
            barCtrl.RePaint = True
            ''出力文字列をセット
            barCtrl.Value = itemCode
            Return True
        Catch ex As Exception
            MsgBox("バーコード読取り表出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False
        End Try
    End Function

    '******************************************************************************
    '   機能：入力DataRowに対象DataRowの指定したカラムデータを設定
    '   戻値：
    '       args:   inputRow：            対象DataRowオブジェクト
    '               sourceRow：           ソースDataRowオブジェクト
    '               colName：             取得するカラム名
    '               CodeList：            コードリスト
    '   備考：
    '******************************************************************************
    Private Sub setColValue(ByVal inputRow As System.Data.DataRow, ByVal sourceRow As System.Data.DataRow, ByVal colName As String, ByVal CodeList As IT2CommonLib.clsCodeListXml)
        Try
            '共通関数クラス呼び出し
            Dim cf As New IT2CommonLib.ClsFuncDataSet
            ' ''該当カラムの値を取得、設定

            Dim intVal As Integer = 0
            ' A null source value leaves the target column at the new row's default.
            If IsDBNull(sourceRow(colName)) = True Then
                'NULLの場合は設定しない
                Exit Sub
            End If
            ' ToUpper makes the column-name match ignore case.
            Select Case colName.ToUpper()
                Case "OL_DISP_SPACE_CD"
                    'Codelistの設定
                    If Not IsNothing(CodeList) Then
                        ' The stored value is the code list's result for this code, looked up with
                        ' the fixed arguments shown, not the raw code.
                        cf.setObj2DrNoNull(inputRow, colName, CodeList.getFindCodeToNoCode("CATEGORY_CODE", CStr(sourceRow(colName)), 11, Space(2)))
                    Else
                        cf.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                    End If
                Case Else
                    cf.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
            End Select

        Catch ex As Exception
            ' The wrapped message keeps only the inner text plus the method name; setXsd's inner
            ' catch turns it into a message box and a False result.
            Throw New Exception("値設定処理にて予期せぬエラーが発生しました[setColValue]" & vbCrLf _
                                & ex.Message)
        End Try
    End Sub

End Class
