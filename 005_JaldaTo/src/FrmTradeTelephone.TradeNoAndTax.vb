' Issues slip numbers from a single auto-numbering row and calculates consumption tax for the
' trade telephone screen. getItemDataAry loads that row and rebuilds the shared AutoNumWHash
' filter. getAutoTradeNo offsets the stored next number, keeps it inside the row's minimum–maximum
' range, formats it and may append a check digit. It saves the raw number in strUpdateTradeNo.
' updateAutoTradeNo must run after getAutoTradeNo, because it writes back the number that follows
' strUpdateTradeNo through the caller's engine, filtered by AutoNumWHash. getTaxCal derives tax
' from ListDr's tax type and rate and rounds it by the chain's settings.
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports CyveVex
Imports IT2InOutCtl
Imports System.Data.SqlClient
Imports IT2CommonLib.FUNCTION

Partial Public Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails
#Region "伝票番号採番・消費税計算"

    ''' <summary>
    ''' 自動採番(伝票番号)の作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function getAutoTradeNo(ByVal i As Double) As String
        Try
            Dim AutoNumDR As DataRow = Nothing
            Dim stiTradeNo As String = ""
            Dim stiMinNo As String = ""
            Dim stiMaxNo As String = ""
            Dim stiFormat As String = ""
            Dim stiCheck As String = ""
            Dim stoTradeNo As String = ""

            '自動採番
            getItemDataAry(AutoNumDR)
            ' When no auto-numbering row was loaded, the string "False" is returned in place of a
            ' slip number, so callers must test for it.
            If AutoNumDR Is Nothing Then
                Return "False"
            Else
                '値取り
                stiTradeNo = AutoNumDR.Item(scr.getSingleBindDBColumnName("NXT_TRADENUM"))
                stiMinNo = AutoNumDR.Item(scr.getSingleBindDBColumnName("MIN_NUM"))
                stiMaxNo = AutoNumDR.Item(scr.getSingleBindDBColumnName("MAX_NUM"))
                stiFormat = AutoNumDR.Item(scr.getSingleBindDBColumnName("FORMAT"))
                stiCheck = AutoNumDR.Item(scr.getSingleBindDBColumnName("CHECK_DISIT"))
                'オートナンバリング
                AutoMaster = New CyveVex.FrmAutoNumberingMaster(Info)

                ' The offset i is added to the stored next number; e.g. a next number of 500 with
                ' i = 1 gives 501, which is then checked against the range.
                stiTradeNo = CDbl(stiTradeNo) + i

                ' 採番より取得した伝票Noが採番範囲より上なら採番開始NOの設定
                If stiTradeNo > CDbl(stiMaxNo) Then
                    stiTradeNo = stiMinNo
                Else
                    If stiTradeNo < CDbl(stiMinNo) Then
                        stiTradeNo = stiMinNo
                    End If
                End If

                ' チェック桁ありの場合はフォーマットを9桁に切り詰める
                If stiCheck <> 0 Then
                    ' With a check digit, a format of ten or more characters keeps only its second
                    ' to tenth characters, leaving room for the digit appended below.
                    If stiFormat.Length >= 10 Then
                        stiFormat = stiFormat.Substring(1, 9)
                    End If
                End If

                ' The raw, unformatted number is kept in strUpdateTradeNo so updateAutoTradeNo can
                ' compute the next stored number from it.
                strUpdateTradeNo = stiTradeNo

                stoTradeNo = Format(CDbl(stiTradeNo), stiFormat) '実行
                Dim stoTradeNo2 As String
                If stiCheck <> 0 Then ' チェック桁生成
                    ' The check digit is computed from the formatted number, and when the combined
                    ' text exceeds ten characters only its last ten are kept; e.g. nine formatted
                    ' digits plus one check digit give exactly ten.
                    stoTradeNo2 = stoTradeNo & AutoMaster.CheckDidit_Calculation(stoTradeNo, stiCheck)
                    If stoTradeNo2.Length > 10 Then
                        stoTradeNo2 = stoTradeNo2.Substring(stoTradeNo2.Length - 10, 10)
                    End If
                Else
                    stoTradeNo2 = stoTradeNo
                End If

                Return stoTradeNo2
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 自動採番の採番空間を作成
    ''' </summary>
    ''' <param name="AutoNumDr"></param>
    ''' <remarks></remarks>
    Private Sub getItemDataAry(ByRef AutoNumDr As DataRow)
        Try
            '自動採番
            AutoNumWHash = New IT2CommonLib.IT2EXHashTable
            scr.setSingleBindDBWhere("grpAutoNum", "", AutoNumWHash)
            scr.setSingleDBData("grpAutoNum", AutoNumWHash)
            scr.getSingleDBDataRow(AutoNumDr, "grpAutoNum", AutoNumWHash, 0)
        Catch ex As Exception
            ' Failures are shown to the user rather than thrown, so callers, which pass Nothing,
            ' then find no row and stop.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' 自動採番の次番号の更新を行う
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function updateAutoTradeNo(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            Dim stiMinNo As String = ""
            Dim stiMaxNo As String = ""
            Dim mySQLEdit As New IT2DBEngine.clsSQLEdit
            Dim SQL As String
            Dim BindHash As New IT2CommonLib.IT2EXHashTable
            Dim WHereHash As New IT2CommonLib.IT2EXHashTable
            Dim UpDataDR As DataRow = Nothing
            Dim AutoNumDr As DataRow = Nothing

            ' The row is reloaded so MIN_NUM and MAX_NUM are current and AutoNumWHash is rebuilt
            ' for the WHERE clause below.
            getItemDataAry(AutoNumDr)
            If AutoNumDr Is Nothing Then Return "False"

            stiMinNo = AutoNumDr.Item(scr.getSingleBindDBColumnName("MIN_NUM"))
            stiMaxNo = AutoNumDr.Item(scr.getSingleBindDBColumnName("MAX_NUM"))

            ' 採番した伝票Noが採番範囲の上限なら採番開始NOの設定
            If strUpdateTradeNo = CDbl(stiMaxNo) Then
                BindHash.Add(scr.getSingleBindDBColumnName("NXT_TRADENUM"), stiMinNo)
            Else
                BindHash.Add(scr.getSingleBindDBColumnName("NXT_TRADENUM"), strUpdateTradeNo + 1)
            End If

            MyEngine.makeDataRowUpdate(UpDataDR, "AUTONUM_UPDATE")
            SQL = mySQLEdit.makeSQLUpdate(UpDataDR, BindHash, AutoNumWHash, WHereHash, "")
            ' A positive count from executeSQL yields False, and zero or less yields True; any
            ' exception is shown in a message box and also yields False.
            If MyEngine.executeSQL(SQL) > 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox("List更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function

    Private Function getTaxCal(ByVal tax As Double, ByVal kind As Integer) As Double
        Try

            Dim TaxType As String
            ' A null or empty tax type is treated as "00", which produces no tax.
            If ListDr.Item(scr.getExtraValue("TAXTYPE_CD")) Is DBNull.Value Or ListDr.Item(scr.getExtraValue("TAXTYPE_CD")) Is String.Empty Then
                TaxType = "00"
            Else
                TaxType = ListDr.Item(scr.getExtraValue("TAXTYPE_CD"))
            End If

            Dim dtl_TaxRate As Double

            ' A null or zero detail rate falls back to the chain-wide rate Info.CHAIN_TAX_RATE.
            If ListDr.Item(scr.getExtraValue("TAX_RATE")) Is DBNull.Value Then
                dtl_TaxRate = Info.CHAIN_TAX_RATE
            ElseIf ListDr.Item(scr.getExtraValue("TAX_RATE")) = 0 Then
                dtl_TaxRate = Info.CHAIN_TAX_RATE
            Else
                dtl_TaxRate = ListDr.Item(scr.getExtraValue("TAX_RATE"))
            End If

            Dim datu As Double
            Select Case TaxType
                Case "00", "03", "04"
                    datu = 0
                Case "01"
                    ' Type "01" extracts tax already included in the amount: 1100 at rate 10 gives
                    ' 1100 × 10 / 110 = 100.
                    datu = tax * dtl_TaxRate / (100 + dtl_TaxRate)
                Case "02", "05"
                    ' Types "02" and "05" add tax on top of the amount: 1000 at rate 10 gives 1000
                    ' × 10 / 100 = 100.
                    datu = tax * dtl_TaxRate / 100
                Case Else
                    datu = 0
            End Select

            ' Kind 0 rounds by CHAIN_DECIMAL_TAX_CALC and kind 1 by CHAIN_DECIMAL_TAXSUM_CALC; any
            ' other kind or setting value returns the amount unrounded. For example, 1000 under
            ' type "01" at rate 10 gives 90.909..., which setting 1 makes 90.
            Select Case kind

                Case 0
                    Select Case Info.CHAIN_DECIMAL_TAX_CALC
                        '	0:四捨五入
                        Case 0
                            datu = RoundMath(datu, 0, 1)
                            '	1:切り捨て
                        Case 1
                            datu = RoundMath(datu, 0, 2)
                            '	2:切り上げ
                        Case 2
                            datu = RoundMath(datu, 0, 3)
                    End Select

                Case 1
                    Select Case Info.CHAIN_DECIMAL_TAXSUM_CALC
                        '	0:四捨五入
                        Case 0
                            datu = RoundMath(datu, 0, 1)
                            '	1:切り捨て
                        Case 1
                            datu = RoundMath(datu, 0, 2)
                            '	2:切り上げ
                        Case 2
                            datu = RoundMath(datu, 0, 3)
                    End Select

            End Select

            getTaxCal = datu
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
