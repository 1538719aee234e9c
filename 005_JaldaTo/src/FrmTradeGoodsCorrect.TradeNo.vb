' Adds trade-number handling to the goods-correction form: advancing the auto-number counter,
' checking whether the current number already exists, and giving visual and edit-state feedback.
' updateAutoTradeNo reads the counter row and writes the next number inside one transaction.
' checkTradeNo looks up the current number. The remaining routines mark data as changed, highlight
' differing text boxes and lock or unlock the search controls.
Imports IT2DBEngine
Imports System.Data.SqlClient
Imports IT2CommonLib
Imports CyveVex.MasterManage
Imports JaldaTo.OT2011SEL



Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region "クラス内変数定義"
	'損紀用　最終インサートした取引NO
#End Region


#Region "オートナンバーから取得した悩む数"
	''' <summary>
	''' Returns True only after the new next number is committed; every failure path returns False
	''' after rolling back any transaction it began.
	''' </summary>
	Private Function updateAutoTradeNo() As Boolean
		Dim engine As IT2DBEngine.clsBaseEngine = Nothing
		Dim blnTransStart As Boolean = False
		Try
			Dim strUpdateMinNum As String
			Dim strUpdateMaxNum As String
			Dim rowAuto As DataRow
			Dim rowUpdate As DataRow
			Dim strSQL As String
			Dim utl As New IT2DBEngine.clsSQLEdit
			Dim EListAutoNum As New IT2CommonLib.IT2EXHashTable
			Dim cditionAuto As New IT2CommonLib.IT2EXHashTable
            If IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Text)
                Return False
            End If
			engine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S("grpAutoNum"))
            If IsNothing(engine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Text)
                Return False
            End If

			' Fills the counter row by reference; with no row nothing is started and False is
			' returned.
			Me.getItemDataAry(rowAuto)

			If rowAuto Is Nothing Then Return False
			engine.engineTransStart()
			' Set right after the transaction starts so the catch block rolls back only a
			' transaction that really exists.
			blnTransStart = True
			'取引NO
			strUpdateMinNum = rowAuto(scr.getSingleBindDBColumnName("MIN_NUM"))
			strUpdateMaxNum = rowAuto(scr.getSingleBindDBColumnName("MAX_NUM"))

			' Wraps around at the range limit. With MIN_NUM 1 and MAX_NUM 999, a current number of
			' 999 stores 1 as the next number. Otherwise 500 stores 501.
			If strUpdateTradeNoKinki = strUpdateMaxNum Then
				EListAutoNum.Add(scr.getSingleBindDBColumnName("NXT_TRADENUM"), strUpdateMinNum)
			Else
				EListAutoNum.Add(scr.getSingleBindDBColumnName("NXT_TRADENUM"), strUpdateTradeNoKinki + 1)
			End If
			engine.makeDataRowUpdate(rowUpdate, "AUTONUM_UPDATE")
			strSQL = utl.makeSQLUpdate(rowUpdate, EListAutoNum, AutoNumWHash, cditionAuto, "")
            ' A positive return from executeSQL is taken as failure, and the whole transaction is
            ' rolled back.
            If engine.executeSQL(strSQL) > 0 Then
                engine.engineTransRollBack()
                Return False
            End If

            engine.engineTransCommit()
			Return True

		Catch ex As Exception
			If blnTransStart Then engine.engineTransRollBack()
			MsgBox("List更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Text)
			Return False
		End Try
	End Function

#End Region

#Region "条件変更処理チェック"
	''' <summary>
	''' Returns 1 when a matching trade row exists and -1 when none matches or an error is caught.
	''' </summary>
	Private Function checkTradeNo(ByVal strCheckType As String) As Integer

		Try
            Dim dtrAutoNumAry() As DataRow
			Dim hstAutoNumWhere As New IT2EXHashTable
			hstAutoNumWhere.Add(scr.getGroupBindDBColumnName("txtK"), Format(strUpdateTradeNoKinki, "000000000"))
            ' Only "ALL" fills the array. Any other type leaves it Nothing, so the Length check
            ' throws and the catch returns -1.
            Select Case strCheckType
                Case "ALL"
                    '全取引チェック
					scr.setSingleDBData("grpTradeNo", hstAutoNumWhere)
					scr.getSingleDBDataRowAry(dtrAutoNumAry, "grpTradeNo", hstAutoNumWhere)

            End Select

			If dtrAutoNumAry.Length = 0 Then
				Return -1
			Else
				Return 1
			End If
		Catch ex As Exception
			MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Text)
			Return -1
		End Try
	End Function
#End Region

#Region "データチェンジ"
	Private Sub txtFG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

		Try
			' Any edit enables the toolbar buttons and sets the unsaved-change flag.
			Me.setToolButton(True)
			Me.blnDataChange = True
		Catch ex As Exception
			MsgBox("画面の作成に失敗しました(納品日)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
		End Try
	End Sub
#End Region


#Region "赤フォント設定"
	Private Function setRedText(ByVal blnOn As Boolean) As Boolean
		Try
			If blnOn = True Then
				' Compares each visible txtK box with its txtZ partner after trimming. A
				' mismatching txtZ turns pink and a match clears its color.
				For ix As Integer = 1 To 4
					If CType(cllList("txtK" & ix.ToString), IT2EXCtextBox).Visible Then
						If CType(cllList("txtK" & ix.ToString), IT2EXCtextBox).Text.Trim = CType(cllList("txtZ" & ix.ToString), IT2EXCtextBox).Text.Trim Then
							CType(cllList("txtZ" & ix.ToString), IT2EXCtextBox).BackColor = System.Drawing.Color.Empty
						Else
							CType(cllList("txtZ" & ix.ToString), IT2EXCtextBox).BackColor = System.Drawing.Color.FromArgb(255, 255, 208, 209)
						End If
					End If
				Next
			ElseIf blnOn = False Then
				' Clearing resets all four txtZ boxes, whether or not they are visible.
				For ix As Integer = 1 To 4
					CType(cllList("txtZ" & ix.ToString), IT2EXCtextBox).BackColor = System.Drawing.Color.Empty
				Next
			End If
			Return True
		Catch ex As Exception
			MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Text)
			Return False
		End Try
	End Function
#End Region

#Region "検索キー（損紀）"
	Private Sub setKinkiEnabled(ByVal bln As Boolean)
		Try
				Me.cboKeyNo.Enabled = bln
				Me.grpWhere.Enabled = bln
				Me.grpList.Enabled = bln

		Catch ex As Exception
			MsgBox(ex.Message & ex.StackTrace)
			' Shows the error and then throws it again, so the caller also sees the failure.
			Throw ex
        End Try
    End Sub
#End Region

End Class
