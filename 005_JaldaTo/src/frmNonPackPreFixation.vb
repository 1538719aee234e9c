' Declares the instance state and the controls of a Windows Forms form. The state includes
' references to an IT2ShareInfo.clsShareInfo, an IT2ScreenCtl.clsScreenCtl and a clsNonPack
' object, a DataRow buffer with the index of the row being processed, a Collection for the detail
' controls and an update flag. The controls are group boxes and panels, a search area with a
' processing date and three combo boxes, toolbar buttons, a vertical scroll bar, and a grid of
' text boxes named by column letter A to K and row number. Being Partial, these fields are visible
' to every other part of FrmNonPackPreFixation.
Partial Public Class FrmNonPackPreFixation
    Inherits System.Windows.Forms.Form

#Region "定数/変数"


    ''' <summary>
    ''' Info, scr and NonPack start as Nothing, so any member access on one of them before it is
    ''' assigned throws a NullReferenceException.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo

    Private scr As IT2ScreenCtl.clsScreenCtl

    Private NonPack As clsNonPack

    '明細から追加するための一時保存用Array
    Private TempListDataRowAry() As DataRow
    ''' <summary>
    ''' The Integer default of 0 is also a valid first index, so a value of 0 on its own does not
    ''' show that no row is being processed.
    ''' </summary>
    Private ListRowNo As Integer   '現在処理中の行index

    '明細操作用の配列
    Private ctlList As Collection
    ''' <summary>
    ''' Starts as False, the Boolean default, and stays False until code in the class sets it.
    ''' </summary>
    Private bUpdFlg As Boolean

#End Region

    ''' <summary>
    ''' Disposing this IContainer disposes every component that was added to it; it is Nothing until
    ''' an instance is created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls. WithEvents lets Handles
    ''' clauses bind to them, and assigning a new instance to a field moves those handlers to the
    ''' new control.
    ''' </summary>
    Friend WithEvents grpShipmentPackingInfo As System.Windows.Forms.GroupBox
    Friend WithEvents grpList As System.Windows.Forms.GroupBox
    Friend WithEvents lblCagotena As System.Windows.Forms.Label
    ''' <summary>
    ''' Every text box field in this class has the type IT2CommonLib.IT2EXCtextBox.
    ''' </summary>
    Friend WithEvents txtCagotena As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents btnPackingAdd As System.Windows.Forms.Button
    Friend WithEvents lblPiece As System.Windows.Forms.Label
    Friend WithEvents lblShipDate As System.Windows.Forms.Label
    Friend WithEvents txtShipDate As IT2CommonLib.IT2EXCtextBox
    ''' <summary>
    ''' There are eleven labels, one for each letter from A to K; the text boxes named txtCol plus a
    ''' letter and a row number line up with these letters.
    ''' </summary>
    Friend WithEvents lblColA As System.Windows.Forms.Label
    Friend WithEvents lblColB As System.Windows.Forms.Label
    Friend WithEvents lblColC As System.Windows.Forms.Label
    Friend WithEvents lblColD As System.Windows.Forms.Label
    Friend WithEvents lblColE As System.Windows.Forms.Label
    Friend WithEvents lblColF As System.Windows.Forms.Label
    Friend WithEvents lblColG As System.Windows.Forms.Label
    Friend WithEvents lblColH As System.Windows.Forms.Label
    Friend WithEvents lblColI As System.Windows.Forms.Label
    Friend WithEvents lblColJ As System.Windows.Forms.Label
    Friend WithEvents lblColK As System.Windows.Forms.Label
    ''' <summary>
    ''' Row 1 declares all eleven columns, A to K.
    ''' </summary>
    Friend WithEvents txtColA1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColK1 As IT2CommonLib.IT2EXCtextBox
    ''' <summary>
    ''' Private, unlike most controls here, so only code inside this class can reach ImageList1.
    ''' </summary>
    Private WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Rows 6, 5 and 4 are each declared in order from K down to A, with eleven boxes per row.
    ''' </summary>
    Friend WithEvents txtColK6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColA6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColK5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColA5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColK4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColA4 As IT2CommonLib.IT2EXCtextBox
    ''' <summary>
    ''' Row 3 declares only the columns from K down to D, which is eight boxes.
    ''' </summary>
    Friend WithEvents txtColK3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB10 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColA10 As IT2CommonLib.IT2EXCtextBox
    ''' <summary>
    ''' Together with txtColA11 and txtColA12 further down, column A of rows 11 and 12 has both a
    ''' check box field and a text box field.
    ''' </summary>
    Friend WithEvents chkColA11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColA12 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Rows 11 and 12 each declare text boxes for columns B to K, and column A is declared
    ''' separately for both rows.
    ''' </summary>
    Friend WithEvents txtColK11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColK12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColJ12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColI12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColH12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColG12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColF12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColE12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColD12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColC12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColA11 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColA12 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents grpSearchCondition As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The processing date and its name each pair with a label declared below them, lblProcDate and
    ''' lblProcDateName.
    ''' </summary>
    Friend WithEvents txtProcDate As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtProcDateName As IT2CommonLib.IT2EXCtextBox
    ''' <summary>
    ''' The three IT2EXCcmbBox combo boxes pair with lblFinalDelv, lblDelvService and lblDirectDelv.
    ''' </summary>
    Friend WithEvents cboFinalDelv As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDelvService As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblProcDate As System.Windows.Forms.Label
    Friend WithEvents lblProcDateName As System.Windows.Forms.Label
    Friend WithEvents lblFinalDelv As System.Windows.Forms.Label
    Friend WithEvents lblDelvService As System.Windows.Forms.Label
    Friend WithEvents lblDirectDelv As System.Windows.Forms.Label
    Friend WithEvents cboDirectDelv As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents pnlWhere As System.Windows.Forms.Panel
    ''' <summary>
    ''' A ToolBarButton raises no click event of its own. A press is reported through the owning
    ''' ToolBar's ButtonClick event, where e.Button can be compared with these two fields.
    ''' </summary>
    Friend WithEvents toolbtnTmpFix As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnFix As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' This field has the same name as the type System.Windows.Forms.ScrollBar. Inside this class
    ''' the bare name refers to the field, so the type has to be written fully qualified.
    ''' </summary>
    Friend WithEvents ScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' Private like ImageList1, and separate from it, so both image lists can be used only inside
    ''' this class.
    ''' </summary>
    Private WithEvents oemImageList As System.Windows.Forms.ImageList

End Class
