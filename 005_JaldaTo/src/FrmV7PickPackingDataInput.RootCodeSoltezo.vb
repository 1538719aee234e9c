' Runs two conditional UPDATEs inside one transaction on the table named by the screen's extra
' settings. The first sets the route column to '01' where the direct-delivery column equals the
' final-delivery column. The second sets it to '02' where they differ or the direct one is null.
' Both also require a ship-fix date and no ship-trans date. Engine, SQL id, table and column names
' all come from scr.getExtraValue. If either statement fails, both are rolled back and False is
' returned; exceptions go to the caller.
Imports IT2InOutCtl
Imports IT2CommonLib.IT2EXHashTable
Imports IT2DBEngine
Imports System.Windows.Forms

Partial Public Class FrmV7PickPackingDataInput
    Inherits FrmV7InputBase

    Public Function updateRootCD_soltezo() As Boolean

        Try
            Dim Engine_Name As String = scr.getExtraValue("ENGINE_NAME")
            Dim SqlName As String = scr.getExtraValue("UPDATE_SQL_ID")
            Dim DataTableName As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim Sql As String
            Dim whereHt As IT2CommonLib.IT2EXHashTable
            Dim DtRow As DataRow
            Dim sqlEdit As clsSQLEdit
            Dim engine As clsBaseEngine

            ' 設定項目を取得
            Dim routeColumn As String = scr.getExtraValue("ROUTE_CD")
            Dim finlDelvColumn As String = scr.getExtraValue("FINL_DELV_CD")
            Dim direDelvColumn As String = scr.getExtraValue("DIRCT_DELV_CD")
            Dim shipfixColumn As String = scr.getExtraValue("SHIPFIX_DATE")
            Dim shiptransColumn As String = scr.getExtraValue("SHIPTRANS_DATE")

            sqlEdit = New clsSQLEdit

            ' The engine is looked up by the configured name and started here if it is not already
            ' running, so the caller need not open it first.
            engine = info.DBECTL.getEngine(Engine_Name)

            ' エンジンが利用出来る状態にあるか調べる
            If engine.engineStatus = False Then
                ' エンジンを立ち上げる
                engine.engineStart(True)
            End If

            whereHt = New IT2CommonLib.IT2EXHashTable
            Dim setHt As New IT2CommonLib.IT2EXHashTable
            Dim hsPick As New IT2CommonLib.IT2EXHashTable

            ' 検索条件作成
            scr.setDBWhereHashChainCode(DataTableName, whereHt)
            ' whereHt receives the chain-code and user-code conditions from scr; these become the
            ' generated WHERE that both updates share.
            scr.setDBWhereHashUserCode(DataTableName, whereHt)

            '----------------------------------------------------------------------
            ' 納品経路１の自動更新
            '----------------------------------------------------------------------
            hsPick.Add(routeColumn, "01")

            engine.makeDataRowUpdate(DtRow, SqlName)    ' DBデータ行作成
            Sql = sqlEdit.makeSQLUpdate(DtRow, hsPick, whereHt, setHt, "")

            ' These conditions are appended as raw text after the generated SQL, so the configured
            ' column settings must be plain column names that are valid in this position.
            Sql = Sql & " AND " & direDelvColumn & " = " & finlDelvColumn
            Sql = Sql & " AND " & shipfixColumn & " IS NOT NULL"
            Sql = Sql & " AND " & shiptransColumn & " IS NULL"

            ' 更新SQL実行
            engine.engineTransStart()
            ' A return value of 0 from executeSQL counts as success; any other value rolls back
            ' the open transaction.
            If engine.executeSQL(Sql) = 0 Then
            Else
                engine.engineTransRollBack()
                MsgBox("納品経路１の自動更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '----------------------------------------------------------------------
            ' 納品経路２の自動更新
            '----------------------------------------------------------------------
            Sql = Sql.Replace(routeColumn & "='01'", routeColumn & "='02'")
            ' The second statement is built from the first one's text. The route value becomes
            ' '02' and the equality test becomes "differs or is null", so between them the two
            ' updates cover every direct-delivery value while keeping the same base WHERE.
            Sql = Sql.Replace(direDelvColumn & " = " & finlDelvColumn, "(" & direDelvColumn & " <> " & finlDelvColumn & " OR " & direDelvColumn & " IS NULL)")

            ' 更新SQL実行
            If engine.executeSQL(Sql) = 0 Then
                ' Commit happens only here, so the route '01' update is never kept unless the
                ' route '02' update also succeeds.
                engine.engineTransCommit()
            Else
                engine.engineTransRollBack()
                MsgBox("納品経路２の自動更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True

        Catch ex As Exception
            '上位関数へエラーを投げる
            Throw ex

        End Try

    End Function


End Class
