' Sets up the form's designer controls and its starting state. The parameterless constructor only
' builds the controls, while the other also stores the passed shared-info object in Info. Dispose
' frees the designer components only when disposing is True, but always drops the scr reference
' before base disposal.
Partial Public Class frmV7InvoiceList
	Inherits System.Windows.Forms.Form

	'ローカルオブジェクトの定義
	Private g_ViewMode As Integer = 0 'ViewMode　0：参照　1：新規、登録　2：削除

	Private strTargetDataWhere As String = String.Empty '請求データ取得用Where句

	Private TradeNoLIstFlag As Boolean = False

	Private ex_INVOICE_REPORT_ID As String = "INVOICE_REPORT_ID"

#Region "Windows フォーム デザイナ定義のメソッド"

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

	''' <summary>
	''' This constructor sets Info; the parameterless one does not.
	''' </summary>
	Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化処理を追加します。
		Info = paraInfo

	End Sub

	'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If

		' This runs even when disposing is False, so scr is released on both disposal paths.
		scr = Nothing
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。

	Public WithEvents ctlGamen As System.Windows.Forms.Panel
	Public WithEvents GrpWhereAdd As System.Windows.Forms.GroupBox
	Public WithEvents grpInvoiceList As System.Windows.Forms.GroupBox
	Public WithEvents GrpInvoiceSumList As System.Windows.Forms.GroupBox
	Public WithEvents oemImageList As System.Windows.Forms.ImageList

#End Region

End Class
