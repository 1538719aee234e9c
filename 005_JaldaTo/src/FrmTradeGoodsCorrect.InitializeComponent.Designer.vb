Partial Public Class FrmTradeGoodsCorrect

	Inherits System.Windows.Forms.Form

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTradeGoodsCorrect))
		Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.toolbtnRec = New System.Windows.Forms.ToolBar()
		Me.tbbCommit = New System.Windows.Forms.ToolBarButton()
		Me.ctlPanel = New System.Windows.Forms.Panel()
		Me.picBefore = New System.Windows.Forms.PictureBox()
		Me.lblPaging = New System.Windows.Forms.Label()
		Me.txtPageNow = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.picNext = New System.Windows.Forms.PictureBox()
		Me.txtPageMax = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.Button1 = New System.Windows.Forms.Button()
		Me.cboKeyNo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.lblKeyNo = New System.Windows.Forms.Label()
		Me.grpWhere = New System.Windows.Forms.GroupBox()
		Me.lblWhere5 = New System.Windows.Forms.Label()
		Me.cboWhere5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.lblWhere4 = New System.Windows.Forms.Label()
		Me.cboWhere4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.lblWhere3 = New System.Windows.Forms.Label()
		Me.lblWhere2 = New System.Windows.Forms.Label()
		Me.cboWhere3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboWhere2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboWhere1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.lblWhere1 = New System.Windows.Forms.Label()
		Me.grpList = New System.Windows.Forms.GroupBox()
		Me.txt24 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt14 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtY4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtX4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtW4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtV4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtU4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtT4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtS4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtR4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtQ4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtP4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtO4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtN4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtM4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtL4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtK4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtJ4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtI4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtH4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtG4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtF4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtE4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtD4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtC4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtB4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtA4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt23 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt13 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtY3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtX3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtW3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtV3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtU3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtT3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtS3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtR3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtQ3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtP3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtO3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtN3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtM3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtL3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtK3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtJ3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtI3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtH3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtG3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtF3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtE3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtD3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtC3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtB3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtA3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt22 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtY2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtX2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtW2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtV2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtU2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtT2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtS2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtR2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtQ2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtP2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtO2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtN2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtM2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtL2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtK2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtJ2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtI2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtH2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtG2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtF2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtE2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtD2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtC2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtB2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtA2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.lbl3 = New System.Windows.Forms.Label()
		Me.lbl2 = New System.Windows.Forms.Label()
		Me.txt21 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtY1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtX1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtW1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtV1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtU1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtT1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtS1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtR1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtQ1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtP1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtO1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtN1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtM1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtL1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtK1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtJ1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtI1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtH1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtG1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtF1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtE1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtD1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtC1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtB1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.lblZ = New System.Windows.Forms.Label()
		Me.lblW = New System.Windows.Forms.Label()
		Me.lblT = New System.Windows.Forms.Label()
		Me.lblQ = New System.Windows.Forms.Label()
		Me.lblN = New System.Windows.Forms.Label()
		Me.lblY = New System.Windows.Forms.Label()
		Me.lblV = New System.Windows.Forms.Label()
		Me.lblS = New System.Windows.Forms.Label()
		Me.lblP = New System.Windows.Forms.Label()
		Me.lblM = New System.Windows.Forms.Label()
		Me.lbl1 = New System.Windows.Forms.Label()
		Me.lblX = New System.Windows.Forms.Label()
		Me.lblU = New System.Windows.Forms.Label()
		Me.lblR = New System.Windows.Forms.Label()
		Me.lblO = New System.Windows.Forms.Label()
		Me.lblL = New System.Windows.Forms.Label()
		Me.lblK = New System.Windows.Forms.Label()
		Me.lblJ = New System.Windows.Forms.Label()
		Me.lblI = New System.Windows.Forms.Label()
		Me.lblH = New System.Windows.Forms.Label()
		Me.lblG = New System.Windows.Forms.Label()
		Me.lblF = New System.Windows.Forms.Label()
		Me.lblE = New System.Windows.Forms.Label()
		Me.lblD = New System.Windows.Forms.Label()
		Me.lblC = New System.Windows.Forms.Label()
		Me.lblB = New System.Windows.Forms.Label()
		Me.txtA1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtTTLB = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtTTLA = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.lblTTLB = New System.Windows.Forms.Label()
		Me.lblTTLA = New System.Windows.Forms.Label()
		Me.ScrollBar = New System.Windows.Forms.VScrollBar()
		Me.cbo21 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo11 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboY1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboX1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboW1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboU1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboT1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboS1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboR1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboQ1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboP1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboO1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboN1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboM1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboL1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboK1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboJ1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboI1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboH1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboF1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboE1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboD1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboC1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboB1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboA1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboV1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboG1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo22 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo12 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboY2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboX2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboW2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboV2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboU2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboT2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboS2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboR2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboQ2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboP2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboO2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboN2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboM2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboL2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboK2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboJ2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboI2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboH2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboG2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboF2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboE2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboD2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboC2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboB2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboA2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo23 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo13 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboY3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboX3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboW3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboV3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboU3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboT3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboS3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboR3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboQ3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboP3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboO3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboN3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboM3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboL3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboK3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboJ3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboI3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboH3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboG3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboF3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboE3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboD3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboC3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboB3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboA3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo24 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo14 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboY4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboX4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboW4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboV4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboU4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboT4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboS4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboR4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboQ4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboP4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboO4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboN4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboM4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboL4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboK4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboJ4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboI4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboH4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboG4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboF4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboE4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboD4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboC4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboB4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboA4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.lblA = New System.Windows.Forms.Label()
		Me.txtZ4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtZ3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtZ2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtZ1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.cboZ1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboZ2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboZ3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cboZ4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.txt34 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt33 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt32 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txt31 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.cbo31 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo32 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo33 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.cbo34 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
		Me.Pfix4 = New System.Windows.Forms.PictureBox()
		Me.Pfix3 = New System.Windows.Forms.PictureBox()
		Me.Pfix2 = New System.Windows.Forms.PictureBox()
		Me.Pfix1 = New System.Windows.Forms.PictureBox()
		Me.txtKey4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtKey3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtKey2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.txtKey1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
		Me.toolbtnClose = New System.Windows.Forms.ToolBar()
		Me.tbbExit = New System.Windows.Forms.ToolBarButton()
		Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.ctlPanel.SuspendLayout()
		CType(Me.picBefore, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpWhere.SuspendLayout()
		Me.grpList.SuspendLayout()
		CType(Me.Pfix4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pfix3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pfix2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pfix1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ctlImageList
		'
		Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
		Me.ctlImageList.Images.SetKeyName(0, "")
		Me.ctlImageList.Images.SetKeyName(1, "")
		'
		'toolbtnRec
		'
		Me.toolbtnRec.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.toolbtnRec.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbCommit})
		Me.toolbtnRec.ButtonSize = New System.Drawing.Size(32, 32)
		Me.toolbtnRec.Divider = False
		Me.toolbtnRec.Dock = System.Windows.Forms.DockStyle.None
		Me.toolbtnRec.DropDownArrows = True
		Me.toolbtnRec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.toolbtnRec.ImageList = Me.ctlImageList
		Me.toolbtnRec.Location = New System.Drawing.Point(10, 1)
		Me.toolbtnRec.Name = "toolbtnRec"
		Me.toolbtnRec.ShowToolTips = True
		Me.toolbtnRec.Size = New System.Drawing.Size(50, 55)
		Me.toolbtnRec.TabIndex = 0
		'
		'tbbCommit
		'
		Me.tbbCommit.ImageIndex = 1
		Me.tbbCommit.Name = "tbbCommit"
		Me.tbbCommit.Text = "保存"
		Me.tbbCommit.ToolTipText = "入力内容を確定します"
		'
		'ctlPanel
		'
		Me.ctlPanel.BackColor = System.Drawing.Color.Beige
		Me.ctlPanel.BackgroundImage = CType(resources.GetObject("ctlPanel.BackgroundImage"), System.Drawing.Image)
		Me.ctlPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.ctlPanel.Controls.Add(Me.picBefore)
		Me.ctlPanel.Controls.Add(Me.lblPaging)
		Me.ctlPanel.Controls.Add(Me.txtPageNow)
		Me.ctlPanel.Controls.Add(Me.picNext)
		Me.ctlPanel.Controls.Add(Me.txtPageMax)
		Me.ctlPanel.Controls.Add(Me.Button1)
		Me.ctlPanel.Controls.Add(Me.cboKeyNo)
		Me.ctlPanel.Controls.Add(Me.lblKeyNo)
		Me.ctlPanel.Controls.Add(Me.grpWhere)
		Me.ctlPanel.Controls.Add(Me.grpList)
		Me.ctlPanel.Location = New System.Drawing.Point(0, 56)
		Me.ctlPanel.Name = "ctlPanel"
		Me.ctlPanel.Size = New System.Drawing.Size(1002, 544)
		Me.ctlPanel.TabIndex = 2
		'
		'picBefore
		'
		Me.picBefore.Cursor = System.Windows.Forms.Cursors.Hand
		Me.picBefore.Image = CType(resources.GetObject("picBefore.Image"), System.Drawing.Image)
		Me.picBefore.Location = New System.Drawing.Point(796, 96)
		Me.picBefore.Name = "picBefore"
		Me.picBefore.Size = New System.Drawing.Size(32, 16)
		Me.picBefore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picBefore.TabIndex = 253
		Me.picBefore.TabStop = False
		Me.picBefore.Visible = False
		'
		'lblPaging
		'
		Me.lblPaging.Location = New System.Drawing.Point(868, 96)
		Me.lblPaging.Name = "lblPaging"
		Me.lblPaging.Size = New System.Drawing.Size(16, 19)
		Me.lblPaging.TabIndex = 252
		Me.lblPaging.Text = "／"
		Me.lblPaging.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblPaging.Visible = False
		'
		'txtPageNow
		'
		Me.txtPageNow.AllowLower = False
		Me.txtPageNow.AllowNumber = False
		Me.txtPageNow.AllowUpper = False
		Me.txtPageNow.DecimalPlace = 0
		Me.txtPageNow.FormatText = ""
		Me.txtPageNow.FractionMode = False
		Me.txtPageNow.FractionType = 1
		Me.txtPageNow.HankakuOnly = False
		Me.txtPageNow.HighlightText = True
		Me.txtPageNow.Location = New System.Drawing.Point(836, 96)
		Me.txtPageNow.MaxLength = 100
		Me.txtPageNow.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
		Me.txtPageNow.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txtPageNow.MustBe = False
		Me.txtPageNow.Name = "txtPageNow"
		Me.txtPageNow.ObjectJpName = ""
		Me.txtPageNow.ReadOnly = True
		Me.txtPageNow.Size = New System.Drawing.Size(32, 19)
		Me.txtPageNow.TabIndex = 251
		Me.txtPageNow.TabStop = False
		Me.txtPageNow.Text = "1"
		Me.txtPageNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPageNow.TextMode = CType(1, Short)
		Me.txtPageNow.ValueText = New Decimal(New Integer() {1, 0, 0, 0})
		Me.txtPageNow.Visible = False
		Me.txtPageNow.ZenkakuOnly = False
		'
		'picNext
		'
		Me.picNext.Cursor = System.Windows.Forms.Cursors.Hand
		Me.picNext.Image = CType(resources.GetObject("picNext.Image"), System.Drawing.Image)
		Me.picNext.Location = New System.Drawing.Point(924, 96)
		Me.picNext.Name = "picNext"
		Me.picNext.Size = New System.Drawing.Size(32, 16)
		Me.picNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picNext.TabIndex = 250
		Me.picNext.TabStop = False
		Me.picNext.Visible = False
		'
		'txtPageMax
		'
		Me.txtPageMax.AllowLower = False
		Me.txtPageMax.AllowNumber = False
		Me.txtPageMax.AllowUpper = False
		Me.txtPageMax.DecimalPlace = 0
		Me.txtPageMax.FormatText = ""
		Me.txtPageMax.FractionMode = False
		Me.txtPageMax.FractionType = 1
		Me.txtPageMax.HankakuOnly = False
		Me.txtPageMax.HighlightText = True
		Me.txtPageMax.Location = New System.Drawing.Point(884, 96)
		Me.txtPageMax.MaxLength = 1000
		Me.txtPageMax.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
		Me.txtPageMax.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txtPageMax.MustBe = False
		Me.txtPageMax.Name = "txtPageMax"
		Me.txtPageMax.ObjectJpName = ""
		Me.txtPageMax.ReadOnly = True
		Me.txtPageMax.Size = New System.Drawing.Size(32, 19)
		Me.txtPageMax.TabIndex = 249
		Me.txtPageMax.TabStop = False
		Me.txtPageMax.Text = "1"
		Me.txtPageMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtPageMax.TextMode = CType(1, Short)
		Me.txtPageMax.ValueText = New Decimal(New Integer() {1, 0, 0, 0})
		Me.txtPageMax.Visible = False
		Me.txtPageMax.ZenkakuOnly = False
		'
		'Button1
		'
		Me.Button1.BackColor = System.Drawing.SystemColors.Control
		Me.Button1.Location = New System.Drawing.Point(704, 511)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(144, 24)
		Me.Button1.TabIndex = 7
		Me.Button1.Text = "全行数量０入力"
		Me.Button1.UseVisualStyleBackColor = False
		'
		'cboKeyNo
		'
		Me.cboKeyNo.AllowLower = False
		Me.cboKeyNo.AllowNumber = False
		Me.cboKeyNo.AllowUpper = False
		Me.cboKeyNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
		Me.cboKeyNo.DecimalPlace = 0
		Me.cboKeyNo.FormatText = "###,###,###.##"
		Me.cboKeyNo.Fraction_Mode = False
		Me.cboKeyNo.FractionType = 1
		Me.cboKeyNo.HankakuOnly = False
		Me.cboKeyNo.HighlightText = True
		Me.cboKeyNo.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.cboKeyNo.Location = New System.Drawing.Point(40, 48)
		Me.cboKeyNo.MaxLength = 20
		Me.cboKeyNo.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.cboKeyNo.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.cboKeyNo.MustBe = True
		Me.cboKeyNo.Name = "cboKeyNo"
		Me.cboKeyNo.ObjectJpName = ""
		Me.cboKeyNo.PressSearchMode = 1
		Me.cboKeyNo.Size = New System.Drawing.Size(144, 20)
		Me.cboKeyNo.SplitChr = ":"
		Me.cboKeyNo.SplitMode = CType(0, Short)
		Me.cboKeyNo.TabIndex = 1
		Me.cboKeyNo.TextMode = CType(0, Short)
		Me.cboKeyNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.cboKeyNo.ZenkakuOnly = False
		Me.cboKeyNo.Text = ""
		'
		'lblKeyNo
		'
		Me.lblKeyNo.BackColor = System.Drawing.Color.Transparent
		Me.lblKeyNo.Location = New System.Drawing.Point(24, 24)
		Me.lblKeyNo.Name = "lblKeyNo"
		Me.lblKeyNo.Size = New System.Drawing.Size(100, 23)
		Me.lblKeyNo.TabIndex = 3
		Me.lblKeyNo.Text = "GTIN"
		Me.lblKeyNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'grpWhere
		'
		Me.grpWhere.BackColor = System.Drawing.Color.Transparent
		Me.grpWhere.Controls.Add(Me.lblWhere5)
		Me.grpWhere.Controls.Add(Me.cboWhere5)
		Me.grpWhere.Controls.Add(Me.lblWhere4)
		Me.grpWhere.Controls.Add(Me.cboWhere4)
		Me.grpWhere.Controls.Add(Me.lblWhere3)
		Me.grpWhere.Controls.Add(Me.lblWhere2)
		Me.grpWhere.Controls.Add(Me.cboWhere3)
		Me.grpWhere.Controls.Add(Me.cboWhere2)
		Me.grpWhere.Controls.Add(Me.cboWhere1)
		Me.grpWhere.Controls.Add(Me.lblWhere1)
		Me.grpWhere.Location = New System.Drawing.Point(232, 13)
		Me.grpWhere.Name = "grpWhere"
		Me.grpWhere.Size = New System.Drawing.Size(744, 72)
		Me.grpWhere.TabIndex = 1
		Me.grpWhere.TabStop = False
		Me.grpWhere.Text = "GTIN絞込条件"
		'
		'lblWhere5
		'
		Me.lblWhere5.Location = New System.Drawing.Point(600, 16)
		Me.lblWhere5.Name = "lblWhere5"
		Me.lblWhere5.Size = New System.Drawing.Size(100, 23)
		Me.lblWhere5.TabIndex = 9
		Me.lblWhere5.Text = "その他"
		Me.lblWhere5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cboWhere5
		'
		Me.cboWhere5.AllowLower = False
		Me.cboWhere5.AllowNumber = False
		Me.cboWhere5.AllowUpper = False
		Me.cboWhere5.DecimalPlace = 0
		Me.cboWhere5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWhere5.DropDownWidth = 121
		Me.cboWhere5.FormatText = "###,###,###.##"
		Me.cboWhere5.Fraction_Mode = False
		Me.cboWhere5.FractionType = 1
		Me.cboWhere5.HankakuOnly = False
		Me.cboWhere5.HighlightText = True
		Me.cboWhere5.Location = New System.Drawing.Point(608, 40)
		Me.cboWhere5.MaxLength = 20
		Me.cboWhere5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.cboWhere5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.cboWhere5.MustBe = False
		Me.cboWhere5.Name = "cboWhere5"
		Me.cboWhere5.ObjectJpName = ""
		Me.cboWhere5.PressSearchMode = 0
		Me.cboWhere5.Size = New System.Drawing.Size(121, 20)
		Me.cboWhere5.SplitChr = ":"
		Me.cboWhere5.SplitMode = CType(0, Short)
		Me.cboWhere5.TabIndex = 6
		Me.cboWhere5.TextMode = CType(0, Short)
		Me.cboWhere5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.cboWhere5.ZenkakuOnly = False
		'
		'lblWhere4
		'
		Me.lblWhere4.Location = New System.Drawing.Point(448, 16)
		Me.lblWhere4.Name = "lblWhere4"
		Me.lblWhere4.Size = New System.Drawing.Size(100, 23)
		Me.lblWhere4.TabIndex = 7
		Me.lblWhere4.Text = "その他"
		Me.lblWhere4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cboWhere4
		'
		Me.cboWhere4.AllowLower = False
		Me.cboWhere4.AllowNumber = False
		Me.cboWhere4.AllowUpper = False
		Me.cboWhere4.DecimalPlace = 0
		Me.cboWhere4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWhere4.DropDownWidth = 121
		Me.cboWhere4.FormatText = "###,###,###.##"
		Me.cboWhere4.Fraction_Mode = False
		Me.cboWhere4.FractionType = 1
		Me.cboWhere4.HankakuOnly = False
		Me.cboWhere4.HighlightText = True
		Me.cboWhere4.Location = New System.Drawing.Point(464, 40)
		Me.cboWhere4.MaxLength = 20
		Me.cboWhere4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.cboWhere4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.cboWhere4.MustBe = False
		Me.cboWhere4.Name = "cboWhere4"
		Me.cboWhere4.ObjectJpName = ""
		Me.cboWhere4.PressSearchMode = 0
		Me.cboWhere4.Size = New System.Drawing.Size(121, 20)
		Me.cboWhere4.SplitChr = ":"
		Me.cboWhere4.SplitMode = CType(1, Short)
		Me.cboWhere4.TabIndex = 5
		Me.cboWhere4.TextMode = CType(0, Short)
		Me.cboWhere4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.cboWhere4.ZenkakuOnly = False
		'
		'lblWhere3
		'
		Me.lblWhere3.Location = New System.Drawing.Point(312, 16)
		Me.lblWhere3.Name = "lblWhere3"
		Me.lblWhere3.Size = New System.Drawing.Size(100, 23)
		Me.lblWhere3.TabIndex = 5
		Me.lblWhere3.Text = "その他"
		Me.lblWhere3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblWhere2
		'
		Me.lblWhere2.Location = New System.Drawing.Point(168, 16)
		Me.lblWhere2.Name = "lblWhere2"
		Me.lblWhere2.Size = New System.Drawing.Size(100, 23)
		Me.lblWhere2.TabIndex = 4
		Me.lblWhere2.Text = "納品先"
		Me.lblWhere2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cboWhere3
		'
		Me.cboWhere3.AllowLower = False
		Me.cboWhere3.AllowNumber = False
		Me.cboWhere3.AllowUpper = False
		Me.cboWhere3.DecimalPlace = 0
		Me.cboWhere3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWhere3.DropDownWidth = 121
		Me.cboWhere3.FormatText = "###,###,###.##"
		Me.cboWhere3.Fraction_Mode = False
		Me.cboWhere3.FractionType = 1
		Me.cboWhere3.HankakuOnly = False
		Me.cboWhere3.HighlightText = True
		Me.cboWhere3.Location = New System.Drawing.Point(320, 40)
		Me.cboWhere3.MaxLength = 20
		Me.cboWhere3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.cboWhere3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.cboWhere3.MustBe = False
		Me.cboWhere3.Name = "cboWhere3"
		Me.cboWhere3.ObjectJpName = ""
		Me.cboWhere3.PressSearchMode = 0
		Me.cboWhere3.Size = New System.Drawing.Size(121, 20)
		Me.cboWhere3.SplitChr = ":"
		Me.cboWhere3.SplitMode = CType(0, Short)
		Me.cboWhere3.TabIndex = 4
		Me.cboWhere3.TextMode = CType(0, Short)
		Me.cboWhere3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.cboWhere3.ZenkakuOnly = False
		'
		'cboWhere2
		'
		Me.cboWhere2.AllowLower = False
		Me.cboWhere2.AllowNumber = False
		Me.cboWhere2.AllowUpper = False
		Me.cboWhere2.DecimalPlace = 0
		Me.cboWhere2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWhere2.DropDownWidth = 121
		Me.cboWhere2.FormatText = "###,###,###.##"
		Me.cboWhere2.Fraction_Mode = False
		Me.cboWhere2.FractionType = 1
		Me.cboWhere2.HankakuOnly = False
		Me.cboWhere2.HighlightText = True
		Me.cboWhere2.Location = New System.Drawing.Point(176, 40)
		Me.cboWhere2.MaxLength = 20
		Me.cboWhere2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.cboWhere2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.cboWhere2.MustBe = False
		Me.cboWhere2.Name = "cboWhere2"
		Me.cboWhere2.ObjectJpName = ""
		Me.cboWhere2.PressSearchMode = 0
		Me.cboWhere2.Size = New System.Drawing.Size(121, 20)
		Me.cboWhere2.SplitChr = ":"
		Me.cboWhere2.SplitMode = CType(1, Short)
		Me.cboWhere2.TabIndex = 3
		Me.cboWhere2.TextMode = CType(0, Short)
		Me.cboWhere2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.cboWhere2.ZenkakuOnly = False
		'
		'cboWhere1
		'
		Me.cboWhere1.AllowLower = False
		Me.cboWhere1.AllowNumber = False
		Me.cboWhere1.AllowUpper = False
		Me.cboWhere1.DecimalPlace = 0
		Me.cboWhere1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWhere1.DropDownWidth = 121
		Me.cboWhere1.FormatText = "###,###,###.##"
		Me.cboWhere1.Fraction_Mode = False
		Me.cboWhere1.FractionType = 1
		Me.cboWhere1.HankakuOnly = False
		Me.cboWhere1.HighlightText = True
		Me.cboWhere1.Location = New System.Drawing.Point(32, 40)
		Me.cboWhere1.MaxLength = 20
		Me.cboWhere1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.cboWhere1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.cboWhere1.MustBe = False
		Me.cboWhere1.Name = "cboWhere1"
		Me.cboWhere1.ObjectJpName = ""
		Me.cboWhere1.PressSearchMode = 0
		Me.cboWhere1.Size = New System.Drawing.Size(121, 20)
		Me.cboWhere1.SplitChr = ":"
		Me.cboWhere1.SplitMode = CType(0, Short)
		Me.cboWhere1.TabIndex = 2
		Me.cboWhere1.TextMode = CType(0, Short)
		Me.cboWhere1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.cboWhere1.ZenkakuOnly = False
		'
		'lblWhere1
		'
		Me.lblWhere1.Location = New System.Drawing.Point(24, 16)
		Me.lblWhere1.Name = "lblWhere1"
		Me.lblWhere1.Size = New System.Drawing.Size(100, 23)
		Me.lblWhere1.TabIndex = 0
		Me.lblWhere1.Text = "納品日"
		Me.lblWhere1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'grpList
		'
		Me.grpList.BackColor = System.Drawing.Color.Transparent
		Me.grpList.Controls.Add(Me.txt24)
		Me.grpList.Controls.Add(Me.txt14)
		Me.grpList.Controls.Add(Me.txtY4)
		Me.grpList.Controls.Add(Me.txtX4)
		Me.grpList.Controls.Add(Me.txtW4)
		Me.grpList.Controls.Add(Me.txtV4)
		Me.grpList.Controls.Add(Me.txtU4)
		Me.grpList.Controls.Add(Me.txtT4)
		Me.grpList.Controls.Add(Me.txtS4)
		Me.grpList.Controls.Add(Me.txtR4)
		Me.grpList.Controls.Add(Me.txtQ4)
		Me.grpList.Controls.Add(Me.txtP4)
		Me.grpList.Controls.Add(Me.txtO4)
		Me.grpList.Controls.Add(Me.txtN4)
		Me.grpList.Controls.Add(Me.txtM4)
		Me.grpList.Controls.Add(Me.txtL4)
		Me.grpList.Controls.Add(Me.txtK4)
		Me.grpList.Controls.Add(Me.txtJ4)
		Me.grpList.Controls.Add(Me.txtI4)
		Me.grpList.Controls.Add(Me.txtH4)
		Me.grpList.Controls.Add(Me.txtG4)
		Me.grpList.Controls.Add(Me.txtF4)
		Me.grpList.Controls.Add(Me.txtE4)
		Me.grpList.Controls.Add(Me.txtD4)
		Me.grpList.Controls.Add(Me.txtC4)
		Me.grpList.Controls.Add(Me.txtB4)
		Me.grpList.Controls.Add(Me.txtA4)
		Me.grpList.Controls.Add(Me.txt23)
		Me.grpList.Controls.Add(Me.txt13)
		Me.grpList.Controls.Add(Me.txtY3)
		Me.grpList.Controls.Add(Me.txtX3)
		Me.grpList.Controls.Add(Me.txtW3)
		Me.grpList.Controls.Add(Me.txtV3)
		Me.grpList.Controls.Add(Me.txtU3)
		Me.grpList.Controls.Add(Me.txtT3)
		Me.grpList.Controls.Add(Me.txtS3)
		Me.grpList.Controls.Add(Me.txtR3)
		Me.grpList.Controls.Add(Me.txtQ3)
		Me.grpList.Controls.Add(Me.txtP3)
		Me.grpList.Controls.Add(Me.txtO3)
		Me.grpList.Controls.Add(Me.txtN3)
		Me.grpList.Controls.Add(Me.txtM3)
		Me.grpList.Controls.Add(Me.txtL3)
		Me.grpList.Controls.Add(Me.txtK3)
		Me.grpList.Controls.Add(Me.txtJ3)
		Me.grpList.Controls.Add(Me.txtI3)
		Me.grpList.Controls.Add(Me.txtH3)
		Me.grpList.Controls.Add(Me.txtG3)
		Me.grpList.Controls.Add(Me.txtF3)
		Me.grpList.Controls.Add(Me.txtE3)
		Me.grpList.Controls.Add(Me.txtD3)
		Me.grpList.Controls.Add(Me.txtC3)
		Me.grpList.Controls.Add(Me.txtB3)
		Me.grpList.Controls.Add(Me.txtA3)
		Me.grpList.Controls.Add(Me.txt22)
		Me.grpList.Controls.Add(Me.txt12)
		Me.grpList.Controls.Add(Me.txtY2)
		Me.grpList.Controls.Add(Me.txtX2)
		Me.grpList.Controls.Add(Me.txtW2)
		Me.grpList.Controls.Add(Me.txtV2)
		Me.grpList.Controls.Add(Me.txtU2)
		Me.grpList.Controls.Add(Me.txtT2)
		Me.grpList.Controls.Add(Me.txtS2)
		Me.grpList.Controls.Add(Me.txtR2)
		Me.grpList.Controls.Add(Me.txtQ2)
		Me.grpList.Controls.Add(Me.txtP2)
		Me.grpList.Controls.Add(Me.txtO2)
		Me.grpList.Controls.Add(Me.txtN2)
		Me.grpList.Controls.Add(Me.txtM2)
		Me.grpList.Controls.Add(Me.txtL2)
		Me.grpList.Controls.Add(Me.txtK2)
		Me.grpList.Controls.Add(Me.txtJ2)
		Me.grpList.Controls.Add(Me.txtI2)
		Me.grpList.Controls.Add(Me.txtH2)
		Me.grpList.Controls.Add(Me.txtG2)
		Me.grpList.Controls.Add(Me.txtF2)
		Me.grpList.Controls.Add(Me.txtE2)
		Me.grpList.Controls.Add(Me.txtD2)
		Me.grpList.Controls.Add(Me.txtC2)
		Me.grpList.Controls.Add(Me.txtB2)
		Me.grpList.Controls.Add(Me.txtA2)
		Me.grpList.Controls.Add(Me.lbl3)
		Me.grpList.Controls.Add(Me.lbl2)
		Me.grpList.Controls.Add(Me.txt21)
		Me.grpList.Controls.Add(Me.txt11)
		Me.grpList.Controls.Add(Me.txtY1)
		Me.grpList.Controls.Add(Me.txtX1)
		Me.grpList.Controls.Add(Me.txtW1)
		Me.grpList.Controls.Add(Me.txtV1)
		Me.grpList.Controls.Add(Me.txtU1)
		Me.grpList.Controls.Add(Me.txtT1)
		Me.grpList.Controls.Add(Me.txtS1)
		Me.grpList.Controls.Add(Me.txtR1)
		Me.grpList.Controls.Add(Me.txtQ1)
		Me.grpList.Controls.Add(Me.txtP1)
		Me.grpList.Controls.Add(Me.txtO1)
		Me.grpList.Controls.Add(Me.txtN1)
		Me.grpList.Controls.Add(Me.txtM1)
		Me.grpList.Controls.Add(Me.txtL1)
		Me.grpList.Controls.Add(Me.txtK1)
		Me.grpList.Controls.Add(Me.txtJ1)
		Me.grpList.Controls.Add(Me.txtI1)
		Me.grpList.Controls.Add(Me.txtH1)
		Me.grpList.Controls.Add(Me.txtG1)
		Me.grpList.Controls.Add(Me.txtF1)
		Me.grpList.Controls.Add(Me.txtE1)
		Me.grpList.Controls.Add(Me.txtD1)
		Me.grpList.Controls.Add(Me.txtC1)
		Me.grpList.Controls.Add(Me.txtB1)
		Me.grpList.Controls.Add(Me.lblZ)
		Me.grpList.Controls.Add(Me.lblW)
		Me.grpList.Controls.Add(Me.lblT)
		Me.grpList.Controls.Add(Me.lblQ)
		Me.grpList.Controls.Add(Me.lblN)
		Me.grpList.Controls.Add(Me.lblY)
		Me.grpList.Controls.Add(Me.lblV)
		Me.grpList.Controls.Add(Me.lblS)
		Me.grpList.Controls.Add(Me.lblP)
		Me.grpList.Controls.Add(Me.lblM)
		Me.grpList.Controls.Add(Me.lbl1)
		Me.grpList.Controls.Add(Me.lblX)
		Me.grpList.Controls.Add(Me.lblU)
		Me.grpList.Controls.Add(Me.lblR)
		Me.grpList.Controls.Add(Me.lblO)
		Me.grpList.Controls.Add(Me.lblL)
		Me.grpList.Controls.Add(Me.lblK)
		Me.grpList.Controls.Add(Me.lblJ)
		Me.grpList.Controls.Add(Me.lblI)
		Me.grpList.Controls.Add(Me.lblH)
		Me.grpList.Controls.Add(Me.lblG)
		Me.grpList.Controls.Add(Me.lblF)
		Me.grpList.Controls.Add(Me.lblE)
		Me.grpList.Controls.Add(Me.lblD)
		Me.grpList.Controls.Add(Me.lblC)
		Me.grpList.Controls.Add(Me.lblB)
		Me.grpList.Controls.Add(Me.txtA1)
		Me.grpList.Controls.Add(Me.txtTTLB)
		Me.grpList.Controls.Add(Me.txtTTLA)
		Me.grpList.Controls.Add(Me.lblTTLB)
		Me.grpList.Controls.Add(Me.lblTTLA)
		Me.grpList.Controls.Add(Me.ScrollBar)
		Me.grpList.Controls.Add(Me.cbo21)
		Me.grpList.Controls.Add(Me.cbo11)
		Me.grpList.Controls.Add(Me.cboY1)
		Me.grpList.Controls.Add(Me.cboX1)
		Me.grpList.Controls.Add(Me.cboW1)
		Me.grpList.Controls.Add(Me.cboU1)
		Me.grpList.Controls.Add(Me.cboT1)
		Me.grpList.Controls.Add(Me.cboS1)
		Me.grpList.Controls.Add(Me.cboR1)
		Me.grpList.Controls.Add(Me.cboQ1)
		Me.grpList.Controls.Add(Me.cboP1)
		Me.grpList.Controls.Add(Me.cboO1)
		Me.grpList.Controls.Add(Me.cboN1)
		Me.grpList.Controls.Add(Me.cboM1)
		Me.grpList.Controls.Add(Me.cboL1)
		Me.grpList.Controls.Add(Me.cboK1)
		Me.grpList.Controls.Add(Me.cboJ1)
		Me.grpList.Controls.Add(Me.cboI1)
		Me.grpList.Controls.Add(Me.cboH1)
		Me.grpList.Controls.Add(Me.cboF1)
		Me.grpList.Controls.Add(Me.cboE1)
		Me.grpList.Controls.Add(Me.cboD1)
		Me.grpList.Controls.Add(Me.cboC1)
		Me.grpList.Controls.Add(Me.cboB1)
		Me.grpList.Controls.Add(Me.cboA1)
		Me.grpList.Controls.Add(Me.cboV1)
		Me.grpList.Controls.Add(Me.cboG1)
		Me.grpList.Controls.Add(Me.cbo22)
		Me.grpList.Controls.Add(Me.cbo12)
		Me.grpList.Controls.Add(Me.cboY2)
		Me.grpList.Controls.Add(Me.cboX2)
		Me.grpList.Controls.Add(Me.cboW2)
		Me.grpList.Controls.Add(Me.cboV2)
		Me.grpList.Controls.Add(Me.cboU2)
		Me.grpList.Controls.Add(Me.cboT2)
		Me.grpList.Controls.Add(Me.cboS2)
		Me.grpList.Controls.Add(Me.cboR2)
		Me.grpList.Controls.Add(Me.cboQ2)
		Me.grpList.Controls.Add(Me.cboP2)
		Me.grpList.Controls.Add(Me.cboO2)
		Me.grpList.Controls.Add(Me.cboN2)
		Me.grpList.Controls.Add(Me.cboM2)
		Me.grpList.Controls.Add(Me.cboL2)
		Me.grpList.Controls.Add(Me.cboK2)
		Me.grpList.Controls.Add(Me.cboJ2)
		Me.grpList.Controls.Add(Me.cboI2)
		Me.grpList.Controls.Add(Me.cboH2)
		Me.grpList.Controls.Add(Me.cboG2)
		Me.grpList.Controls.Add(Me.cboF2)
		Me.grpList.Controls.Add(Me.cboE2)
		Me.grpList.Controls.Add(Me.cboD2)
		Me.grpList.Controls.Add(Me.cboC2)
		Me.grpList.Controls.Add(Me.cboB2)
		Me.grpList.Controls.Add(Me.cboA2)
		Me.grpList.Controls.Add(Me.cbo23)
		Me.grpList.Controls.Add(Me.cbo13)
		Me.grpList.Controls.Add(Me.cboY3)
		Me.grpList.Controls.Add(Me.cboX3)
		Me.grpList.Controls.Add(Me.cboW3)
		Me.grpList.Controls.Add(Me.cboV3)
		Me.grpList.Controls.Add(Me.cboU3)
		Me.grpList.Controls.Add(Me.cboT3)
		Me.grpList.Controls.Add(Me.cboS3)
		Me.grpList.Controls.Add(Me.cboR3)
		Me.grpList.Controls.Add(Me.cboQ3)
		Me.grpList.Controls.Add(Me.cboP3)
		Me.grpList.Controls.Add(Me.cboO3)
		Me.grpList.Controls.Add(Me.cboN3)
		Me.grpList.Controls.Add(Me.cboM3)
		Me.grpList.Controls.Add(Me.cboL3)
		Me.grpList.Controls.Add(Me.cboK3)
		Me.grpList.Controls.Add(Me.cboJ3)
		Me.grpList.Controls.Add(Me.cboI3)
		Me.grpList.Controls.Add(Me.cboH3)
		Me.grpList.Controls.Add(Me.cboG3)
		Me.grpList.Controls.Add(Me.cboF3)
		Me.grpList.Controls.Add(Me.cboE3)
		Me.grpList.Controls.Add(Me.cboD3)
		Me.grpList.Controls.Add(Me.cboC3)
		Me.grpList.Controls.Add(Me.cboB3)
		Me.grpList.Controls.Add(Me.cboA3)
		Me.grpList.Controls.Add(Me.cbo24)
		Me.grpList.Controls.Add(Me.cbo14)
		Me.grpList.Controls.Add(Me.cboY4)
		Me.grpList.Controls.Add(Me.cboX4)
		Me.grpList.Controls.Add(Me.cboW4)
		Me.grpList.Controls.Add(Me.cboV4)
		Me.grpList.Controls.Add(Me.cboU4)
		Me.grpList.Controls.Add(Me.cboT4)
		Me.grpList.Controls.Add(Me.cboS4)
		Me.grpList.Controls.Add(Me.cboR4)
		Me.grpList.Controls.Add(Me.cboQ4)
		Me.grpList.Controls.Add(Me.cboP4)
		Me.grpList.Controls.Add(Me.cboO4)
		Me.grpList.Controls.Add(Me.cboN4)
		Me.grpList.Controls.Add(Me.cboM4)
		Me.grpList.Controls.Add(Me.cboL4)
		Me.grpList.Controls.Add(Me.cboK4)
		Me.grpList.Controls.Add(Me.cboJ4)
		Me.grpList.Controls.Add(Me.cboI4)
		Me.grpList.Controls.Add(Me.cboH4)
		Me.grpList.Controls.Add(Me.cboG4)
		Me.grpList.Controls.Add(Me.cboF4)
		Me.grpList.Controls.Add(Me.cboE4)
		Me.grpList.Controls.Add(Me.cboD4)
		Me.grpList.Controls.Add(Me.cboC4)
		Me.grpList.Controls.Add(Me.cboB4)
		Me.grpList.Controls.Add(Me.cboA4)
		Me.grpList.Controls.Add(Me.lblA)
		Me.grpList.Controls.Add(Me.txtZ4)
		Me.grpList.Controls.Add(Me.txtZ3)
		Me.grpList.Controls.Add(Me.txtZ2)
		Me.grpList.Controls.Add(Me.txtZ1)
		Me.grpList.Controls.Add(Me.cboZ1)
		Me.grpList.Controls.Add(Me.cboZ2)
		Me.grpList.Controls.Add(Me.cboZ3)
		Me.grpList.Controls.Add(Me.cboZ4)
		Me.grpList.Controls.Add(Me.txt34)
		Me.grpList.Controls.Add(Me.txt33)
		Me.grpList.Controls.Add(Me.txt32)
		Me.grpList.Controls.Add(Me.txt31)
		Me.grpList.Controls.Add(Me.cbo31)
		Me.grpList.Controls.Add(Me.cbo32)
		Me.grpList.Controls.Add(Me.cbo33)
		Me.grpList.Controls.Add(Me.cbo34)
		Me.grpList.Controls.Add(Me.Pfix4)
		Me.grpList.Controls.Add(Me.Pfix3)
		Me.grpList.Controls.Add(Me.Pfix2)
		Me.grpList.Controls.Add(Me.Pfix1)
		Me.grpList.Controls.Add(Me.txtKey4)
		Me.grpList.Controls.Add(Me.txtKey3)
		Me.grpList.Controls.Add(Me.txtKey2)
		Me.grpList.Controls.Add(Me.txtKey1)
		Me.grpList.Location = New System.Drawing.Point(8, 118)
		Me.grpList.Name = "grpList"
		Me.grpList.Size = New System.Drawing.Size(968, 384)
		Me.grpList.TabIndex = 3
		Me.grpList.TabStop = False
		Me.grpList.Text = "商品別一覧"
		'
		'txt24
		'
		Me.txt24.AllowLower = False
		Me.txt24.AllowNumber = False
		Me.txt24.AllowUpper = False
		Me.txt24.DecimalPlace = 0
		Me.txt24.FormatText = "###,###,###.##"
		Me.txt24.FractionMode = False
		Me.txt24.FractionType = 1
		Me.txt24.HankakuOnly = False
		Me.txt24.HighlightText = True
		Me.txt24.Location = New System.Drawing.Point(845, 295)
		Me.txt24.MaxLength = 20
		Me.txt24.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.txt24.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.txt24.MustBe = False
		Me.txt24.Name = "txt24"
		Me.txt24.ObjectJpName = ""
		Me.txt24.Size = New System.Drawing.Size(100, 19)
		Me.txt24.TabIndex = 1005
		Me.txt24.Tag = "txt2"
		Me.txt24.Text = "20070808"
		Me.txt24.TextMode = CType(0, Short)
		Me.txt24.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txt24.ZenkakuOnly = False
		'
		'txt14
		'
		Me.txt14.AllowLower = False
		Me.txt14.AllowNumber = False
		Me.txt14.AllowUpper = False
		Me.txt14.DecimalPlace = 0
		Me.txt14.FormatText = "###,###,###.##"
		Me.txt14.FractionMode = False
		Me.txt14.FractionType = 1
		Me.txt14.HankakuOnly = False
		Me.txt14.HighlightText = True
		Me.txt14.Location = New System.Drawing.Point(845, 276)
		Me.txt14.MaxLength = 20
		Me.txt14.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.txt14.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.txt14.MustBe = False
		Me.txt14.Name = "txt14"
		Me.txt14.ObjectJpName = ""
		Me.txt14.Size = New System.Drawing.Size(100, 19)
		Me.txt14.TabIndex = 1004
		Me.txt14.Tag = "txt1"
		Me.txt14.Text = "20070808"
		Me.txt14.TextMode = CType(0, Short)
		Me.txt14.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txt14.ZenkakuOnly = False
		'
		'txtY4
		'
		Me.txtY4.AllowLower = False
		Me.txtY4.AllowNumber = False
		Me.txtY4.AllowUpper = False
		Me.txtY4.DecimalPlace = 0
		Me.txtY4.FormatText = "###,###,###.##"
		Me.txtY4.FractionMode = False
		Me.txtY4.FractionType = 1
		Me.txtY4.HankakuOnly = False
		Me.txtY4.HighlightText = True
		Me.txtY4.Location = New System.Drawing.Point(755, 295)
		Me.txtY4.MaxLength = 20
		Me.txtY4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
		Me.txtY4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
		Me.txtY4.MustBe = False
		Me.txtY4.Name = "txtY4"
		Me.txtY4.ObjectJpName = ""
		Me.txtY4.Size = New System.Drawing.Size(90, 19)
		Me.txtY4.TabIndex = 1002
		Me.txtY4.Tag = "txtY"
		Me.txtY4.Text = "20070808"
		Me.txtY4.TextMode = CType(0, Short)
		Me.txtY4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
		Me.txtY4.ZenkakuOnly = False
		'
		'txtX4
		'
		Me.txtX4.AllowLower = False
		Me.txtX4.AllowNumber = False
		Me.txtX4.AllowUpper = False
		Me.txtX4.DecimalPlace = 0
		Me.txtX4.FormatText = "###,###,###.##"
		Me.txtX4.FractionMode = False
		Me.txtX4.FractionType = 1
		Me.txtX4.HankakuOnly = False
		Me.txtX4.HighlightText = True
		Me.txtX4.Location = New System.Drawing.Point(755, 276)
		Me.txtX4.MaxLength = 20
		Call Me.InitializeComponentPart2()
		Call Me.InitializeComponentPart3()
		Call Me.InitializeComponentPart4()
		Call Me.InitializeComponentPart5()
		Call Me.InitializeComponentPart6()
	End Sub

End Class
