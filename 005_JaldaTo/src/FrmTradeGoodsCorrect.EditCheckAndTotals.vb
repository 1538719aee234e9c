' Recalculates quantities and amounts in the trade-goods detail grid, keeps totals current, and
' guards closing and saving. Editing a row's Y or X quantity box runs txtYX_TextChanged, which
' derives the other quantity and both amounts through RoundMath and AmountPriceMath. It writes the
' results into the bound rows in ListDrAry, echoes them back to the boxes, and refreshes the
' totals with TotalCalculation. It also sets blnDataChange, which DataNextEditCheck reads before
' the toolbar exit and OnClosing let the form close. The save button may ask before it calls
' UpdateList, and it wraps its work in setTextBoxChangeEvent(False/True) so that clearing the key
' box does not fire the change handlers.
Option Explicit On 

Imports IT2DBEngine.clsDataConnect
Imports IT2CommonLib.ClsFunc
Imports IT2CommonLib.clsCommon
Imports IT2ShareInfo
Imports System.ComponentModel
Imports IT2ScreenCtl
Imports System.Text


Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region "　定数"
#End Region
#Region "　LIST表示なし"

    ''' <summary>
    ''' Puts the list area into an empty state when there are no rows to show. Change events are
    ''' turned off first so that DisplayInit's clearing does not start recalculation. If any step
    ''' throws, the error is shown and the form is closed.
    ''' </summary>
    Public Sub NoDataShow()
        Try
            setTextBoxChangeEvent(False)
            DisplayInit()                                               'LIST部の初期化
            grpList.Enabled = False
            '--コントロールを隠す
            scr.setGroupObjectVisibleFlase(grpList.Name, 0)
            Call setPagingOff()                     '明細スクロールボタン使用不可
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" + ControlChars.CrLf _
                   + ex.Message + ControlChars.CrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region
#Region "　前レコード、次レコード、終了時の編集データチェック"

    ''' <summary>
    ''' Returns True when the screen may move on or close: either nothing is pending in
    ''' blnDataChange, or the user agrees to discard the edits. If an exception occurs before the
    ''' result is assigned, the function returns its default False, which keeps the user on the
    ''' screen.
    ''' </summary>
    Private Function DataNextEditCheck() As Boolean
        Try
            If blnDataChange = True Then                    '編集中
                If MsgBox("編集中です編集中の情報を破棄してもよろしいですか？", vbYesNo + vbQuestion, Me.Text) = vbYes Then
                    DataNextEditCheck = True
                Else
                    DataNextEditCheck = False
                End If
            Else
                DataNextEditCheck = True
            End If
        Catch ex As Exception

        End Try
    End Function
#End Region
#Region "　終了ボタン押下時編集データチェック"

    Private Sub ctlToolBar_Exit_ButtonClick(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnClose.ButtonClick
        ' blnDataChange is cleared after confirmation so that OnClosing, which repeats the same
        ' check, does not ask a second time.
        If (DataNextEditCheck()) Then
            Me.blnDataChange = False
            Me.Close()
        End If
    End Sub

#End Region
#Region "　終了時の編集データチェック"

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)


        ' Cancelling here keeps the form open when the user declines to discard edits. The history
        ' entry and the leave-event shutdown run only when the close goes ahead.
        If (Not DataNextEditCheck()) Then
            e.Cancel = True
            Exit Sub
        End If
        Info.setProcHistory(Me.Text, "画面終了", 0)
        cboKeyNo.setLeaveEvent(False)
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        ' Releases the form's resources once it has closed.
        MyBase.Dispose()
    End Sub

#End Region
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '　処理：数値計算（数量Y、数量X変更時）
    '　　　21/05/16  課題No.1857(出荷登録でセールスカタログの検索を追加するための修正)
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub txtYX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim TAG As String 'TAG名
            Dim tName As String 'テーブル内カラム名称
            Dim RowNo As Integer '列NO
            Dim BA As Double  '数量Yを格納する項目
            Dim HAD As Double  '単価を格納する項目
            Dim HA As Double    '数量Xを格納する項目
            Dim HK As Double    '金額を格納する項目
            Dim txtY As IT2CommonLib.IT2EXCtextBox  '数量を格納する項目
            Dim txtX As IT2CommonLib.IT2EXCtextBox  '数量を格納する項目
            Dim txtA As IT2CommonLib.IT2EXCtextBox  '単価を格納する項目
            Dim txtK As IT2CommonLib.IT2EXCtextBox  '金額を格納する項目

            Dim Q As Double 'ケース入数
            Dim R As Double 'バラ入数
            Dim S As Double '内入入数

            ' Each detail box's name is its tag followed by the screen row number, so removing the
            ' tag leaves the row. For example, name "txtY3" with tag "txtY" gives RowNo 3.
            TAG = CStr(sender.tag)
            RowNo = sender.Name.Replace(sender.tag, "")

            '入数格納
            Q = CDbl(CType(cllList.Item("txtQ" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox).ValueText)        'ケース入数を格納
            R = CDbl(CType(cllList.Item("txtR" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox).ValueText)        'バラ入数を格納
            S = CDbl(CType(cllList.Item("txtS" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox).ValueText)        '内入入数を格納

            Select Case TAG.ToUpper()
                Case "TXTY"
                    txtY = CType(sender, IT2CommonLib.IT2EXCtextBox)
                    txtX = CType(cllList.Item("txtX" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox)
                    txtA = CType(cllList.Item("txt1" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox)
                    txtK = CType(cllList.Item("txt2" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox)

                    '数量Y
                    BA = RoundMath(System.Convert.ToDouble(txtY.ValueText), 2, calCD:=1)

                    '数量X
                    If Q <> 0 Then
                        ' Y is converted to X by rounding up BA/Q. For example, Y=25 and Q=12 give
                        ' 2.083, so HA=3. In CHAIN_MODE 14002, Y and Q are first truncated and the
                        ' quotient is truncated as well, so the same input gives HA=2. Q=0 skips
                        ' the division and sets X to 0.
                        Select Case Info.CHAIN_MODE
                            Case Is = 0 '通常
                                HA = RoundMath(BA / Q, 0, calCD:=3)
                            Case Is = 14002
                                HA = RoundMath(RoundMath(System.Convert.ToDouble(txtY.ValueText), 0, calCD:=2) / _
                                               RoundMath(Q, 0, calCD:=2), 0, 2)
                            Case Else
                                HA = RoundMath(BA / Q, 0, calCD:=3)
                        End Select
                    Else
                        HA = 0
                    End If
                    '原単価
                    HAD = AmountPriceMath("ORIGNL", BA, R)
                    '金額
                    HK = AmountPriceMath("SELL", BA, S)

                Case "TXTX"
                    txtY = CType(cllList.Item("txtY" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox)
                    txtX = CType(sender, IT2CommonLib.IT2EXCtextBox)
                    txtA = CType(cllList.Item("txt1" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox)
                    txtK = CType(cllList.Item("txt2" + RowNo.ToString), IT2CommonLib.IT2EXCtextBox)

                    ' When X is typed, Y is X times Q rounded to 2 decimals, and X itself is
                    ' rounded up to a whole number. For example, X=2.5 and Q=12 give BA=30 and
                    ' HA=3.
                    BA = RoundMath(System.Convert.ToDouble(txtX.ValueText) * Q, 2, calCD:=1)
                    HA = RoundMath(System.Convert.ToDouble(txtX.ValueText), 0, calCD:=3)
                    HAD = AmountPriceMath("ORIGNL", BA, R)
                    HK = AmountPriceMath("SELL", BA, S)

            End Select

            'データテーブルに格納
            '-----数量Y
            tName = Me.scr.getGroupBindDBColumnName("txtY")                                           '総数量
            ' The screen row maps to the data row at listRowNo + RowNo - 1. For example,
            ' listRowNo=11 and RowNo=3 address ListDrAry(13).
            ListDrAry(listRowNo + RowNo - 1).Item(tName) = BA                   '総数量

            '-----数量X
            tName = Me.scr.getGroupBindDBColumnName("txtX")                                           '数量X
            ListDrAry(listRowNo + RowNo - 1).Item(tName) = HA                   '数量X

            '-----単価（売単価)
            tName = Me.scr.getGroupBindDBColumnName("txt1")                                           '単価
            ListDrAry(listRowNo + RowNo - 1).Item(tName) = HAD                  '単価

            '-----金額(売上)
            tName = Me.scr.getGroupBindDBColumnName("txt2")                                            '金額
            ListDrAry(listRowNo + RowNo - 1).Item(tName) = HK '金額

            '最終更新日をグローバル変数から取得
            '最終更新日時の格納
            ListDrAry(listRowNo + RowNo - 1).Item(scr.getExtraValue("UP_DATE")) = Format(strNow, "yyyy/MM/dd HH:mm:ss")

            '-----出荷確定済フラグの変更
            If checkShipFixTradeNo(ListDrAry(listRowNo + RowNo - 1).Item(Me.scr.getGroupBindDBColumnName("txtK"))) = "True" Then
                ListDrAry(listRowNo + RowNo - 1).Item(scr.getExtraValue("FixedStatus_column")) = FixedFlg
            End If

            'TextBoxイベント消す
            Call setTextBoxChangeEvent(False)

            ' Events are already off at this point, so writing into the boxes does not start this
            ' handler again. Only the other quantity box is written, which leaves the text the
            ' user is typing untouched.
            Select Case TAG.ToUpper()
                Case "TXTY"  '数量Y
                    txtX.ValueText = HA
                Case "TXTX"  '数量X
                    txtY.ValueText = BA
            End Select
            txtA.ValueText = HAD                                                                              '単価
            txtK.ValueText = HK  '金額

            Call TotalCalculation()

            '出荷確定を外すために、編集中とする
            Call setTextBoxChangeEvent(True)
            setToolButton(True)
            ' Marks the screen as edited so that the navigation and close checks ask before
            ' discarding the change.
            blnDataChange = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(数値計算)" + ControlChars.CrLf _
            + ex.Message + ControlChars.CrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '　処理：合計計算
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub TotalCalculation()
        Dim intTOTALY As Double = 0     '合計Y
        Dim intTOTAL1 As Double = 0     '合計金額

        Try
            ' Sums across every row in ListDrAry, not only the rows shown on the current page. The
            ' amount total reads the column bound to txt1, which is where HAD is stored.
            For intCnt As Integer = 0 To ListDrAry.Length - 1
                intTOTALY = intTOTALY + ListDrAry(intCnt).Item(scr.getGroupBindDBColumnName("txtY"))           '合計数量
                intTOTAL1 = intTOTAL1 + ListDrAry(intCnt).Item(scr.getGroupBindDBColumnName("txt1"))           '合計金額
            Next
            '-----合計数量
            Me.txtTTLA.Text = intTOTALY
            '-----合計金額
            Me.txtTTLB.Text = intTOTAL1
        Catch ex As Exception
            MsgBox(ex.Message + ControlChars.CrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''
    '機能      :小数点以下を処理する
    '返り数    :Double   -   処理後の値
    '機能説明  :
    '引数      : value       -  [I  ]  値(小数点以下2桁で四捨五入されている)
    '        : s           -  [I  ]  小数点以下の桁数(0 - 5)
    '       : CalCD       -  [I  ]  計算区分(1=四捨五入, 2=切捨て, 3=切上げ)
    '備考      :
    '21/06/07   課題No.1900(出荷登録画面の変更)
    ''''''''''''''''''''''''''''''''''''''''''''''
    Private Function RoundMath(ByVal value As Double, ByVal s As Integer, ByVal CalCD As Integer) As Double
        ' A new helper is created on every call and stored in the FuncMath field. The Function
        ' returns 0 for any CalCD other than 1 (round), 2 (round down) or 3 (round up).
        FuncMath = New IT2CommonLib.ClsFuncMathematics

        Select Case CalCD
            Case Is = 1
                Return Convert.ToDouble(FuncMath.Round(value, s))
            Case Is = 2
                Return Convert.ToDouble(FuncMath.RoundDown(value, s))
            Case Is = 3
                Return Convert.ToDouble(FuncMath.RoundUp(value, s))
        End Select

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''
    '機能      :金額を計算する関数
    '返り数    :計算後数値
    '機能説明  :数量*金額（原単価）
    '　　　　　:取引構成：0　通常
    '          : Type        -  [I  ]  文字列:ORIGNL 原単価計算、SELL 売上計算
    '        : Quant       -  [I  ]  数量
    '       : Price       -  [I  ]  単価
    '21/06/09 課題No.1900(数量X、数量Y計算処理修正)
    ''''''''''''''''''''''''''''''''''''''''''''''
Private Function AmountPriceMath(ByVal Type As String, ByVal Quant As Double, ByVal Price As Double) As Double
    ' Type selects which chain setting controls rounding of Quant*Price to a whole number. An
    ' unknown Type, an unlisted setting, or a caught exception makes the function return 0.
    Try

            If Type.ToUpper() = "ORIGNL" Then       '原単価計算
            Select Case Info.CHAIN_CAL_ORIGNL_PRICE
                Case Is = 0                                                    '0は四捨五入
                    Return RoundMath(Quant * Price, 0, 1)

                Case Is = 1                                                    '1は切捨て
                    Return RoundMath(Quant * Price, 0, 2)

                Case Is = 2                                                    '2は切上げ
                    Return RoundMath(Quant * Price, 0, 3)

                ' Mode 14 truncates the quantity before multiplying and then rounds to nearest.
                ' For example, Quant=30.7 and Price=12.5 give 30*12.5=375, while mode 0 would give
                ' 383.75, rounded to 384.
                Case Is = 14                                                   '数量を0：小数点を切り捨てで計算
                                                                            '金額計算では 1：四捨五入 で計算
                    Return RoundMath(RoundMath(Quant, 0, 2) * Price, 0, 1)

            End Select
            End If

            If Type.ToUpper() = "SELL" Then       '売上計算
            Select Case Info.CHAIN_CAL_SELL_PRICE
                Case Is = 0                                                    '0は四捨五入
                    Return RoundMath(Quant * Price, 0, 1)

                Case Is = 1                                                    '1は切捨て
                    Return RoundMath(Quant * Price, 0, 2)

                Case Is = 2                                                    '2は切上げ
                    Return RoundMath(Quant * Price, 0, 3)

                ' Unlike the ORIGNL branch, the product here is not rounded. Quant=30.7 and
                ' Price=12.35 give 30*12.35=370.5, so a fraction can remain in the sales amount.
                Case Is = 14                    '数量を0：小数点を切り捨てで計算
                    Return RoundMath(Quant, 0, 2) * Price

            End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message + ControlChars.CrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            End Try
End Function

    ''''''''''''''''''''''''''''''''''''''''''''''
    '機能      :　DB更新
    '機能説明  :
    '引数      : 
    '備考      :
    ''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick

        Try

            '出荷確定済で変更がある場合、出荷確定を解除するか確認する
            If (Me.blnDataFixation = 1) Then
                ' Answering No leaves without saving; events, buttons and blnDataFixation keep
                ' their current state.
                If MsgBox("出荷確定済データの変更が行われています" & ControlChars.CrLf _
                          & "出荷確定済データの変更を保存するには、出荷確定解除を行なう必要があります" & ControlChars.CrLf _
                          & "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.YesNo, Me.Text) = vbNo Then
                    Exit Sub
                End If
            End If

            ' Events stay off during UpdateList and while cboKeyNo is cleared, so that these
            ' writes do not run the recalculation handlers.
            Call setTextBoxChangeEvent(False)   'TextBoxイベント消す

            '明細部更新
            Call UpdateList()

            'クリア
            Me.cboKeyNo.Text = Nothing

            Call setTextBoxChangeEvent(True)   'TextBoxイベント再度つける
            Call setToolButton(False)                 '更新不可
            Call setPagingOff()                     '明細スクロールボタン使用不可

            ' Reset only after a successful update, so a failed save still asks again about the
            ' fixed-shipment data next time.
            blnDataFixation = 0
        Catch ex As Exception
            ' Events are switched back on here as well, so the screen still responds to edits
            ' after a failed update.
            Call setTextBoxChangeEvent(True)   'TextBoxイベント再度つける
            MsgBox("更新処理に失敗しました" & ControlChars.CrLf _
                   & ex.Message + ControlChars.CrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

        End Try
    End Sub

End Class
