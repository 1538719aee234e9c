' Loads output data for the shipping screen into a DataSet by running a configured SQL ID through
' a database engine. Each getOutData_ function reads the engine name, SQL ID and field-table key
' from the screen's extra values, and starts the engine if it is not running. It then fills a
' WHERE hash with chain-code and user-code conditions and calls getDataDataSet with an empty range
' hash. The two packing functions also add the selected combo-box condition through makeSQLWhere;
' the non-pack function does not. Exceptions show a message box and return False.
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports IT2CommonLib
Imports IT2DBEngine

Imports GrapeCity.Win.MultiRow

Imports System.Windows.Forms.Form

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form


    '-------------------------------------------------------------------------------------------------
    'Constant Values
    '-------------------------------------------------------------------------------------------------

    Private Function getOutData_Packing(ByRef tmpDs As DataSet) As Boolean
        Try

            ' The caller's variable is replaced before anything else, so after a False return it
            ' may hold an empty DataSet rather than its old contents.
            tmpDs = New DataSet

            Dim dbEngine As String = scr.getExtraValue("ENGINE_NAME")
            Dim SQLID As String = scr.getExtraValue(c_DATA_OUT_PACKING_SQL_ID)
            Dim fieldHash As String = scr.getExtraValue(c_DATA_OUT_PACKING_TABLE)


            ' The engine comes from the shared controller, so starting it here leaves it running
            ' for other callers too.
            Dim sqlengine As clsBaseEngine = info.DBECTL.getEngine(dbEngine)

            If sqlengine.engineStatus <> True Then
                sqlengine.engineStart()

            End If

            Dim WHash As New IT2EXHashTable
            ' Nothing is ever added to this hash, so the query runs with no range conditions.
            Dim RangeWhash As New IT2EXHashTable

            'WHERE部の生成
            scr.setDBWhereHashChainCode(fieldHash, WHash)
            scr.setDBWhereHashUserCode(fieldHash, WHash)

            ' DataType 0 selects the combo-box branch. It runs after the chain-code and user-code
            ' entries, so all three conditions end up in one hash.
            makeSQLWhere(WHash, 0)

            ' A failed query returns False with no message; only exceptions reach the message box.
            If Not sqlengine.getDataDataSet(tmpDs, SQLID, WHash, RangeWhash) Then

                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            Return False
        End Try
    End Function
    ''' <summary>
    ''' This builds exactly the same query as getOutData_Packing, using the same SQL ID and table
    ''' keys.
    ''' </summary>
    Private Function getOutData_PackingForPickPack(ByRef tmpDs As DataSet) As Boolean
        Try

            tmpDs = New DataSet

            Dim dbEngine As String = scr.getExtraValue("ENGINE_NAME")
            Dim SQLID As String = scr.getExtraValue(c_DATA_OUT_PACKING_SQL_ID)
            Dim fieldHash As String = scr.getExtraValue(c_DATA_OUT_PACKING_TABLE)


            Dim sqlengine As clsBaseEngine = info.DBECTL.getEngine(dbEngine)

            If sqlengine.engineStatus <> True Then
                sqlengine.engineStart()

            End If

            Dim WHash As New IT2EXHashTable
            Dim RangeWhash As New IT2EXHashTable

            'WHERE部の生成
            scr.setDBWhereHashChainCode(fieldHash, WHash)
            scr.setDBWhereHashUserCode(fieldHash, WHash)

            makeSQLWhere(WHash, 0)

            If Not sqlengine.getDataDataSet(tmpDs, SQLID, WHash, RangeWhash) Then

                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            Return False
        End Try
    End Function

    Private Function getOutData_NonPack(ByRef tmpDs As DataSet) As Boolean
        Try

            tmpDs = New DataSet

            Dim dbEngine As String = scr.getExtraValue("ENGINE_NAME")
            Dim SQLID As String = scr.getExtraValue("DATA_OUT_NONPACK_SQL_ID")
            Dim fieldHash As String = scr.getExtraValue("DATA_OUT_NONPACK_TABLE")


            Dim sqlengine As clsBaseEngine = info.DBECTL.getEngine(dbEngine)

            If sqlengine.engineStatus <> True Then
                sqlengine.engineStart()

            End If

            Dim WHash As New IT2EXHashTable
            Dim RangeWhash As New IT2EXHashTable

            'WHERE部の生成
            scr.setDBWhereHashChainCode(fieldHash, WHash)
            ' makeSQLWhere is not called here, so the non-pack output ignores the radio buttons
            ' and combo boxes.
            scr.setDBWhereHashUserCode(fieldHash, WHash)


            If Not sqlengine.getDataDataSet(tmpDs, SQLID, WHash, RangeWhash) Then

                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            Return False
        End Try
    End Function
    ''' <summary>
    ''' The Boolean result is ignored by the callers shown. If neither radio button is checked, no
    ''' condition is added in either branch.
    ''' </summary>
    Private Function makeSQLWhere(ByRef WHash As IT2EXHashTable, ByVal DataType As Integer) As Boolean
        Try
            ' Mode 1 adds the combo text as a raw value under a column name read from extra
            ' values. Any other value, such as 0, lets the screen helper build the condition from
            ' the combo box keyed by its control name.
            If DataType = 1 Then
                If rdbWhere1.Checked = True Then
                    WHash.Add(scr.getExtraValue("SHIPMENT_KEY_COLUMN_1"), cboWhere1.Text.ToString)
                ElseIf rdbWhere2.Checked = True Then
                    WHash.Add(scr.getExtraValue("SHIPMENT_KEY_COLUMN_2"), cboWhere2.Text.ToString)
                End If
            Else
                If rdbWhere1.Checked = True Then
                    scr.setDBWhereHashWithComboBox(cboWhere1, cboWhere1.Name, WHash, "")
                ElseIf rdbWhere2.Checked = True Then
                    scr.setDBWhereHashWithComboBox(cboWhere2, cboWhere2.Name, WHash, "")
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            Return False
        End Try
    End Function

End Class
