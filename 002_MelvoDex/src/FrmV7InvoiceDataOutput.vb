' A Windows Forms output screen on FrmV7OutputBase for data ID "INV". The parameterized
' constructor sets the display and data IDs. OnLoad builds the screen with Display and
' setSimpleObjectProperty. The button starts output through OutPutProc(True). setWhereComboBox
' sorts the condition combo pairs after the base has set them up.
Option Strict Off
Option Explicit On

Imports IT2CommonLib.clsCommon
Imports IT2ShareInfo.clsShareInfo

Public Class FrmV7InvoiceDataOutput
	Inherits IT2InOutCtl.FrmV7OutputBase
	
    Public Sub New()
		MyBase.New()
		
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	
    ''' <summary>
    ''' Only this constructor assigns the display and data IDs; the parameterless one leaves them
    ''' untouched.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
		MyBase.New(paraInfo)
		
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
		
		'ディスプレイＩＤコントロールの設定
		DISPLAY_ID = "DISP_INOUTInvoiceDataOutput"
        DISPLAY_NAME = "FrmV7InvoiceDataOutput"
		
		'データＩＤの設定
        DataID = "INV"
		
	End Sub
	
	Protected Overloads Overrides Sub OnLoad(ByVal e As System.EventArgs)
		
		Try 
			
			'ディスプレイコントロール
			Display()
			'オブジェクトのプロパティ設定
			scr.setSimpleObjectProperty(Me.grp)
			
		Catch myException As Exception 
			' Shows the exception message and stack trace, then disposes the form so a partly
			' built screen does not stay open.
			MsgBox("画面の作成に失敗しました" & vbCrLf & myException.Message & vbCrLf & myException.StackTrace, MsgBoxStyle.Critical, Me.Text)
			'Dispose it.
			Me.Dispose()
		End Try 
		
	End Sub
	
	'印刷開始メソッド
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		
		OutPutProc(True)
		
	End Sub
	
	'Whereコントロールの設定メソッド
	Public Overrides Sub setWhereComboBox()
		
		' The base runs first, so the sorting below works on the items the base has set.
		Call MyBase.setWhereComboBox()
		
		'コンボ項目ソート
		If cboWhere11.TextMode = ComboBoxTextMode.ID_AND_TEXT Then 
			' Both boxes of a pair get the same sort key, 1 when the first box shows ID and text
			' and 0 otherwise, so the two lists stay in one order.
			cboWhere11.MySorted(1)
			cboWhere12.MySorted(1)
		Else
			cboWhere11.MySorted(0)
			cboWhere12.MySorted(0)
		End If
		
		If cboWhere21.TextMode = ComboBoxTextMode.ID_AND_TEXT Then 
			cboWhere21.MySorted(1)
			cboWhere22.MySorted(1)
		Else
			cboWhere21.MySorted(0)
			cboWhere22.MySorted(0)
		End If
		
		If cboWhere31.TextMode = ComboBoxTextMode.ID_AND_TEXT Then 
			cboWhere31.MySorted(1)
			cboWhere32.MySorted(1)
		Else
			cboWhere31.MySorted(0)
			cboWhere32.MySorted(0)
		End If
		
		' The fourth pair is always sorted with 1, whatever its text mode.
		cboWhere41.MySorted(1)
		cboWhere42.MySorted(1)
		
		If cboWhere51.TextMode = ComboBoxTextMode.ID_AND_TEXT Then 
			cboWhere51.MySorted(1)
			cboWhere52.MySorted(1)
		Else
			cboWhere51.MySorted(0)
			cboWhere52.MySorted(0)
		End If
		
	End Sub
End Class
