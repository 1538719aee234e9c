Imports System.IO

Namespace Global.INFORMATION

    ''' <summary>
    ''' お知らせ：..\conf\Information.xml（行 CHAIN（空は全チェーン）, DATE(yyyyMMdd), TITLE, TEXT）
    ''' 既読は ..\conf\InformationRead.xml（行 CHAIN, VENDER, DATE）
    ''' </summary>
    Public Class ClsGETINFO
        Implements IDisposable

        Private Const c_INFO As String = "Information.xml"
        Private Const c_READ As String = "InformationRead.xml"
        ''' <summary>
        ''' Holds the last exception caught by judgmentNewInfo, which returns 4 when this is set.
        ''' </summary>
        Private m_ex As System.Exception = Nothing

        Public ReadOnly Property exception As System.Exception
            Get
                Return m_ex
            End Get
        End Property

        Private Function ConfFile(ByVal strName As String) As String
            Return Global.quateRen.quateRen.ITZ99Z.Combine("..\conf", strName)
        End Function

        ''' <summary>
        ''' A missing file gives an empty table named after the file; missing columns are added as
        ''' strings, so filters and three-value Rows.Add always find CHAIN, VENDER and DATE.
        ''' </summary>
        Private Function ReadTable(ByVal strName As String, ByVal ParamArray strCols() As String) As DataTable
            Dim ds As New DataSet
            If File.Exists(ConfFile(strName)) Then ds.ReadXml(ConfFile(strName))
            If ds.Tables.Count = 0 Then ds.Tables.Add(Path.GetFileNameWithoutExtension(strName))
            For Each strCol As String In strCols
                If Not ds.Tables(0).Columns.Contains(strCol) Then ds.Tables(0).Columns.Add(strCol)
            Next
            Return ds.Tables(0)
        End Function

        ''' <summary>
        ''' チェーンのお知らせ（新しい順）
        ''' </summary>
        Public Function getInfoList(ByVal strChainCD As String) As DataTable
            Dim dt As DataTable = ReadTable(c_INFO, "CHAIN", "DATE", "TITLE", "TEXT")
            ' Quotes in the code are doubled for the filter; DATE is sorted as text, which keeps
            ' the newest yyyyMMdd value first.
            Dim dv As New DataView(dt, "CHAIN IS NULL OR CHAIN = '' OR CHAIN = '" & strChainCD.Replace("'", "''") & "'", "DATE DESC", DataViewRowState.CurrentRows)
            Return dv.ToTable
        End Function

        Private Function getReadDate(ByVal strChainCD As String, ByVal strVenderCD As String) As String
            ' Only the first matching read record is used.
            Dim dr() As DataRow = ReadTable(c_READ, "CHAIN", "VENDER", "DATE").Select("CHAIN = '" & strChainCD.Replace("'", "''") & "' AND VENDER = '" & strVenderCD.Replace("'", "''") & "'")
            If dr.Length = 0 Then Return String.Empty
            Return dr(0)("DATE").ToString
        End Function

        ''' <summary>
        ''' 1：このバージョン（変更日）より新しい未読のお知らせあり、0：なし、4：例外（exception）
        ''' </summary>
        Public Function judgmentNewInfo(ByVal strChainCD As String, ByVal strVenderCD As String, ByVal strHenkoubi As String) As Integer
            Try
                Dim strRead As String = getReadDate(strChainCD, strVenderCD)
                For Each dr As DataRow In getInfoList(strChainCD).Rows
                    Dim strDate As String = dr("DATE").ToString
                    ' Both tests compare text; with no read record strRead is empty, so any notice
                    ' newer than strHenkoubi counts as unread.
                    If String.Compare(strDate, strHenkoubi) > 0 AndAlso String.Compare(strDate, strRead) > 0 Then Return 1
                Next
                Return 0
            Catch ex As System.Exception
                ' The failure is kept in exception for the caller instead of being shown.
                m_ex = ex
                Return 4
            End Try
        End Function

        ''' <summary>
        ''' チェーンの最新お知らせ日付
        ''' </summary>
        Public Function getNewDateRegist(ByVal strChainCD As String) As String
            Dim dt As DataTable = getInfoList(strChainCD)
            If dt.Rows.Count = 0 Then Return String.Empty
            ' The first row is the newest because getInfoList sorts by DATE descending.
            Return dt.Rows(0)("DATE").ToString
        End Function

        ''' <summary>
        ''' 既読日付を登録する
        ''' </summary>
        Public Sub setReadDate(ByVal strChainCD As String, ByVal strVenderCD As String, ByVal strDate As String)
            Dim dt As DataTable = ReadTable(c_READ, "CHAIN", "VENDER", "DATE")
            Dim dr() As DataRow = dt.Select("CHAIN = '" & strChainCD.Replace("'", "''") & "' AND VENDER = '" & strVenderCD.Replace("'", "''") & "'")
            If dr.Length = 0 Then
                ' Values are placed by position, in the column order the table has after
                ' ReadTable.
                dt.Rows.Add(strChainCD, strVenderCD, strDate)
            Else
                dr(0)("DATE") = strDate
            End If
            ' Fixed names keep the written element names the same whether the table was read from
            ' the file or newly created.
            dt.TableName = "InformationRead"
            dt.DataSet.DataSetName = "InformationReadConfiguration"
            ' The whole file is rewritten each time.
            dt.DataSet.WriteXml(ConfFile(c_READ))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dispose only clears the stored exception.
            m_ex = Nothing
        End Sub

    End Class

End Namespace
