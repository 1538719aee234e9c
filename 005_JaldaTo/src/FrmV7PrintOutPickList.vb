' Print-out screen for the pick list, on the same base form as the other V7 print screens.
' makeXsdDs builds one report's dataset through clsPickingOrderPickXXsd from ParentDs and leaves
' every other report to the base. setWhereComboBox treats chain mode 16002 apart from the rest for
' combos 1, 2, 5 and 6, letting TextMode decide there. makeSQLWhere adds the new/reprint status
' condition after the base conditions succeed.
Imports SelsaRex
Imports IT2CommonLib
Imports IT2ShareInfo

Public Class FrmV7PrintOutPickList

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' Passes this screen's display ID to the base constructor.
        MyBase.New(paraInfo, "DISP_RptV7PrintOutPickList")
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
            If SelectReportID.ToUpper = "PICKING_ORDER_PIK_ITEM_X" Then
                ' Only "PICKING_ORDER_PIK_ITEM_X" takes this branch, compared in upper case.
                ' Unlike the pick proof screen, CHAIN_CODE is not set here; only chain mode and
                ' the code list file are.
                Dim pickingOrderPickXXsd As New clsPickingOrderPickXXsd(Info.PICK_X_ITEM_CODE)
                ' workDs starts as Nothing and is passed to setXsd. Whatever it holds afterwards
                ' is handed to the print process.
                Dim workDs As DataSet
                With pickingOrderPickXXsd
                    .CHAIN_MODE = Info.CHAIN_MODE
                    .CodeListFile = System.IO.Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                    .setXsd(Me.ParentDs, printProc.strXsdFile, workDs)
                End With
                printProc.setXsdDsFromXsdDs(workDs)
            Else
                ' Other report IDs return the base result directly and skip makeXsdDs = True.
                ' Exceptions from the base are still caught below.
                Return MyBase.makeXsdDs(printProc)
            End If

            makeXsdDs = True

        Catch e As Exception
            ' The failure is shown in a modal box with the stack trace and not rethrown, so the
            ' caller sees only False.
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & e.Message & vbCrLf & e.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            makeXsdDs = False
        End Try

    End Function

#End Region

#Region " BaseForm をオーバーライドする関数 "
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        ' All MySorted calls come after the base fill.
        Call MyBase.setWhereComboBox(strRadioName)

        ' Under chain mode 16002, TextMode decides combos 1 and 2. Every other mode passes 1.
        If Info.CHAIN_MODE = 16002 Then

            If cboWhere1.TextMode = CboTextMode.Code Then
                cboWhere1.MySorted(1)
                cboWhere2.MySorted(1)
            Else
                cboWhere1.MySorted(0)
                cboWhere2.MySorted(0)
            End If

        Else

            'GET仕入先ソート
            cboWhere1.MySorted(1)
            cboWhere2.MySorted(1)


        End If

        'GET納品先ソート
        If cboWhere3.TextMode = CboTextMode.Code Then
            ' Code mode gives 1 to both combos of the pair; any other TextMode gives 0.
            cboWhere3.MySorted(1)
            cboWhere4.MySorted(1)
        Else
            cboWhere3.MySorted(0)
            cboWhere4.MySorted(0)
        End If

        ' Combos 5 and 6 are split the same way: TextMode decides only under 16002, and every
        ' other mode passes 1.
        If Info.CHAIN_MODE = 16002 Then

            'GET本部へもソートをかける
            If cboWhere5.TextMode = CboTextMode.Code Then
                cboWhere5.MySorted(1)
                cboWhere6.MySorted(1)
            Else
                cboWhere5.MySorted(0)
                cboWhere6.MySorted(0)
            End If

        Else    'デフォルト

            'GET本部へもソートをかける
            cboWhere5.MySorted(1)
            cboWhere6.MySorted(1)

        End If

        '####伝票番号ソート

        If cboWhere7.TextMode = CboTextMode.Code Then
            ' Combos 7 to 10 follow TextMode in every chain mode.
            cboWhere7.MySorted(1)
            cboWhere8.MySorted(1)
        Else
            cboWhere7.MySorted(0)
            cboWhere8.MySorted(0)
        End If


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

        ' If the base fails, False is returned before any status condition is added.
        If Not MyBase.makeSQLWhere(WHash) Then Return False
        If Me.rdoNew.Checked Then
            ' rdoNew adds the status column with DBNull.Value and rdoRe adds it with "NOT". If
            ' neither is checked, nothing is added and True is still returned.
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
