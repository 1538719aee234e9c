' Print-out screen for the pick order proof list, on the same base form as the other V7 print
' screens. For one report ID, makeXsdDs builds the dataset through clsPickingOrderPickXXsd with
' chain mode, chain code and the code list file. Every other ID is left to the base.
' setWhereComboBox passes 1 for combos 1 and 2 and lets TextMode decide the rest. makeSQLWhere
' adds the status condition after the base conditions.
Imports SelsaRex
Imports IT2CommonLib
Imports IT2ShareInfo

Public Class FrmV7PrintOutPickProof

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' Passes this screen's display ID to the base constructor.
        MyBase.New(paraInfo, "DISP_RptV7PrintOutPickOrderProof")
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください。

    End Sub

#Region " BaseGamen をオーバーライドする関数 "

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '** POINT **
        '   このメソッドは、通常は変更する必要がありません。
        '   ('05/12/05 現在の実績)

        '初期表示時処理
        InitDisplay()

    End Sub

#End Region

#Region " 各プロセスクラスをオーバーライドする関数 "
    'データセット作成
    Public Overrides Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        ' Returns False when the base build fails or an exception is thrown here. The message and stack trace are
        ' shown in a message box.
        Try

            'データセット作成
            If SelectReportID.ToUpper = "PICKING_ORDER_LIST" Then
                ' Only "PICKING_ORDER_LIST" takes this branch, compared upper-cased. It uses the
                ' same xsd class as the pick list screen, but also sets CHAIN_CODE.
                Dim pickingOrderPickXXsd As New clsPickingOrderPickXXsd(Info.PICK_X_ITEM_CODE)
                ' workDs starts as Nothing. After setXsd it goes to the print process as the
                ' report dataset.
                Dim workDs As DataSet
                With pickingOrderPickXXsd
                    .CHAIN_MODE = Info.CHAIN_MODE
                    .CHAIN_CODE = Info.CHAIN_CODE
                    .CodeListFile = System.IO.Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                    .setXsd(Me.ParentDs, printProc.strXsdFile, workDs)
                End With
                printProc.setXsdDsFromXsdDs(workDs)
            Else
                ' Other report IDs return the base result at once, so makeXsdDs = True is reached
                ' only by the branch above. Base exceptions are still caught.
                Return MyBase.makeXsdDs(printProc)
            End If

            makeXsdDs = True

        Catch e As Exception
            ' The message and stack trace are shown in a modal box. False is returned instead of
            ' rethrowing.
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & e.Message & vbCrLf & e.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            makeXsdDs = False
        End Try

    End Function

#End Region

#Region " BaseForm をオーバーライドする関数 "
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        ' The base fills the combos first; the calls below then set each combo's MySorted
        ' argument.
        Call MyBase.setWhereComboBox(strRadioName)

        'GET仕入先ソート
        cboWhere1.MySorted(1)
        ' Combos 1 and 2 get 1 without checking TextMode.
        cboWhere2.MySorted(1)

        'GET納品先ソート
        If cboWhere3.TextMode = CboTextMode.Code Then
            ' For each remaining pair, the first combo's TextMode decides: Code gives 1 to both
            ' combos, anything else gives 0.
            cboWhere3.MySorted(1)
            cboWhere4.MySorted(1)
        Else
            cboWhere3.MySorted(0)
            cboWhere4.MySorted(0)
        End If

        'GET本部へもソートをかける
        If cboWhere5.TextMode = CboTextMode.Code Then
            cboWhere5.MySorted(1)
            cboWhere6.MySorted(1)
        Else
            cboWhere5.MySorted(0)
            cboWhere6.MySorted(0)
        End If

        '####伝票番号ソート

        If cboWhere7.TextMode = CboTextMode.Code Then
            cboWhere7.MySorted(1)
            cboWhere8.MySorted(1)
        Else
            cboWhere7.MySorted(0)
            cboWhere8.MySorted(0)
        End If

        'GET出荷明細ソート
        If cboWhere9.TextMode = CboTextMode.Code Then
            cboWhere9.MySorted(1)
            cboWhere10.MySorted(1)
        Else
            cboWhere9.MySorted(0)
            cboWhere10.MySorted(0)
        End If

    End Sub

    '検索条件作成
    '   [メモ]
    '     RptV**PrintOut内から呼び出されることを想定。
    '     カスタマイズ時はRptV**PrintOutクラスの方を変更してOKとする。
    '     変に子クラスに作成してしまうと、後の改造が難しくなる為。
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean

        ' A False from the base is returned before any status key is added.
        If Not MyBase.makeSQLWhere(WHash) Then Return False
        If Me.rdoNew.Checked Then
            ' rdoNew adds the status column with DBNull.Value and rdoRe adds it with "NOT". With
            ' neither checked, no status condition is added.
            WHash.Add(SelectReportStatusColumn, DBNull.Value)
            '''Bug-No.1841--------------------------------------------------------------------Upd2011.04.09
        ElseIf Me.rdoRe.Checked Then
            WHash.Add(SelectReportStatusColumn, DBNull.Value, "NOT")
            '''Bug-No.1841--------------------------------------------------------------------Upd2011.04.09
        End If

        Return True

    End Function
#End Region

End Class
