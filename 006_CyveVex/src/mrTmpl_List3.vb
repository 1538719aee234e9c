' Declares the public class mrTmpl_List3 with no members, so none of the imported MultiRow,
' Windows Forms or helper namespaces are used by this code.
Imports GrapeCity.Win.MultiRow
Imports System.Windows.Forms
Imports CommonConst.CommonConst
Imports IT2CommonLib.Utilities
Imports IT2CommonLib.Collections
Imports ScreenHelper

Public Class mrTmpl_List3
    ''**********************************************************************
    ''* <クラス名>
    ''*     mrTmpl_List3
    ''*
    ''* <機能>
    ''*     マスタテンプレート子
    ''*
    ''* <備考>
    ''*
    ''* <改版履歴>
    ''*
    ''**********************************************************************

End Class
