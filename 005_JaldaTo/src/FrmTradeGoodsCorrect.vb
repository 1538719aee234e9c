' Declares the shared state of a Windows Forms form as one part of a partial class, so every field
' here is visible to all other parts of the class. It holds a shared-information object, a
' screen-control object and database-engine objects, DataRow arrays for a list and for combo-box
' data, a change flag, and five search-condition strings. It also holds the controls of the form,
' which are mostly custom combo boxes and text boxes, plus an auto-numbering master form and its
' hash table. All reference fields start as Nothing, and the Boolean flags start as False, until
' some code assigns them.
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2DBEngine
Imports IT2InOutCtl
Imports IT2ShareInfo
Imports IT2DBctl
Imports CyveVex


''' <summary>
''' 取引条件　Fixed
''' </summary>
''' <remarks></remarks>
Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region "メンバー変数定義"

    ''' <summary>
    ''' Keyの値をセット
    ''' </summary>
    ''' <remarks></remarks>
    Public KeyNo As String
    ''' <summary>
    ''' 共有情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Info As clsShareInfo

    ''' <summary>
    ''' 画面制御用Classオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Public scr As clsScreenCtl

    ''' <summary>
    ''' DBEngineオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    Public dbeCtl As clsDBEngineCtl

    ''' <summary>
    ''' 保証ID持ち主名
    ''' </summary>
    ''' <remarks></remarks>
    Public ListDrAry() As DataRow

    ''' <summary>
    ''' 保証書　印刷ID持ち主名（コンボボックス用）
    ''' </summary>
    ''' <remarks></remarks>
    Public ComboMakeDataDrAry() As DataRow
    ''' <summary>
    ''' フォーム内の項目の変更を知らせる用の変数
    ''' </summary>
    ''' <remarks></remarks>
    Public blnDataChange As Boolean     'デフォルトで等価Falseがセットされている
    ''' <summary>
    ''' DataRowに格納された時の配列番号
    ''' </summary>
    ''' <remarks></remarks>
    Private listRowNo As Integer
    ''' <summary>
    ''' DataRowの一覧全体Collection
    ''' </summary>
    ''' <remarks></remarks>
    Private cllList As Collection
    ''' <summary>
    '''  金額計算を行うよう
    ''' </summary>
    ''' <remarks></remarks>
    Private FuncMath As ClsFuncMathematics
    ''' <summary>
    ''' 現在の時刻を入れる
    ''' </summary>
    ''' <remarks></remarks>
    Private strNow As Date
    ''' <summary>
    '''  検索コンボボックス１)選択時の秘匿項目を作る
    ''' </summary>
    ''' <remarks></remarks>
    Private strCboWhere1 As String
    ''' <summary>
    '''  検索コンボボックス2)選択時の秘匿項目を作る
    ''' </summary>
    ''' <remarks></remarks>
    Private strCboWhere2 As String
    ''' <summary>
    '''  検索コンボボックス3)選択時の秘匿項目を作る
    ''' </summary>
    ''' <remarks></remarks>
    Private strCboWhere3 As String
    ''' <summary>
    '''  検索コンボボックス4)選択時の秘匿項目を作る
    ''' </summary>
    ''' <remarks></remarks>
    Private strCboWhere4 As String
    ''' <summary>
    '''  検索コンボボックス5)選択時の秘匿項目を作る
    ''' </summary>
    ''' <remarks></remarks>
    Private strCboWhere5 As String
    ''' <summary>
    ''' 　メッセージを表示させないときに使う
    ''' </summary>
    ''' <remarks></remarks>
    Private blnNoMsg As Boolean
#End Region

#Region "　メンバー変数"
    ''' <summary>
    ''' DataRow[]を保存しておくためのもの（調べたい項目の引数）
    ''' </summary>
    ''' <remarks></remarks>
    Private ListDrAryFixed() As DataRow

    ''' <summary>
    ''' 固定化を知らせるためのコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const FixedFlg As String = "Fixed"

