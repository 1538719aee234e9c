Namespace IT2InOutCtl
    ''' <summary>V7（CHAIN_BMS_SYSTEM=7）の受信ファイル取込。取込は clsInputProcMain と同じ</summary>
    Public Class clsV7InputProcMain
        Inherits clsInputProcMain

        Public GalrovikMsgFlag As Integer = 0
        Public GalrovikMsgAry As New ArrayList
        Public GalrovikErrMsgAry As New ArrayList
        Public GalrovikInvDelErrFlag As Integer = 0

        ''' <summary>
        ''' Passes the share-info parts to the base constructor and also keeps the whole object in
        ''' Info. frmInputBase.InputProc takes the same pair of steps when it builds a
        ''' clsInputProcMain.
        ''' </summary>
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            MyBase.New(paraInfo.DBECTL, paraInfo.CHAIN_CODE, paraInfo.USER_CODE, paraInfo.DIR_CHAIN_XML, paraInfo.HISTORY_OBJECT)
            Info = paraInfo
        End Sub
    End Class
End Namespace
