Option Explicit On
Option Strict On
Imports IT2CommonLib
Imports SelsaRex
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    Private log As IT2logger.clsLogger
    Private info As IT2ShareInfo.clsShareInfo
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Four display identifiers: the form's own name is in DISPLAY_ID, and the other three add a
    ''' Pick, Packing or PickPacking prefix to it.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7ShipTrans"
    Private Const DISPLAY_PICK_ID As String = "DISP_FrmV7PickShipTrans"
    Private Const DISPLAY_PACK_ID As String = "DISP_FrmV7PackingShipTrans"
    Private Const DISPLAY_PICK_PACK_ID As String = "DISP_FrmV7PickPackingShipTrans"
    Private Const CLASS_ID As String = "JaldaTo"
    Private SendProtocol As String
    Private Const c_INSERT_DATE As String = "_INSERT_DATE_COL"
    Private GnXml As IT2CommonLib.clsGeneralXml
    Private Const c_CHECKED As String = "CHECKED"
    Private OutDs As DataSet
    Private oxml As IT2InOutCtl.clsOutputXml
    Private ioxml As IT2InOutCtl.clsInOutXml
    ''' <summary>
    ''' OutColumns is the only Public data field here, so code outside the form can read or replace
    ''' the array.
    ''' </summary>
    Public OutColumns() As DataRow
    Private OutCSVSplit() As String
    Private OutPackingDs As DataSet
    Private Const XmlDefaultFile As String = "OUT_ORD_DEF.xml"
    Private Const OutFileShipmentName As String = "ShipTrans.dat"
    Private Const OutFilePackingName As String = "PackingTrans.dat"
    Private Const OutFilePickShipName As String = "PickShipTrans.dat"
    ''' <summary>
    ''' These three codes are each three characters long, and DATA_TYPE_PICK holds "SHS", not text
    ''' built from its own name.
    ''' </summary>
    Private Const DATA_TYPE_SHIP As String = "SHI"
    Private Const DATA_TYPE_PACK As String = "PAC"
    Private Const DATA_TYPE_PICK As String = "SHS"
    ''' <summary>
    ''' Keeping the comma in one constant means a change of separator is made in one place.
    ''' </summary>
    Private Const c_C As String = ","
    Private updateDate As DateTime
    ''' <summary>
    ''' Declared Long, so the count can pass the Integer limit of 2,147,483,647 without overflow.
    ''' </summary>
    Private SendRecordCount As Long
    Private HashUpdateWhere As IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' These keys mostly repeat their constant names without the c_ prefix, but the two SHIP
    ''' constants hold "SHIPMENT" (for example, c_DATA_OUT_SHIP_TABLE is "DATA_OUT_SHIPMENT_TABLE").
    ''' </summary>
    Private Const c_DATA_OUT_SQL_ID As String = "DATA_OUT_SQL_ID"
    Private Const c_DATA_OUT_TABLE As String = "DATA_OUT_TABLE"
    Private Const c_DATA_OUT_SHIP_SQL_ID As String = "DATA_OUT_SHIPMENT_SQL_ID"
    Private Const c_DATA_OUT_PACK_STYLE_SQL_ID As String = "DATA_OUT_PACK_STYLE_SQL_ID"
    Private Const c_DATA_OUT_SHIP_TABLE As String = "DATA_OUT_SHIPMENT_TABLE"
    Private Const c_DATA_OUT_PACKING_SQL_ID As String = "DATA_OUT_PACKING_SQL_ID"
    Private Const c_DATA_OUT_PACKING_TABLE As String = "DATA_OUT_PACKING_TABLE"
    Private Const c_DATA_OUT_PACKING_DETAIL_TABLE As String = "DATA_OUT_PACKING_DETAIL_TABLE"
    Private Const c_PICK_DATA_OUT_TABLE As String = "PICK_DATA_OUT_TABLE"
    ''' <summary>
    ''' Holds a DateTime, not text, and reads as DateTime.MinValue until it is assigned.
    ''' </summary>
    Private strSendDate As DateTime
    Private swLog As StreamWriter

#Region " Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' The exit toolbar and its button are declared WithEvents here as well, so handlers tied to
    ''' tbbExit follow the instance created in InitializeComponent.
    ''' </summary>
    Friend WithEvents ctlToolBer_Exit As System.Windows.Forms.ToolBar
    Public WithEvents tbbExit As System.Windows.Forms.ToolBarButton