#End Region

    ''' <summary>
    ''' Container of the Windows Forms designer pattern for non-visual components, such as an
    ''' ImageList, that should be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region "コントロール設定"

    ''' <summary>
    ''' Friend makes each control reachable from other code in the same assembly. WithEvents lets
    ''' methods with a Handles clause subscribe to its events, and reassigning the field moves those
    ''' subscriptions to the new control.
    ''' </summary>
    Friend WithEvents ctlPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' A standalone VScrollBar moves nothing by itself; its Value has to be applied to the content
    ''' of the panel in code for scrolling to have any effect.
    ''' </summary>
    Friend WithEvents ctlVScrollBar As System.Windows.Forms.VScrollBar
    ''' <summary>
    ''' An ImageList supplies images by index or key, so changing the order of its images changes
    ''' which picture each consumer shows.
    ''' </summary>
    Friend WithEvents ctlImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ToolBarButton belongs to the legacy ToolBar control, whose clicks arrive through the
    ''' ButtonClick event of the toolbar and not through an event of the button itself.
    ''' </summary>
    Friend WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlPictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The five search combo boxes cboWhere1 to cboWhere5 are declared out of numeric order here;
    ''' their labels lblWhere1 to lblWhere5 and the group box grpWhere are separate fields.
    ''' </summary>
    Friend WithEvents cboWhere3 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboWhere4 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents grpWhere As System.Windows.Forms.GroupBox
    Friend WithEvents lblWhere3 As System.Windows.Forms.Label
    Friend WithEvents lblWhere2 As System.Windows.Forms.Label
    Friend WithEvents lblWhere1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Two custom text boxes, each with its own label field declared just below.
    ''' </summary>
    Friend WithEvents txtTTLB As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTTLA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblTTLB As System.Windows.Forms.Label
    Friend WithEvents lblTTLA As System.Windows.Forms.Label
    Friend WithEvents lblWhere4 As System.Windows.Forms.Label
    Friend WithEvents cboWhere5 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblWhere5 As System.Windows.Forms.Label
    ''' <summary>
    ''' These combo boxes are named by a letter or digit followed by 1 or 2; any code that finds a
    ''' control by building its name as a string must produce exactly one of the names declared
    ''' here.
    ''' </summary>
    Friend WithEvents cboA1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboB1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboC1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboD1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboE1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboF1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboG1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboH1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboI1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboJ1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboK1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboL1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboM1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboN1 As IT2CommonLib.IT2EXCcmbBox
    ''' <summary>
    ''' The suffix-2 set runs from 3 down to 1 and then from Z down to A, so declaration order says
    ''' nothing about any layout order on the form.
    ''' </summary>
    Friend WithEvents cbo32 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cbo22 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cbo12 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboZ2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboY2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboX2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboW2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboV2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboU2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboT2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboS2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboR2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboQ2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboP2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboO2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboN2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboM2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboL2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboK2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboJ2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboI2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboH2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboG2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboF2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboE2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboD2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboC2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboB2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboA2 As IT2CommonLib.IT2EXCcmbBox
    ''' <summary>
    ''' The remaining suffix-1 combo boxes continue the same descending order, from 3 down to 1 and
    ''' then from Z down to V.
    ''' </summary>
    Friend WithEvents cbo31 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cbo21 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cbo11 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboZ1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboY1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboX1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboW1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboV1 As IT2CommonLib.IT2EXCcmbBox

#End Region

#Region "メンバー変数定義（自動採番）"
    ''' <summary>
    ''' 管理マスタ
    ''' </summary>
    ''' <remarks></remarks>
    Private AutoMaster As FrmAutoNumberingMaster

    ''' <summary>
    ''' 自動採番用HashTable
    ''' </summary>
    ''' <remarks></remarks>
    Private AutoNumWHash As IT2CommonLib.IT2EXHashTable

    ''' <summary>
    ''' 項目
    ''' </summary>
    ''' <remarks></remarks>
    Private strUpdateTradeNoKinki As Double

    ''' <summary>
    ''' 取引条件一覧用 LIst DR
    ''' </summary>
    ''' <remarks></remarks>
    Private ListDrKinki As DataRow

#Region "機能追加_20100126版：検収番号 GV"

#End Region

    ''' <summary>
    ''' Private engine field, separate from the public dbeCtl; it stays Nothing until something
    ''' assigns it, so any use before then throws a NullReferenceException.
    ''' </summary>
    Private MyEngine As IT2DBEngine.clsBaseEngine

    ''' <summary>
    ''' Scratch DataRow held at class level, so its value persists between calls rather than being
    ''' reset on each call.
    ''' </summary>
    Private tmpDr As DataRow
    ''' <summary>
    ''' Scratch database-control object; like tmpDr, it is shared by every member of the class and
    ''' keeps whatever was last assigned to it.
    ''' </summary>
    Private tmpDBctl As clsdbctl

#End Region

End Class
