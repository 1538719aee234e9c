' Helpers for this form that build CSV text and read field values. makeCSVColumn turns one value
' into a field ending in a comma, so callers can append fields one after another and then trim the
' last comma with removeC. getInputString returns either a value from the row or the given key
' itself, and returns empty when a chosen column of the row is empty. getDataFromInputDataSet
' finds a row's "Column" + number field through the scr column mapping, and getInputAreaData reads
' from the htInputArea table.
Option Explicit On

Imports IT2CommonLib
Imports IT2ShareInfo
Imports IT2DBEngine
Imports CyveVex
Imports IT2Communication
Imports IT2Logger.ClsLogger
Imports GrapeCity.Win.MultiRow


Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

#Region "プライベートメソッド"

    '************************************************
    '機能      : CSV1カラム分の文字列を作成する処理
    '引数      : strValue 値、strType 出力形式
    '戻り値    : CSVカラム文字列
    '************************************************
    Private Function makeCSVColumn(ByVal strValue As String, Optional strType As Integer = 0) As String
        Try
            ' strType sets the format. For "abc": 0 gives "abc" in quotes plus a comma, and 1
            ' gives abc, without quotes. For the value "0": 2 gives a bare comma, and 3 gives an
            ' empty quoted field plus a comma. Any other strType is formatted like 0.
            Select Case strType
                Case 0
                    Return """" & strValue & ""","
                Case 1
                    Return strValue & ","
                Case 2
                    If strValue = "0" Then
                        Return ","
                    Else
                        Return strValue & ","
                    End If
                Case 3
                    If strValue = "0" Then
                        Return """"","
                    Else
                        Return """" & strValue & ""","
                    End If

                Case Else
                    Return """" & strValue & ""","
            End Select
        Catch ex As Exception
            ' Errors are rethrown with the method name added, so the caller's message shows which
            ' helper failed.
            Throw New Exception("CSVカラム作成処理にて予期せぬエラーが発生しました[makeCSVColumn]" & vbCrLf & ex.Message)
        Finally
        End Try

    End Function

    '************************************************
    '機能      : 文字列末尾のカンマを削除する
    '引数      : strValue 対象文字列
    '戻り値    : カンマ削除後の文字列
    '************************************************
    Private Function removeC(ByVal strValue As String) As String
        Try
            Dim rtnStr As String = ""

            ' Empty input skips the check, so Substring is never called with a negative index.
            If strValue.Length > 0 Then
                ' For example, "a,b," becomes "a,b". If the string has no trailing comma, rtnStr
                ' stays at its initial empty value.
                If strValue.Substring(strValue.Length - 1, 1) = "," Then
                    rtnStr = strValue.Substring(0, strValue.Length - 1)
                End If
            End If

            Return rtnStr

        Catch ex As Exception
            Throw New Exception("カンマ削除処理にて予期せぬエラーが発生しました[removeC]" & vbCrLf & ex.Message)
        End Try

    End Function

    '************************************************
    '機能      : 補完完了フラグに応じたデータの取得
    '戻り値    : 取得した文字列
    '************************************************
    Private Function getInputString(ByVal targetDr As DataRow, ByVal returnTarget As String, _
                                    FixFlag As Boolean, ByVal strColumn As String) As String
        Try
            'ADD 2013/7/1 start
            Dim comFunc As New ClsFuncDataSet

            Dim keysData As String = String.Empty
            Dim inputStrData As String = String.Empty
            Dim nowData As String = String.Empty

            '補完完了フラグがFalseならvalue、Trueならkeyをセット
            If FixFlag = False Then
                inputStrData = comFunc.DB2String(targetDr.Item(returnTarget))
            Else
                inputStrData = returnTarget
            End If
            'ADD end

            nowData = comFunc.DB2String(targetDr.Item(strColumn))

            '補完中データが空の場合は空をセットし
            '補完中データが入っている場合は、補完完了フラグに応じてKeyもしくはvalueをセット
            If keysData & nowData = String.Empty Then
                Return String.Empty
            Else
                Return inputStrData
            End If

        Catch ex As Exception
            Throw New Exception("値取得処理にて予期せぬエラーが発生しました[getInputString]" & vbCrLf & ex.Message)
        End Try
    End Function

    '2014/01/29 add-s
    ''' <summary>
    ''' 行番号に応じて入力データセットの値を設定する
    ''' </summary>
    Private Function getDataFromInputDataSet(ByVal dr As DataRow, ByVal DBColName As String) As String
        Try
            Dim ColNumber As Integer = 0
            Dim strWork As String = String.Empty

            ColNumber = scr.getGridDBColNoFromBindColName("mrTmpl_NonPack_3", DBColName, String.Empty)

            strWork = String.Empty

            ColNumber = scr.getGridDBColNoFromBindColName("mrTmpl_NonPack_3", DBColName, String.Empty)
            ' A column number of 0 means DBColName has no bound column in the grid template, so
            ' the result is empty. For example, 5 reads dr("Column5").
            If ColNumber <> 0 Then
                strWork = GetStringItem(dr.Item("Column" & ColNumber))
            Else
                strWork = String.Empty
            End If

            Return strWork

        Catch ex As Exception
            Throw New Exception("値取得処理にて予期せぬエラーが発生しました[getDataFromInputDataSet]" & vbCrLf & ex.Message)
        End Try

    End Function
    '2014/01/29 add-e

    Private Function getInputAreaData(ByVal DBColName As String) As String
        Try

            ' A name that is not in htInputArea gives an empty string and does not raise an error.
            If htInputArea.Contains(DBColName) = True Then
                Return comFunc.DB2String(IT2CommonLib.GetStringItem(htInputArea(DBColName)))
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Throw New Exception("値取得処理にて予期せぬエラーが発生しました[getInputAreaData]" & vbCrLf & ex.Message)
        End Try
    End Function
#End Region


End Class
