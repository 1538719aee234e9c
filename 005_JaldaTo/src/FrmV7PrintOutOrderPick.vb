' Print-out screen for the order pick reports. It hands the shared info and its own display ID to
' the base form. On load it only runs InitDisplay. makeXsdDs builds the report dataset: two report
' IDs get theirs from a dedicated xsd class fed from ParentDs, and every other ID is left to the
' base. After the base fills the condition combos, setWhereComboBox chooses the MySorted argument
' for each combo. makeSQLWhere adds a new/reprint status condition on top of the base conditions.
Imports SelsaRex
Imports IT2CommonLib
Imports IT2logger
Imports IT2ShareInfo

Public Class FrmV7PrintOutOrderPick

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' The display ID string goes to the base constructor before InitializeComponent runs.
        MyBase.New(paraInfo, "DISP_RptV7PrintOutOrderPick")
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
        ' Returns False when the base build fails or an exception is thrown here. The message and stack trace go to a
        ' message box and are not rethrown.
        Try

            'データセット作成
            If SelectReportID.ToUpper = "ORDER_PIK_ITEM_X" Then
                ' SelectReportID is upper-cased before the compare, so a lower-case
                ' "order_pik_item_x" also takes this branch. The item code from the shared info
                ' goes to the constructor. Chain mode, chain code and the code list path under
                ' DIR_CHAIN_XML are all set before setXsd is called.
                Dim orderPickXXsd As New clsOrderPickXXsd(Info.PICK_X_ITEM_CODE)
                ' workDs starts as Nothing. It is passed to setXsd along with ParentDs and the xsd
                ' file, and whatever it holds afterwards is handed to the print process.
                Dim workDs As DataSet
                With orderPickXXsd
                    .CHAIN_MODE = Info.CHAIN_MODE
                    .CHAIN_CODE = Info.CHAIN_CODE
                    .CodeListFile = System.IO.Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                    .setXsd(Me.ParentDs, printProc.strXsdFile, workDs)
                End With
                printProc.setXsdDsFromXsdDs(workDs)
            ElseIf SelectReportID.ToUpper = "OBVINO_ORDER_PIK_ITEM_X" Then 'PIK_X項目一覧
                ' This variant takes the report definition file path in place of the item code. It
                ' is given no chain settings and no code list file.
                Dim orderPickXXsd As New clsOrderPickXXsdForObvino(printProc.strRptDefFile)
                Dim workDs As DataSet
                orderPickXXsd.setXsd(Me.ParentDs, printProc.strXsdFile, workDs)
                printProc.setXsdDsFromXsdDs(workDs)
            Else
                ' Any other report ID returns the base result at once, so only the two branches
                ' above reach makeXsdDs = True. An exception thrown by the base call is still
                ' caught below.
                Return MyBase.makeXsdDs(printProc)
            End If

            makeXsdDs = True

        Catch e As Exception
            ' The error is shown in a modal box and not rethrown, so the caller learns of the
            ' failure only through the False return.
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & e.Message & vbCrLf & e.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            makeXsdDs = False
        End Try

    End Function

#End Region

#Region " BaseForm をオーバーライドする関数 "
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        ' The base call comes first, so every MySorted call below is made after the base has set
        ' up the combos. Where one combo is called more than once, the later call is the last one
        ' this method makes.
        Call MyBase.setWhereComboBox(strRadioName)

        ' cboWhere7 gets 1 here. It gets 0 again further down for chain modes 23001, 22001, 25001,
        ' 26001 and 27001 to 30001.
        cboWhere7.MySorted(1) '出荷前処理日時

        'GET仕入先ソート
        '（スーパー仲卸のソートは行なわない）
        If cboWhere1.TextMode = CboTextMode.Code Then
            ' Combos 1 and 2 first follow TextMode: 1 in Code mode, otherwise 0. The chain-mode
            ' checks after this pass 1 again, so for 22001, 25001, 26001 and 27001 to 30001 the
            ' last value passed is 1 whatever the TextMode.
            cboWhere1.MySorted(1)
            cboWhere2.MySorted(1)
        Else
            cboWhere1.MySorted(0)
            cboWhere2.MySorted(0)
        End If

        '仲卸(スーパー)は桁数が異なるためソートを行なわない
        '**22001&25001 スーパー**
        If Info.CHAIN_MODE = 22001 Then
            cboWhere1.MySorted(1)
            cboWhere2.MySorted(1)

        End If

        If Info.CHAIN_MODE = 25001 Then
            cboWhere1.MySorted(1)
            cboWhere2.MySorted(1)

        End If
        If Info.CHAIN_MODE = 26001 Then
            cboWhere1.MySorted(1)
            cboWhere2.MySorted(1)

        End If

        '* 27001,28001,29001,30001

        Select Case Info.CHAIN_MODE
            Case 27001, 28001, 29001, 30001
                cboWhere1.MySorted(1)
                cboWhere2.MySorted(1)
        End Select

        'GET納品先ソート
        If cboWhere3.TextMode = CboTextMode.Code Then
            cboWhere3.MySorted(1)
            cboWhere4.MySorted(1)
        Else
            cboWhere3.MySorted(0)
            cboWhere4.MySorted(0)
        End If

        'GET本部へもソートをかける
        If Info.CHAIN_MODE = "14003" OrElse Info.CHAIN_MODE = "20001" OrElse Info.CHAIN_MODE = "23001" Then
            ' For 14003, 20001 and 23001, combos 5 and 6 get 1 whatever the TextMode. Every other
            ' mode uses the TextMode rule.
            cboWhere5.MySorted(1)
            cboWhere6.MySorted(1)
        Else
            If cboWhere5.TextMode = CboTextMode.Code Then
                cboWhere5.MySorted(1)
                cboWhere6.MySorted(1)
            Else
                cboWhere5.MySorted(0)
                cboWhere6.MySorted(0)
            End If
        End If


        '*23001 → 市場コードをソートしない 
        If Info.CHAIN_MODE = "23001" Then
            cboWhere7.MySorted(0)

        End If


        '**22001 スーパー** (市場コードをソートしない)
        If Info.CHAIN_MODE = 22001 Then
            cboWhere7.MySorted(0)
        End If

        '**25001 スーパー** (市場コードをソートしない)
        If Info.CHAIN_MODE = 25001 Then
            cboWhere7.MySorted(0)
        End If
        If Info.CHAIN_MODE = 26001 Then
            cboWhere7.MySorted(0)
        End If

        '* 27001,28001,29001,30001

        Select Case Info.CHAIN_MODE
            Case 27001, 28001, 29001, 30001
                cboWhere7.MySorted(0)
        End Select


        ' Combos 9 and 10 follow TextMode in every chain mode. cboWhere8 is not touched by this
        ' method.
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

        ' If the base fails, False is returned and no status condition is added.
        If Not MyBase.makeSQLWhere(WHash) Then Return False
        If Me.rdoNew.Checked Then
            ' rdoNew adds the status column paired with DBNull.Value, and rdoRe adds the same pair
            ' with "NOT". If neither is checked, no status condition is added and the result is
            ' still True.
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