#End Region

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed if releasing the designer
        ' components throws.
        Try
            ' Components are released only on an explicit Dispose, not on a finalizer pass where
            ' disposing is False. The Nothing check covers a form disposed before
            ' InitializeComponent has created the container.
            If disposing AndAlso components IsNot Nothing Then
                ' Only ImageList1, cboWhere1 and cboWhere2 are created with Me.components, so only
                ' they are released here; the other controls are disposed by the base form through
                ' its Controls collection.
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7ShipTrans))
        Me.lblTest = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpTransMode = New System.Windows.Forms.GroupBox()
        Me.rdbReTrans = New System.Windows.Forms.RadioButton()
        Me.rdbTrans = New System.Windows.Forms.RadioButton()
        Me.grpTarget = New System.Windows.Forms.GroupBox()
        Me.rdbWhereNo = New System.Windows.Forms.RadioButton()
        Me.cboWhere2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboWhere1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.rdbWhere2 = New System.Windows.Forms.RadioButton()
        Me.rdbWhere1 = New System.Windows.Forms.RadioButton()
        Me.btnTrans = New System.Windows.Forms.Button()
        Me.grpRpt = New System.Windows.Forms.GroupBox()
        Me.chkRpt5 = New System.Windows.Forms.CheckBox()
        Me.chkRpt4 = New System.Windows.Forms.CheckBox()
        Me.chkRpt3 = New System.Windows.Forms.CheckBox()
        Me.chkRpt2 = New System.Windows.Forms.CheckBox()
        Me.chkRpt1 = New System.Windows.Forms.CheckBox()
        Me.ctlToolBer_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.Panel1.SuspendLayout()
        Me.grpTransMode.SuspendLayout()
        Me.grpTarget.SuspendLayout()
        Me.grpRpt.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("MS UI Gothic", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.Red
        Me.lblTest.Location = New System.Drawing.Point(31, 11)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(304, 32)
        Me.lblTest.TabIndex = 6
        Me.lblTest.Text = "テストモード"
        Me.lblTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTest.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.grpTransMode)
        Me.Panel1.Controls.Add(Me.grpTarget)
        Me.Panel1.Controls.Add(Me.btnTrans)
        Me.Panel1.Controls.Add(Me.grpRpt)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(408, 495)
        Me.Panel1.TabIndex = 4
        '
        'grpTransMode
        '
        Me.grpTransMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpTransMode.Controls.Add(Me.rdbReTrans)
        Me.grpTransMode.Controls.Add(Me.rdbTrans)
        Me.grpTransMode.Location = New System.Drawing.Point(24, 16)
        Me.grpTransMode.Name = "grpTransMode"
        Me.grpTransMode.Size = New System.Drawing.Size(352, 64)
        Me.grpTransMode.TabIndex = 3
        Me.grpTransMode.TabStop = False
        Me.grpTransMode.Text = "送信モード"
        '
        'rdbReTrans
        '
        Me.rdbReTrans.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbReTrans.Location = New System.Drawing.Point(168, 24)
        Me.rdbReTrans.Name = "rdbReTrans"
        Me.rdbReTrans.Size = New System.Drawing.Size(104, 24)
        Me.rdbReTrans.TabIndex = 1
        Me.rdbReTrans.Text = "再送信"
        '
        'rdbTrans
        '
        Me.rdbTrans.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbTrans.Location = New System.Drawing.Point(32, 24)
        Me.rdbTrans.Name = "rdbTrans"
        Me.rdbTrans.Size = New System.Drawing.Size(104, 24)
        Me.rdbTrans.TabIndex = 0
        Me.rdbTrans.Text = "送信"
        '
        'grpTarget
        '
        Me.grpTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpTarget.Controls.Add(Me.rdbWhereNo)
        Me.grpTarget.Controls.Add(Me.cboWhere2)
        Me.grpTarget.Controls.Add(Me.cboWhere1)
        Me.grpTarget.Controls.Add(Me.rdbWhere2)
        Me.grpTarget.Controls.Add(Me.rdbWhere1)
        Me.grpTarget.Location = New System.Drawing.Point(24, 88)
        Me.grpTarget.Name = "grpTarget"
        Me.grpTarget.Size = New System.Drawing.Size(352, 128)
        Me.grpTarget.TabIndex = 2
        Me.grpTarget.TabStop = False
        Me.grpTarget.Text = "対象"
        '
        'rdbWhereNo
        '
        Me.rdbWhereNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdbWhereNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbWhereNo.Location = New System.Drawing.Point(32, 24)
        Me.rdbWhereNo.Name = "rdbWhereNo"
        Me.rdbWhereNo.Size = New System.Drawing.Size(160, 24)
        Me.rdbWhereNo.TabIndex = 4
        Me.rdbWhereNo.Text = "全送信"
        '
        'cboWhere2
        '
        Me.cboWhere2.AllowLower = False
        Me.cboWhere2.AllowNumber = False
        Me.cboWhere2.AllowUpper = False
        Me.cboWhere2.BackColorSet = ""
        Me.cboWhere2.DecimalPlace = 0
        Me.cboWhere2.FormatText = "###,###,###.##"
        Me.cboWhere2.Fraction_Mode = False
        Me.cboWhere2.FractionType = 1
        Me.cboWhere2.HankakuOnly = False
        Me.cboWhere2.HighlightText = True
        Me.cboWhere2.Location = New System.Drawing.Point(200, 88)
        Me.cboWhere2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.MustBe = False
        Me.cboWhere2.Name = "cboWhere2"
        Me.cboWhere2.ObjectJpName = ""
        Me.cboWhere2.PressSearchMode = 0
        Me.cboWhere2.Size = New System.Drawing.Size(121, 20)
        Me.cboWhere2.SplitChr = ":"
        Me.cboWhere2.SplitMode = 0
        Me.cboWhere2.TabIndex = 8
        Me.cboWhere2.Text = "0"
        Me.cboWhere2.TextMode = 0
        Me.cboWhere2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.ZenkakuOnly = False
        '
        'cboWhere1
        '
        Me.cboWhere1.AllowLower = False
        Me.cboWhere1.AllowNumber = False
        Me.cboWhere1.AllowUpper = False
        Me.cboWhere1.BackColorSet = ""
        Me.cboWhere1.DecimalPlace = 0
        Me.cboWhere1.FormatText = "###,###,###.##"
        Me.cboWhere1.Fraction_Mode = False
        Me.cboWhere1.FractionType = 1
        Me.cboWhere1.HankakuOnly = False
        Me.cboWhere1.HighlightText = True
        Me.cboWhere1.Location = New System.Drawing.Point(200, 56)
        Me.cboWhere1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.MustBe = False
        Me.cboWhere1.Name = "cboWhere1"
        Me.cboWhere1.ObjectJpName = ""
        Me.cboWhere1.PressSearchMode = 0
        Me.cboWhere1.Size = New System.Drawing.Size(121, 20)
        Me.cboWhere1.SplitChr = ":"
        Me.cboWhere1.SplitMode = 0
        Me.cboWhere1.TabIndex = 6
        Me.cboWhere1.Text = "0"
        Me.cboWhere1.TextMode = 0
        Me.cboWhere1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.ZenkakuOnly = False
        '
        'rdbWhere2
        '
        Me.rdbWhere2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbWhere2.Location = New System.Drawing.Point(32, 88)
        Me.rdbWhere2.Name = "rdbWhere2"
        Me.rdbWhere2.Size = New System.Drawing.Size(160, 24)
        Me.rdbWhere2.TabIndex = 7
        Me.rdbWhere2.Text = "最終納品日"
        '
        'rdbWhere1
        '
        Me.rdbWhere1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbWhere1.Location = New System.Drawing.Point(32, 56)
        Me.rdbWhere1.Name = "rdbWhere1"
        Me.rdbWhere1.Size = New System.Drawing.Size(160, 24)
        Me.rdbWhere1.TabIndex = 5
        Me.rdbWhere1.Text = "訂正後直接納品日"
        '
        'btnTrans
        '
        Me.btnTrans.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnTrans.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTrans.Location = New System.Drawing.Point(208, 448)
        Me.btnTrans.Name = "btnTrans"
        Me.btnTrans.Size = New System.Drawing.Size(168, 32)
        Me.btnTrans.TabIndex = 1
        Me.btnTrans.Text = "送信開始"
        Me.btnTrans.UseVisualStyleBackColor = False
        '
        'grpRpt
        '
        Me.grpRpt.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpRpt.Controls.Add(Me.chkRpt5)
        Me.grpRpt.Controls.Add(Me.chkRpt4)
        Me.grpRpt.Controls.Add(Me.chkRpt3)
        Me.grpRpt.Controls.Add(Me.chkRpt2)
        Me.grpRpt.Controls.Add(Me.chkRpt1)
        Me.grpRpt.Location = New System.Drawing.Point(24, 232)
        Me.grpRpt.Name = "grpRpt"
        Me.grpRpt.Size = New System.Drawing.Size(352, 200)
        Me.grpRpt.TabIndex = 0
        Me.grpRpt.TabStop = False
        Me.grpRpt.Text = "帳票出力"
        '
        'chkRpt5
        '
        Me.chkRpt5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt5.Location = New System.Drawing.Point(32, 160)
        Me.chkRpt5.Name = "chkRpt5"
        Me.chkRpt5.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt5.TabIndex = 4
        Me.chkRpt5.Text = "chkRpt5"
        '
        'chkRpt4
        '
        Me.chkRpt4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt4.Location = New System.Drawing.Point(32, 128)
        Me.chkRpt4.Name = "chkRpt4"
        Me.chkRpt4.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt4.TabIndex = 3
        Me.chkRpt4.Text = "chkRpt4"
        '
        'chkRpt3
        '
        Me.chkRpt3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt3.Location = New System.Drawing.Point(32, 96)
        Me.chkRpt3.Name = "chkRpt3"
        Me.chkRpt3.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt3.TabIndex = 2
        Me.chkRpt3.Text = "chkRpt3"
        '
        'chkRpt2
        '
        Me.chkRpt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt2.Location = New System.Drawing.Point(32, 64)
        Me.chkRpt2.Name = "chkRpt2"
        Me.chkRpt2.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt2.TabIndex = 1
        Me.chkRpt2.Text = "chkRpt2"
        '
        'chkRpt1
        '
        Me.chkRpt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt1.Location = New System.Drawing.Point(32, 32)
        Me.chkRpt1.Name = "chkRpt1"
        Me.chkRpt1.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt1.TabIndex = 0
        Me.chkRpt1.Text = "chkRpt1"
        '
        'ctlToolBer_Exit
        '
        Me.ctlToolBer_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBer_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBer_Exit.Divider = False
        Me.ctlToolBer_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer_Exit.DropDownArrows = True
        Me.ctlToolBer_Exit.ImageList = Me.ImageList1
        Me.ctlToolBer_Exit.Location = New System.Drawing.Point(339, 1)
        Me.ctlToolBer_Exit.Name = "ctlToolBer_Exit"
        Me.ctlToolBer_Exit.ShowToolTips = True
        Me.ctlToolBer_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBer_Exit.TabIndex = 16
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 1
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'FrmV7ShipTrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SpringGreen
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(406, 548)
        Me.Controls.Add(Me.ctlToolBer_Exit)
        Me.Controls.Add(Me.lblTest)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7ShipTrans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "出荷送信"
        Me.Panel1.ResumeLayout(False)
        Me.grpTransMode.ResumeLayout(False)
        Me.grpTarget.ResumeLayout(False)
        Me.grpRpt.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' These controls are declared WithEvents, so assigning them in InitializeComponent attaches
    ''' any Handles-clause handlers. Replacing a control instance later moves those handlers to the
    ''' new instance.
    ''' </summary>
    Friend WithEvents lblTest As System.Windows.Forms.Label
    ''' <summary>
    ''' The toolbar starts at y 1 and is 55 high, so the panel starts at y 56, right below it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpTransMode As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Both mode buttons sit in grpTransMode, so checking one clears the other; neither is checked
    ''' when the form is built.
    ''' </summary>
    Friend WithEvents rdbReTrans As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTrans As System.Windows.Forms.RadioButton
    Friend WithEvents grpTarget As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The three target buttons share grpTarget and are mutually exclusive, and each combo box only
    ''' sits on the same row as its button (both at y 56 or both at y 88).
    ''' </summary>
    Friend WithEvents rdbWhereNo As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Both combo boxes start with Text "0" and a MinValue and MaxValue of zero.
    ''' </summary>
    Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents rdbWhere2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWhere1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnTrans As System.Windows.Forms.Button
    Friend WithEvents grpRpt As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each check box's caption is set to its own control name unless it is changed at run time.
    ''' </summary>
    Friend WithEvents chkRpt5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' tbbExit uses ImageIndex 1, so the list must keep at least the two images keyed at indexes 0
    ''' and 1.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
