Imports System.IO

''' <summary>
''' 請求・支払の締日計算。締日は支払法人マスタ（GN_PayerManage.xml の CLAIM_DAY、カンマ区切り、99=末日）による
''' </summary>
Public Class clsInvoicePaymentCommonFunc
    ''' <summary>
    ''' Reads each payer's cut-off days from the payer XML file in the chain XML folder held by
    ''' info, and works out the closing period around a date. getCutOffDay returns a sorted
    ''' two-digit day list with duplicates removed. getCutOffEndDate and getCutOffStartDate both
    ''' pass that list to getBeforeCutOffDate, which walks back month by month. The start date is
    ''' the day after the cut-off that comes before the end date.
    ''' </summary>
    Private info As IT2ShareInfo.clsShareInfo

    Private Const c_GN_FILE As String = "GN_PayerManage.xml"
    Private Const c_GN_CLAIM_DAY As String = "CLAIM_DAY"
    Private Const c_GN_VALUE As String = "VALUE"
    Private Const c_LAST_DAY As String = "99"

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        info = paraInfo
    End Sub

    ''' <summary>
    ''' 締日の一覧（２桁の日付文字列、"99"は末日）。支払法人コードを渡すとその支払法人の締日
    ''' </summary>
    Public Function getCutOffDay(Optional ByVal payerCd As String = "") As ArrayList
        Dim ary As New ArrayList
        Dim rows() As DataRow = Nothing
        Dim gnXml As New IT2CommonLib.clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, c_GN_FILE))

        If gnXml.initWriteXml() = False Then
            Throw New Exception("支払法人情報ファイルの読み込みに失敗しました")
        End If
        gnXml.getDataRowAry(rows, c_GN_CLAIM_DAY)
        For Each dr As DataRow In rows
            ' An empty payerCd keeps every payer's days and merges them into one list.
            If payerCd <> "" AndAlso Convert.ToString(dr("KEY2")) <> payerCd Then Continue For
            For Each strDay As String In Convert.ToString(dr(c_GN_VALUE)).Split(","c)
                '２桁に調整
                strDay = strDay.Trim.PadLeft(2, "0"c)
                ' Blank or zero entries pad to "00" and are dropped. The two-digit padding keeps
                ' text order the same as numeric order, with "99" last.
                If strDay <> "00" AndAlso Not ary.Contains(strDay) Then ary.Add(strDay)
            Next
        Next
        ary.Sort()
        Return ary
    End Function

    ''' <summary>
    ''' 基準日以前で最も近い締日（締め期間の終了日）
    ''' </summary>
    Public Function getCutOffEndDate(ByVal cutOffDay As ArrayList, ByVal baseDate As Date) As Date
        Return getBeforeCutOffDate(cutOffDay, baseDate.Date)
    End Function

    ''' <summary>
    ''' 締め期間の開始日（終了日の前の締日の翌日）
    ''' </summary>
    Public Function getCutOffStartDate(ByVal cutOffDay As ArrayList, ByVal endDate As Date) As Date
        ' Example with days 10 and 99 and an end date of 10 March 2023: the search from 9 March
        ' finds no day in March, finds 28 February, and adds one day to give 1 March.
        Return getBeforeCutOffDate(cutOffDay, endDate.Date.AddDays(-1)).AddDays(1)
    End Function

    ''' <summary>
    ''' 日付文字列（yyyyMMdd 他）を日付に変換
    ''' </summary>
    Public Function cnvString2Date(ByVal strDate As String) As Date
        Dim d As Date
        ' Any text that is not yyyyMMdd goes to CDate, which depends on the current culture and
        ' throws on text it cannot read.
        If Date.TryParseExact(strDate, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) Then Return d
        Return CDate(strDate)
    End Function

    Private Function getBeforeCutOffDate(ByVal cutOffDay As ArrayList, ByVal baseDate As Date) As Date
        Dim ret As Date = Date.MinValue
        Dim ym As Date
        Dim lastDay As Integer
        Dim d As Date

        '当月から１年前まで遡る
        For i As Integer = 0 To 12
            ym = baseDate.AddMonths(-i)
            lastDay = Date.DaysInMonth(ym.Year, ym.Month)
            For Each strDay As String In cutOffDay
                '99は末日、その月に無い日は対象外
                If strDay = c_LAST_DAY Then
                    d = New Date(ym.Year, ym.Month, lastDay)
                ElseIf CInt(strDay) <= lastDay Then
                    d = New Date(ym.Year, ym.Month, CInt(strDay))
                Else
                    Continue For
                End If
                If d <= baseDate AndAlso d > ret Then ret = d
            Next
            ' The latest match in the nearest month wins. Thirteen months are checked before the
            ' method throws.
            If ret <> Date.MinValue Then Return ret
        Next
        Throw New Exception("締日が設定されていません")
    End Function

End Class
