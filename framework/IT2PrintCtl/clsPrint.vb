Imports System.IO

Namespace IT2PrintCtl
    ''' <summary>
    ''' 帳票の印刷：印刷用 DataSet を帳票レイアウトで描画する描画部（ReportViewerStub.ReportDocument）を準備し、
    ''' プレビュー（ShowDialog）か直接印刷（PrintReport）を行う。PrepareReport(True) は設定モードで、ShowDialog が印刷設定画面になる。
    ''' 印刷先・部数は設定XML（clsGeneralXml）の 帳票ID/PRINTER・COPIES。
    ''' </summary>
    Public Class clsPrint
        Implements IDisposable

        Protected ReadOnly printDs As DataSet
        Protected ReadOnly rptFile, settingFile, reportID As String
        Protected doc As ReportViewerStub.ReportDocument
        ''' <summary>
        ''' Set by PrepareReport; decides whether ShowDialog shows the settings form or the preview.
        ''' </summary>
        Private settingMode As Boolean
        ''' <summary>
        ''' Reset by PrepareReport and set from the preview or print result; read through
        ''' PrintOutFlg.
        ''' </summary>
        Private outFlg As Boolean

        Public Sub New(ByVal paraDs As DataSet, ByVal paraRptFile As String, ByVal paraSettingFile As String, ByVal paraReportID As String)
            printDs = paraDs : rptFile = paraRptFile : settingFile = paraSettingFile : reportID = paraReportID
        End Sub

        Public ReadOnly Property PrintOutFlg() As Boolean
            Get
                Return outFlg
            End Get
        End Property

        ''' <summary>
        ''' Reads the settings file again on every call; a missing file, an empty path or a failed
        ''' read gives an empty string.
        ''' </summary>
        Private Function Setting(ByVal key As String) As String
            If String.IsNullOrEmpty(settingFile) OrElse Not File.Exists(settingFile) Then Return String.Empty
            Dim gn As New IT2CommonLib.clsGeneralXml(settingFile)
            If Not gn.initReadXml() Then Return String.Empty
            Return gn.getValue(reportID, key)
        End Function

        Protected ReadOnly Property PrinterName() As String
            Get
                Return Setting("PRINTER")
            End Get
        End Property

        Protected ReadOnly Property Copies() As Integer
            Get
                Dim s As String = Setting("COPIES")
                ' Empty or non-numeric gives 1 and numbers below 1 become 1, so "0" gives 1 and
                ' "3" gives 3; there is no upper limit here.
                Return If(IsNumeric(s), Math.Max(1, CInt(s)), 1)
            End Get
        End Property

        ''' <summary>印刷データとレイアウトを確かめ描画部を用意する。blnSetting=True は印刷設定のみ</summary>
        Public Function PrepareReport(ByVal blnSetting As Boolean) As Boolean
            ' In settings mode it returns True without checking the data and creates no doc, so
            ' only ShowDialog may follow; preview and PrintReport need PrepareReport(False) to
            ' return True.
            settingMode = blnSetting
            outFlg = False
            If blnSetting Then Return True
            If printDs Is Nothing OrElse printDs.Tables.Count = 0 Then Return False
            doc = New ReportViewerStub.ReportDocument(reportID, printDs, rptFile)
            Return True
        End Function

        ''' <summary>プレビュー（設定モードでは印刷設定画面）。プレビューから印刷したら PrintOutFlg が True</summary>
        Public Sub ShowDialog()
            If settingMode Then
                Using f As New ClsPrintSub(reportID, PrinterName, Copies)
                    If f.ShowDialog() = DialogResult.OK Then
                        ' Without a settings file the chosen printer and copies are discarded.
                        If String.IsNullOrEmpty(settingFile) Then Return
                        Dim gn As New IT2CommonLib.clsGeneralXml(settingFile)
                        gn.initWriteXml()
                        gn.setEditValue(reportID, "PRINTER", f.PrinterName)
                        gn.setEditValue(reportID, "COPIES", f.Copies.ToString)
                        gn.xmlFileMake()
                    End If
                End Using
                Return
            End If
            ' プレビューの印刷も設定のプリンタ・部数で（Mono は無いプリンタの名に例外を出すが、名は残り、印刷が無いと知らせる）
            Try
                If PrinterName <> "" Then doc.PrinterSettings.PrinterName = PrinterName
            Catch ex As NullReferenceException
            End Try
            doc.PrinterSettings.Copies = CShort(Copies)
            ' outFlg takes the preview result, True when the user printed from it.
            outFlg = doc.ShowPreview(Form.ActiveForm)
        End Sub

        ''' <summary>設定のプリンタ・部数で直接印刷する</summary>
        Public ReadOnly Property PrintReport() As Boolean
            Get
                ' Each read of this property prints again and updates PrintOutFlg.
                outFlg = doc.Print(PrinterName, Copies)
                Return outFlg
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            ' doc is cleared, so a second Dispose does nothing.
            If doc IsNot Nothing Then doc.Dispose()
            doc = Nothing
        End Sub
    End Class
End Namespace
