Partial Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7NonPackShipTrans))
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Me.lblTest = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkAgree = New System.Windows.Forms.CheckBox
        Me.grpInput = New System.Windows.Forms.GroupBox
        Me.lblPrecautions = New System.Windows.Forms.Label
        Me.rdbLaw = New System.Windows.Forms.RadioButton
        Me.rdbNomal = New System.Windows.Forms.RadioButton
        Me.btnInputInfoFileInput = New System.Windows.Forms.Button
        Me.lblInputArea = New System.Windows.Forms.Label
        Me.lblListCol1 = New System.Windows.Forms.Label
        Me.lblListCol2 = New System.Windows.Forms.Label
        Me.lblListCol14 = New System.Windows.Forms.Label
        Me.lblListCol13 = New System.Windows.Forms.Label
        Me.lblListCol12 = New System.Windows.Forms.Label
        Me.lblListCol11 = New System.Windows.Forms.Label
        Me.lblListCol10 = New System.Windows.Forms.Label
        Me.lblListCol9 = New System.Windows.Forms.Label
        Me.lblListCol8 = New System.Windows.Forms.Label
        Me.lblListCol7 = New System.Windows.Forms.Label
        Me.lblListCol6 = New System.Windows.Forms.Label
        Me.lblListCol5 = New System.Windows.Forms.Label
        Me.lblListCol4 = New System.Windows.Forms.Label
        Me.lblListCol3 = New System.Windows.Forms.Label
        Me.btnAddRow = New System.Windows.Forms.Button
        Me.chkPackNoAuto = New System.Windows.Forms.CheckBox
        Me.lblInputGridTitle = New System.Windows.Forms.Label
        Me.GcMRInputPackNoData = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
        Me.dsInputPackInfo = New System.Data.DataSet
        Me.DataTable3 = New System.Data.DataTable
        Me.DataColumn16 = New System.Data.DataColumn
        Me.DataColumn17 = New System.Data.DataColumn
        Me.DataColumn18 = New System.Data.DataColumn
        Me.DataColumn19 = New System.Data.DataColumn
        Me.DataColumn20 = New System.Data.DataColumn
        Me.DataColumn21 = New System.Data.DataColumn
        Me.DataColumn22 = New System.Data.DataColumn
        Me.DataColumn23 = New System.Data.DataColumn
        Me.DataColumn24 = New System.Data.DataColumn
        Me.DataColumn25 = New System.Data.DataColumn
        Me.DataColumn26 = New System.Data.DataColumn
        Me.DataColumn27 = New System.Data.DataColumn
        Me.DataColumn28 = New System.Data.DataColumn
        Me.DataColumn29 = New System.Data.DataColumn
        Me.DataColumn30 = New System.Data.DataColumn
        Me.MrTmpl_NonPack_31 = New JaldaTo.mrTmpl_NonPack_3
        Me.txtListCol14 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol13 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cboListCol14 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol13 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol12 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol11 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol10 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol9 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol8 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol7 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol6 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.grpSendDataSelect = New System.Windows.Forms.GroupBox
        Me.GcMRSendDataList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
        Me.dsSendDataList = New System.Data.DataSet
        Me.DataTable1 = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn31 = New System.Data.DataColumn
        Me.DataColumn32 = New System.Data.DataColumn
        Me.DataColumn33 = New System.Data.DataColumn
        Me.MrTmpl_NonPack_11 = New JaldaTo.mrTmpl_NonPack_1
        Me.grpSendTargetData = New System.Windows.Forms.GroupBox
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.GcMRSendTargetList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
        Me.dsSendTargetList = New System.Data.DataSet
        Me.DataTable2 = New System.Data.DataTable
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DataColumn8 = New System.Data.DataColumn
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.DataColumn15 = New System.Data.DataColumn
        Me.MrTmpl_NonPack_21 = New JaldaTo.mrTmpl_NonPack_2
        Me.btnTrans = New System.Windows.Forms.Button
        Me.grpRpt = New System.Windows.Forms.GroupBox
        Me.chkRpt1 = New System.Windows.Forms.CheckBox
        Me.ctlToolBer_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.toolbtnCan = New System.Windows.Forms.ToolBarButton
        Me.Panel1.SuspendLayout()
        Me.grpInput.SuspendLayout()
        CType(Me.dsInputPackInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSendDataSelect.SuspendLayout()
        CType(Me.dsSendDataList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSendTargetData.SuspendLayout()
        CType(Me.dsSendTargetList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRpt.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("MS UI Gothic", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.Red
        Me.lblTest.Location = New System.Drawing.Point(350, 9)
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
        Me.ImageList1.Images.SetKeyName(2, "取消これだ.gif")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.chkAgree)
        Me.Panel1.Controls.Add(Me.grpInput)
        Me.Panel1.Controls.Add(Me.grpSendDataSelect)
        Me.Panel1.Controls.Add(Me.grpSendTargetData)
        Me.Panel1.Controls.Add(Me.btnTrans)
        Me.Panel1.Controls.Add(Me.grpRpt)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(993, 634)
        Me.Panel1.TabIndex = 4
        '
        'chkAgree
        '
        Me.chkAgree.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkAgree.Location = New System.Drawing.Point(24, 594)
        Me.chkAgree.Name = "chkAgree"
        Me.chkAgree.Size = New System.Drawing.Size(375, 24)
        Me.chkAgree.TabIndex = 34
        Me.chkAgree.Text = "送信する出荷内容を確認しました"
        '
        'grpInput
        '
        Me.grpInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpInput.Controls.Add(Me.lblPrecautions)
        Me.grpInput.Controls.Add(Me.rdbLaw)
        Me.grpInput.Controls.Add(Me.rdbNomal)
        Me.grpInput.Controls.Add(Me.btnInputInfoFileInput)
        Me.grpInput.Controls.Add(Me.lblInputArea)
        Me.grpInput.Controls.Add(Me.lblListCol1)
        Me.grpInput.Controls.Add(Me.lblListCol2)
        Me.grpInput.Controls.Add(Me.lblListCol14)
        Me.grpInput.Controls.Add(Me.lblListCol13)
        Me.grpInput.Controls.Add(Me.lblListCol12)
        Me.grpInput.Controls.Add(Me.lblListCol11)
        Me.grpInput.Controls.Add(Me.lblListCol10)
        Me.grpInput.Controls.Add(Me.lblListCol9)
        Me.grpInput.Controls.Add(Me.lblListCol8)
        Me.grpInput.Controls.Add(Me.lblListCol7)
        Me.grpInput.Controls.Add(Me.lblListCol6)
        Me.grpInput.Controls.Add(Me.lblListCol5)
        Me.grpInput.Controls.Add(Me.lblListCol4)
        Me.grpInput.Controls.Add(Me.lblListCol3)
        Me.grpInput.Controls.Add(Me.btnAddRow)
        Me.grpInput.Controls.Add(Me.chkPackNoAuto)
        Me.grpInput.Controls.Add(Me.lblInputGridTitle)
        Me.grpInput.Controls.Add(Me.GcMRInputPackNoData)
        Me.grpInput.Controls.Add(Me.txtListCol14)
        Me.grpInput.Controls.Add(Me.txtListCol13)
        Me.grpInput.Controls.Add(Me.txtListCol12)
        Me.grpInput.Controls.Add(Me.txtListCol11)
        Me.grpInput.Controls.Add(Me.txtListCol10)
        Me.grpInput.Controls.Add(Me.txtListCol9)
        Me.grpInput.Controls.Add(Me.txtListCol8)
        Me.grpInput.Controls.Add(Me.txtListCol7)
        Me.grpInput.Controls.Add(Me.txtListCol6)
        Me.grpInput.Controls.Add(Me.txtListCol5)
        Me.grpInput.Controls.Add(Me.txtListCol4)
        Me.grpInput.Controls.Add(Me.txtListCol3)
        Me.grpInput.Controls.Add(Me.txtListCol2)
        Me.grpInput.Controls.Add(Me.txtListCol1)
        Me.grpInput.Controls.Add(Me.cboListCol14)
        Me.grpInput.Controls.Add(Me.cboListCol13)
        Me.grpInput.Controls.Add(Me.cboListCol12)
        Me.grpInput.Controls.Add(Me.cboListCol11)
        Me.grpInput.Controls.Add(Me.cboListCol10)
        Me.grpInput.Controls.Add(Me.cboListCol9)
        Me.grpInput.Controls.Add(Me.cboListCol8)
        Me.grpInput.Controls.Add(Me.cboListCol7)
        Me.grpInput.Controls.Add(Me.cboListCol6)
        Me.grpInput.Controls.Add(Me.cboListCol5)
        Me.grpInput.Controls.Add(Me.cboListCol4)
        Me.grpInput.Controls.Add(Me.cboListCol3)
        Me.grpInput.Controls.Add(Me.cboListCol2)
        Me.grpInput.Controls.Add(Me.cboListCol1)
        Me.grpInput.Location = New System.Drawing.Point(24, 270)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(952, 260)
        Me.grpInput.TabIndex = 4
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "入力項目"
        '
        'lblPrecautions
        '
        Me.lblPrecautions.ForeColor = System.Drawing.Color.Red
        Me.lblPrecautions.Location = New System.Drawing.Point(259, 233)
        Me.lblPrecautions.Name = "lblPrecautions"
        Me.lblPrecautions.Size = New System.Drawing.Size(555, 14)
        Me.lblPrecautions.TabIndex = 84
        '
        'rdbLaw
        '
        Me.rdbLaw.AutoSize = True
        Me.rdbLaw.Location = New System.Drawing.Point(102, 231)
        Me.rdbLaw.Name = "rdbLaw"
        Me.rdbLaw.Size = New System.Drawing.Size(47, 16)
        Me.rdbLaw.TabIndex = 83
        Me.rdbLaw.TabStop = True
        Me.rdbLaw.Text = "低温"
        Me.rdbLaw.UseVisualStyleBackColor = True
        '
        'rdbNomal
        '
        Me.rdbNomal.AutoSize = True
        Me.rdbNomal.Location = New System.Drawing.Point(18, 232)
        Me.rdbNomal.Name = "rdbNomal"
        Me.rdbNomal.Size = New System.Drawing.Size(47, 16)
        Me.rdbNomal.TabIndex = 82
        Me.rdbNomal.TabStop = True
        Me.rdbNomal.Text = "常温"
        Me.rdbNomal.UseVisualStyleBackColor = True
        '
        'btnInputInfoFileInput
        '
        Me.btnInputInfoFileInput.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnInputInfoFileInput.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInputInfoFileInput.Location = New System.Drawing.Point(752, 12)
        Me.btnInputInfoFileInput.Name = "btnInputInfoFileInput"
        Me.btnInputInfoFileInput.Size = New System.Drawing.Size(178, 26)
        Me.btnInputInfoFileInput.TabIndex = 81
        Me.btnInputInfoFileInput.Text = "入力情報ファイル取込"
        Me.btnInputInfoFileInput.UseVisualStyleBackColor = False
        '
        'lblInputArea
        '
        Me.lblInputArea.Location = New System.Drawing.Point(15, 26)
        Me.lblInputArea.Name = "lblInputArea"
        Me.lblInputArea.Size = New System.Drawing.Size(200, 14)
        Me.lblInputArea.TabIndex = 80
        Me.lblInputArea.Text = "入力情報"
        '
        'lblListCol1
        '
        Me.lblListCol1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol1.Location = New System.Drawing.Point(12, 43)
        Me.lblListCol1.Name = "lblListCol1"
        Me.lblListCol1.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol1.TabIndex = 52
        Me.lblListCol1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol2
        '
        Me.lblListCol2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol2.Location = New System.Drawing.Point(143, 43)
        Me.lblListCol2.Name = "lblListCol2"
        Me.lblListCol2.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol2.TabIndex = 54
        Me.lblListCol2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol14
        '
        Me.lblListCol14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol14.Location = New System.Drawing.Point(798, 79)
        Me.lblListCol14.Name = "lblListCol14"
        Me.lblListCol14.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol14.TabIndex = 79
        Me.lblListCol14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol13
        '
        Me.lblListCol13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol13.Location = New System.Drawing.Point(667, 79)
        Me.lblListCol13.Name = "lblListCol13"
        Me.lblListCol13.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol13.TabIndex = 77
        Me.lblListCol13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol12
        '
        Me.lblListCol12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol12.Location = New System.Drawing.Point(536, 79)
        Me.lblListCol12.Name = "lblListCol12"
        Me.lblListCol12.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol12.TabIndex = 75
        Me.lblListCol12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol11
        '
        Me.lblListCol11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol11.Location = New System.Drawing.Point(405, 79)
        Me.lblListCol11.Name = "lblListCol11"
        Me.lblListCol11.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol11.TabIndex = 73
        Me.lblListCol11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol10
        '
        Me.lblListCol10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol10.Location = New System.Drawing.Point(274, 79)
        Me.lblListCol10.Name = "lblListCol10"
        Me.lblListCol10.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol10.TabIndex = 71
        Me.lblListCol10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol9
        '
        Me.lblListCol9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol9.Location = New System.Drawing.Point(143, 79)
        Me.lblListCol9.Name = "lblListCol9"
        Me.lblListCol9.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol9.TabIndex = 69
        Me.lblListCol9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol8
        '
        Me.lblListCol8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol8.Location = New System.Drawing.Point(12, 79)
        Me.lblListCol8.Name = "lblListCol8"
        Me.lblListCol8.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol8.TabIndex = 67
        Me.lblListCol8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol7
        '
        Me.lblListCol7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol7.Location = New System.Drawing.Point(798, 43)
        Me.lblListCol7.Name = "lblListCol7"
        Me.lblListCol7.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol7.TabIndex = 64
        Me.lblListCol7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol6
        '
        Me.lblListCol6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol6.Location = New System.Drawing.Point(667, 43)
        Me.lblListCol6.Name = "lblListCol6"
        Me.lblListCol6.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol6.TabIndex = 62
        Me.lblListCol6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol5
        '
        Me.lblListCol5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol5.Location = New System.Drawing.Point(536, 43)
        Me.lblListCol5.Name = "lblListCol5"
        Me.lblListCol5.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol5.TabIndex = 60
        Me.lblListCol5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol4
        '
        Me.lblListCol4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol4.Location = New System.Drawing.Point(405, 43)
        Me.lblListCol4.Name = "lblListCol4"
        Me.lblListCol4.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol4.TabIndex = 58
        Me.lblListCol4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol3
        '
        Me.lblListCol3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol3.Location = New System.Drawing.Point(274, 43)
        Me.lblListCol3.Name = "lblListCol3"
        Me.lblListCol3.Size = New System.Drawing.Size(132, 19)
        Me.lblListCol3.TabIndex = 56
        Me.lblListCol3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddRow
        '
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnAddRow.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddRow.Location = New System.Drawing.Point(836, 228)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(94, 26)
        Me.btnAddRow.TabIndex = 32
        Me.btnAddRow.Text = "行追加"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'chkPackNoAuto
        '
        Me.chkPackNoAuto.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkPackNoAuto.Location = New System.Drawing.Point(17, 228)
        Me.chkPackNoAuto.Name = "chkPackNoAuto"
        Me.chkPackNoAuto.Size = New System.Drawing.Size(236, 24)
        Me.chkPackNoAuto.TabIndex = 31
        Me.chkPackNoAuto.Text = "梱包No自動採番を有効にする"
        Me.chkPackNoAuto.Visible = False
        '
        'lblInputGridTitle
        '
        Me.lblInputGridTitle.Location = New System.Drawing.Point(15, 122)
        Me.lblInputGridTitle.Name = "lblInputGridTitle"
        Me.lblInputGridTitle.Size = New System.Drawing.Size(200, 14)
        Me.lblInputGridTitle.TabIndex = 3
        Me.lblInputGridTitle.Text = "梱包情報"
        '
        'GcMRInputPackNoData
        '
        Me.GcMRInputPackNoData.AllowUserToAddRows = False
        Me.GcMRInputPackNoData.AllowUserToDeleteRows = False
        Me.GcMRInputPackNoData.AllowUserToResize = False
        Me.GcMRInputPackNoData.AllowUserToZoom = False
        Me.GcMRInputPackNoData.DataSource = Me.dsInputPackInfo
        Me.GcMRInputPackNoData.Location = New System.Drawing.Point(12, 136)
        Me.GcMRInputPackNoData.Name = "GcMRInputPackNoData"
        Me.GcMRInputPackNoData.Size = New System.Drawing.Size(920, 88)
        Me.GcMRInputPackNoData.TabIndex = 0
        Me.GcMRInputPackNoData.Template = Me.MrTmpl_NonPack_31
        Me.GcMRInputPackNoData.Text = "GcMultiRow3"
        Me.GcMRInputPackNoData.ValidateError = False
        '
        'dsInputPackInfo
        '
        Me.dsInputPackInfo.DataSetName = "NewDataSet"
        Me.dsInputPackInfo.Tables.AddRange(New System.Data.DataTable() {Me.DataTable3})
        '
        'DataTable3
        '
        Me.DataTable3.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn30})
        Me.DataTable3.TableName = "Table1"
        '
        'DataColumn16
        '
        Me.DataColumn16.ColumnName = "ColKey1"
        '
        'DataColumn17
        '
        Me.DataColumn17.ColumnName = "Column1"
        '
        'DataColumn18
        '
        Me.DataColumn18.ColumnName = "Column2"
        '
        'DataColumn19
        '
        Me.DataColumn19.ColumnName = "Column3"
        '
        'DataColumn20
        '
        Me.DataColumn20.ColumnName = "Column4"
        '
        'DataColumn21
        '
        Me.DataColumn21.ColumnName = "Column5"
        '
        'DataColumn22
        '
        Me.DataColumn22.ColumnName = "Column6"
        '
        'DataColumn23
        '
        Me.DataColumn23.ColumnName = "Column7"
        '
        'DataColumn24
        '
        Me.DataColumn24.ColumnName = "Column8"
        '
        'DataColumn25
        '
        Me.DataColumn25.ColumnName = "Column9"
        '
        'DataColumn26
        '
        Me.DataColumn26.ColumnName = "Column10"
        '
        'DataColumn27
        '
        Me.DataColumn27.ColumnName = "Column11"
        '
        'DataColumn28
        '
        Me.DataColumn28.ColumnName = "Column12"
        '
        'DataColumn29
        '
        Me.DataColumn29.ColumnName = "Column13"
        '
        'DataColumn30
        '
        Me.DataColumn30.ColumnName = "Column14"
        '
        'MrTmpl_NonPack_31
        '
        '
        'txtListCol14
        '
        Me.txtListCol14.AllowLower = False
        Me.txtListCol14.AllowNumber = False
        Me.txtListCol14.AllowUpper = False
        Me.txtListCol14.BackColorSet = ""
        Me.txtListCol14.DecimalPlace = 0
        Me.txtListCol14.FormatText = "###,###,###.##"
        Me.txtListCol14.FractionMode = False
        Me.txtListCol14.FractionType = 1
        Me.txtListCol14.HankakuOnly = False
        Me.txtListCol14.HighlightText = True
        Me.txtListCol14.Location = New System.Drawing.Point(798, 97)
        Me.txtListCol14.MaxLength = 20
        Me.txtListCol14.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol14.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol14.MustBe = False
        Me.txtListCol14.Name = "txtListCol14"
        Me.txtListCol14.ObjectJpName = ""
        Me.txtListCol14.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol14.TabIndex = 29
        Me.txtListCol14.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol14.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol14.ZenkakuOnly = False
        '
        'txtListCol13
        '
        Me.txtListCol13.AllowLower = False
        Me.txtListCol13.AllowNumber = False
        Me.txtListCol13.AllowUpper = False
        Me.txtListCol13.BackColorSet = ""
        Me.txtListCol13.DecimalPlace = 0
        Me.txtListCol13.FormatText = "###,###,###.##"
        Me.txtListCol13.FractionMode = False
        Me.txtListCol13.FractionType = 1
        Me.txtListCol13.HankakuOnly = False
        Me.txtListCol13.HighlightText = True
        Me.txtListCol13.Location = New System.Drawing.Point(667, 97)
        Me.txtListCol13.MaxLength = 20
        Me.txtListCol13.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol13.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol13.MustBe = False
        Me.txtListCol13.Name = "txtListCol13"
        Me.txtListCol13.ObjectJpName = ""
        Me.txtListCol13.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol13.TabIndex = 27
        Me.txtListCol13.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol13.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol13.ZenkakuOnly = False
        '
        'txtListCol12
        '
        Me.txtListCol12.AllowLower = False
        Me.txtListCol12.AllowNumber = False
        Me.txtListCol12.AllowUpper = False
        Me.txtListCol12.BackColorSet = ""
        Me.txtListCol12.DecimalPlace = 0
        Me.txtListCol12.FormatText = "###,###,###.##"
        Me.txtListCol12.FractionMode = False
        Me.txtListCol12.FractionType = 1
        Me.txtListCol12.HankakuOnly = False
        Me.txtListCol12.HighlightText = True
        Me.txtListCol12.Location = New System.Drawing.Point(536, 97)
        Me.txtListCol12.MaxLength = 20
        Me.txtListCol12.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol12.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol12.MustBe = False
        Me.txtListCol12.Name = "txtListCol12"
        Me.txtListCol12.ObjectJpName = ""
        Me.txtListCol12.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol12.TabIndex = 25
        Me.txtListCol12.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol12.ZenkakuOnly = False
        '
        'txtListCol11
        '
        Me.txtListCol11.AllowLower = False
        Me.txtListCol11.AllowNumber = False
        Me.txtListCol11.AllowUpper = False
        Me.txtListCol11.BackColorSet = ""
        Me.txtListCol11.DecimalPlace = 0
        Me.txtListCol11.FormatText = "###,###,###.##"
        Me.txtListCol11.FractionMode = False
        Me.txtListCol11.FractionType = 1
        Me.txtListCol11.HankakuOnly = False
        Me.txtListCol11.HighlightText = True
        Me.txtListCol11.Location = New System.Drawing.Point(405, 97)
        Me.txtListCol11.MaxLength = 20
        Me.txtListCol11.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol11.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol11.MustBe = False
        Me.txtListCol11.Name = "txtListCol11"
        Me.txtListCol11.ObjectJpName = ""
        Me.txtListCol11.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol11.TabIndex = 23
        Me.txtListCol11.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol11.ZenkakuOnly = False
        '
        'txtListCol10
        '
        Me.txtListCol10.AllowLower = False
        Me.txtListCol10.AllowNumber = False
        Me.txtListCol10.AllowUpper = False
        Me.txtListCol10.BackColorSet = ""
        Me.txtListCol10.DecimalPlace = 0
        Me.txtListCol10.FormatText = "###,###,###.##"
        Me.txtListCol10.FractionMode = False
        Me.txtListCol10.FractionType = 1
        Me.txtListCol10.HankakuOnly = False
        Me.txtListCol10.HighlightText = True
        Me.txtListCol10.Location = New System.Drawing.Point(274, 97)
        Me.txtListCol10.MaxLength = 20
        Me.txtListCol10.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol10.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol10.MustBe = False
        Me.txtListCol10.Name = "txtListCol10"
        Me.txtListCol10.ObjectJpName = ""
        Me.txtListCol10.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol10.TabIndex = 21
        Me.txtListCol10.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol10.ZenkakuOnly = False
        '
        'txtListCol9
        '
        Me.txtListCol9.AllowLower = False
        Me.txtListCol9.AllowNumber = False
        Me.txtListCol9.AllowUpper = False
        Me.txtListCol9.BackColorSet = ""
        Me.txtListCol9.DecimalPlace = 0
        Me.txtListCol9.FormatText = "###,###,###.##"
        Me.txtListCol9.FractionMode = False
        Me.txtListCol9.FractionType = 1
        Me.txtListCol9.HankakuOnly = False
        Me.txtListCol9.HighlightText = True
        Me.txtListCol9.Location = New System.Drawing.Point(143, 97)
        Me.txtListCol9.MaxLength = 20
        Me.txtListCol9.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol9.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol9.MustBe = False
        Me.txtListCol9.Name = "txtListCol9"
        Me.txtListCol9.ObjectJpName = ""
        Me.txtListCol9.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol9.TabIndex = 19
        Me.txtListCol9.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol9.ZenkakuOnly = False
        '
        'txtListCol8
        '
        Me.txtListCol8.AllowLower = False
        Me.txtListCol8.AllowNumber = False
        Me.txtListCol8.AllowUpper = False
        Me.txtListCol8.BackColorSet = ""
        Me.txtListCol8.DecimalPlace = 0
        Me.txtListCol8.FormatText = "###,###,###.##"
        Me.txtListCol8.FractionMode = False
        Me.txtListCol8.FractionType = 1
        Me.txtListCol8.HankakuOnly = False
        Me.txtListCol8.HighlightText = True
        Me.txtListCol8.Location = New System.Drawing.Point(12, 97)
        Me.txtListCol8.MaxLength = 20
        Me.txtListCol8.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol8.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol8.MustBe = False
        Me.txtListCol8.Name = "txtListCol8"
        Me.txtListCol8.ObjectJpName = ""
        Me.txtListCol8.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol8.TabIndex = 17
        Me.txtListCol8.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol8.ZenkakuOnly = False
        '
        'txtListCol7
        '
        Me.txtListCol7.AllowLower = False
        Me.txtListCol7.AllowNumber = False
        Me.txtListCol7.AllowUpper = False
        Me.txtListCol7.BackColorSet = ""
        Me.txtListCol7.DecimalPlace = 0
        Me.txtListCol7.FormatText = "###,###,###.##"
        Me.txtListCol7.FractionMode = False
        Me.txtListCol7.FractionType = 1
        Me.txtListCol7.HankakuOnly = False
        Me.txtListCol7.HighlightText = True
        Me.txtListCol7.Location = New System.Drawing.Point(798, 61)
        Me.txtListCol7.MaxLength = 20
        Me.txtListCol7.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol7.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol7.MustBe = False
        Me.txtListCol7.Name = "txtListCol7"
        Me.txtListCol7.ObjectJpName = ""
        Me.txtListCol7.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol7.TabIndex = 15
        Me.txtListCol7.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol7.ZenkakuOnly = False
        '
        'txtListCol6
        '
        Me.txtListCol6.AllowLower = False
        Me.txtListCol6.AllowNumber = False
        Me.txtListCol6.AllowUpper = False
        Me.txtListCol6.BackColorSet = ""
        Me.txtListCol6.DecimalPlace = 0
        Me.txtListCol6.FormatText = "###,###,###.##"
        Me.txtListCol6.FractionMode = False
        Me.txtListCol6.FractionType = 1
        Me.txtListCol6.HankakuOnly = False
        Me.txtListCol6.HighlightText = True
        Me.txtListCol6.Location = New System.Drawing.Point(667, 61)
        Me.txtListCol6.MaxLength = 20
        Me.txtListCol6.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol6.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol6.MustBe = False
        Me.txtListCol6.Name = "txtListCol6"
        Me.txtListCol6.ObjectJpName = ""
        Me.txtListCol6.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol6.TabIndex = 13
        Me.txtListCol6.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol6.ZenkakuOnly = False
        '
        'txtListCol5
        '
        Me.txtListCol5.AllowLower = False
        Me.txtListCol5.AllowNumber = False
        Me.txtListCol5.AllowUpper = False
        Me.txtListCol5.BackColorSet = ""
        Me.txtListCol5.DecimalPlace = 0
        Me.txtListCol5.FormatText = "###,###,###.##"
        Me.txtListCol5.FractionMode = False
        Me.txtListCol5.FractionType = 1
        Me.txtListCol5.HankakuOnly = False
        Me.txtListCol5.HighlightText = True
        Me.txtListCol5.Location = New System.Drawing.Point(536, 61)
        Me.txtListCol5.MaxLength = 20
        Me.txtListCol5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol5.MustBe = False
        Me.txtListCol5.Name = "txtListCol5"
        Me.txtListCol5.ObjectJpName = ""
        Me.txtListCol5.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol5.TabIndex = 11
        Me.txtListCol5.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol5.ZenkakuOnly = False
        '
        'txtListCol4
        '
        Me.txtListCol4.AllowLower = False
        Me.txtListCol4.AllowNumber = False
        Me.txtListCol4.AllowUpper = False
        Me.txtListCol4.BackColorSet = ""
        Me.txtListCol4.DecimalPlace = 0
        Me.txtListCol4.FormatText = "###,###,###.##"
        Me.txtListCol4.FractionMode = False
        Me.txtListCol4.FractionType = 1
        Me.txtListCol4.HankakuOnly = False
        Me.txtListCol4.HighlightText = True
        Me.txtListCol4.Location = New System.Drawing.Point(405, 61)
        Me.txtListCol4.MaxLength = 20
        Me.txtListCol4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol4.MustBe = False
        Me.txtListCol4.Name = "txtListCol4"
        Me.txtListCol4.ObjectJpName = ""
        Me.txtListCol4.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol4.TabIndex = 9
        Me.txtListCol4.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol4.ZenkakuOnly = False
        '
        'txtListCol3
        '
        Me.txtListCol3.AllowLower = False
        Me.txtListCol3.AllowNumber = False
        Me.txtListCol3.AllowUpper = False
        Me.txtListCol3.BackColorSet = ""
        Me.txtListCol3.DecimalPlace = 0
        Me.txtListCol3.FormatText = "###,###,###.##"
        Me.txtListCol3.FractionMode = False
        Me.txtListCol3.FractionType = 1
        Me.txtListCol3.HankakuOnly = False
        Me.txtListCol3.HighlightText = True
        Me.txtListCol3.Location = New System.Drawing.Point(274, 61)
        Me.txtListCol3.MaxLength = 20
        Me.txtListCol3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol3.MustBe = False
        Me.txtListCol3.Name = "txtListCol3"
        Me.txtListCol3.ObjectJpName = ""
        Me.txtListCol3.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol3.TabIndex = 7
        Me.txtListCol3.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol3.ZenkakuOnly = False
        '
        'txtListCol2
        '
        Me.txtListCol2.AllowLower = False
        Me.txtListCol2.AllowNumber = False
        Me.txtListCol2.AllowUpper = False
        Me.txtListCol2.BackColorSet = ""
        Me.txtListCol2.DecimalPlace = 0
        Me.txtListCol2.FormatText = "###,###,###.##"
        Me.txtListCol2.FractionMode = False
        Me.txtListCol2.FractionType = 1
        Me.txtListCol2.HankakuOnly = False
        Me.txtListCol2.HighlightText = True
        Me.txtListCol2.Location = New System.Drawing.Point(143, 61)
        Me.txtListCol2.MaxLength = 20
        Me.txtListCol2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol2.MustBe = False
        Me.txtListCol2.Name = "txtListCol2"
        Me.txtListCol2.ObjectJpName = ""
        Me.txtListCol2.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol2.TabIndex = 5
        Me.txtListCol2.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol2.ZenkakuOnly = False
        '
        'txtListCol1
        '
        Me.txtListCol1.AllowLower = False
        Me.txtListCol1.AllowNumber = False
        Me.txtListCol1.AllowUpper = False
        Me.txtListCol1.BackColorSet = ""
        Me.txtListCol1.DecimalPlace = 0
        Me.txtListCol1.FormatText = "###,###,###.##"
        Me.txtListCol1.FractionMode = False
        Me.txtListCol1.FractionType = 1
        Me.txtListCol1.HankakuOnly = False
        Me.txtListCol1.HighlightText = True
        Me.txtListCol1.Location = New System.Drawing.Point(12, 61)
        Me.txtListCol1.MaxLength = 20
        Me.txtListCol1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol1.MustBe = False
        Me.txtListCol1.Name = "txtListCol1"
        Me.txtListCol1.ObjectJpName = ""
        Me.txtListCol1.Size = New System.Drawing.Size(132, 19)
        Me.txtListCol1.TabIndex = 3
        Me.txtListCol1.TextMode = IT2CommonLib.IT2EXCtextBox.InputMode.ModeDefault
        Me.txtListCol1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol1.ZenkakuOnly = False
        '
        'cboListCol14
        '
        Me.cboListCol14.AllowLower = False
        Me.cboListCol14.AllowNumber = False
        Me.cboListCol14.AllowUpper = False
        Me.cboListCol14.BackColorSet = ""
        Me.cboListCol14.DecimalPlace = 0
        Me.cboListCol14.FormatText = "###,###,###.##"
        Me.cboListCol14.Fraction_Mode = False
        Me.cboListCol14.FractionType = 1
        Me.cboListCol14.HankakuOnly = False
        Me.cboListCol14.HighlightText = True
        Me.cboListCol14.Location = New System.Drawing.Point(800, 97)
        Me.cboListCol14.MaxLength = 20
        Me.cboListCol14.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol14.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol14.MustBe = False
        Me.cboListCol14.Name = "cboListCol14"
        Me.cboListCol14.ObjectJpName = ""
        Me.cboListCol14.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol14.Size = New System.Drawing.Size(130, 20)
        Me.cboListCol14.SplitChr = ":"
        Me.cboListCol14.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol14.TabIndex = 30
        Me.cboListCol14.Text = "0"
        Me.cboListCol14.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol14.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol14.Visible = False
        Me.cboListCol14.ZenkakuOnly = False
        '
        'cboListCol13
        '
        Me.cboListCol13.AllowLower = False
        Me.cboListCol13.AllowNumber = False
        Me.cboListCol13.AllowUpper = False
        Me.cboListCol13.BackColorSet = ""
        Me.cboListCol13.DecimalPlace = 0
        Me.cboListCol13.FormatText = "###,###,###.##"
        Me.cboListCol13.Fraction_Mode = False
        Me.cboListCol13.FractionType = 1
        Me.cboListCol13.HankakuOnly = False
        Me.cboListCol13.HighlightText = True
        Me.cboListCol13.Location = New System.Drawing.Point(667, 97)
        Me.cboListCol13.MaxLength = 20
        Me.cboListCol13.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol13.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol13.MustBe = False
        Me.cboListCol13.Name = "cboListCol13"
        Me.cboListCol13.ObjectJpName = ""
        Me.cboListCol13.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol13.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol13.SplitChr = ":"
        Me.cboListCol13.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol13.TabIndex = 28
        Me.cboListCol13.Text = "0"
        Me.cboListCol13.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol13.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol13.Visible = False
        Me.cboListCol13.ZenkakuOnly = False
        '
        'cboListCol12
        '
        Me.cboListCol12.AllowLower = False
        Me.cboListCol12.AllowNumber = False
        Me.cboListCol12.AllowUpper = False
        Me.cboListCol12.BackColorSet = ""
        Me.cboListCol12.DecimalPlace = 0
        Me.cboListCol12.FormatText = "###,###,###.##"
        Me.cboListCol12.Fraction_Mode = False
        Me.cboListCol12.FractionType = 1
        Me.cboListCol12.HankakuOnly = False
        Me.cboListCol12.HighlightText = True
        Me.cboListCol12.Location = New System.Drawing.Point(536, 97)
        Me.cboListCol12.MaxLength = 20
        Me.cboListCol12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol12.MustBe = False
        Me.cboListCol12.Name = "cboListCol12"
        Me.cboListCol12.ObjectJpName = ""
        Me.cboListCol12.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol12.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol12.SplitChr = ":"
        Me.cboListCol12.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol12.TabIndex = 26
        Me.cboListCol12.Text = "0"
        Me.cboListCol12.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol12.Visible = False
        Me.cboListCol12.ZenkakuOnly = False
        '
        'cboListCol11
        '
        Me.cboListCol11.AllowLower = False
        Me.cboListCol11.AllowNumber = False
        Me.cboListCol11.AllowUpper = False
        Me.cboListCol11.BackColorSet = ""
        Me.cboListCol11.DecimalPlace = 0
        Me.cboListCol11.FormatText = "###,###,###.##"
        Me.cboListCol11.Fraction_Mode = False
        Me.cboListCol11.FractionType = 1
        Me.cboListCol11.HankakuOnly = False
        Me.cboListCol11.HighlightText = True
        Me.cboListCol11.Location = New System.Drawing.Point(405, 97)
        Me.cboListCol11.MaxLength = 20
        Me.cboListCol11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol11.MustBe = False
        Me.cboListCol11.Name = "cboListCol11"
        Me.cboListCol11.ObjectJpName = ""
        Me.cboListCol11.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol11.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol11.SplitChr = ":"
        Me.cboListCol11.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol11.TabIndex = 24
        Me.cboListCol11.Text = "0"
        Me.cboListCol11.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol11.Visible = False
        Me.cboListCol11.ZenkakuOnly = False
        '
        'cboListCol10
        '
        Me.cboListCol10.AllowLower = False
        Me.cboListCol10.AllowNumber = False
        Me.cboListCol10.AllowUpper = False
        Me.cboListCol10.BackColorSet = ""
        Me.cboListCol10.DecimalPlace = 0
        Me.cboListCol10.FormatText = "###,###,###.##"
        Me.cboListCol10.Fraction_Mode = False
        Me.cboListCol10.FractionType = 1
        Me.cboListCol10.HankakuOnly = False
        Me.cboListCol10.HighlightText = True
        Me.cboListCol10.Location = New System.Drawing.Point(274, 97)
        Me.cboListCol10.MaxLength = 20
        Me.cboListCol10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol10.MustBe = False
        Me.cboListCol10.Name = "cboListCol10"
        Me.cboListCol10.ObjectJpName = ""
        Me.cboListCol10.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol10.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol10.SplitChr = ":"
        Me.cboListCol10.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol10.TabIndex = 22
        Me.cboListCol10.Text = "0"
        Me.cboListCol10.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol10.Visible = False
        Me.cboListCol10.ZenkakuOnly = False
        '
        'cboListCol9
        '
        Me.cboListCol9.AllowLower = False
        Me.cboListCol9.AllowNumber = False
        Me.cboListCol9.AllowUpper = False
        Me.cboListCol9.BackColorSet = ""
        Me.cboListCol9.DecimalPlace = 0
        Me.cboListCol9.FormatText = "###,###,###.##"
        Me.cboListCol9.Fraction_Mode = False
        Me.cboListCol9.FractionType = 1
        Me.cboListCol9.HankakuOnly = False
        Me.cboListCol9.HighlightText = True
        Me.cboListCol9.Location = New System.Drawing.Point(143, 97)
        Me.cboListCol9.MaxLength = 20
        Me.cboListCol9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol9.MustBe = False
        Me.cboListCol9.Name = "cboListCol9"
        Me.cboListCol9.ObjectJpName = ""
        Me.cboListCol9.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol9.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol9.SplitChr = ":"
        Me.cboListCol9.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol9.TabIndex = 20
        Me.cboListCol9.Text = "0"
        Me.cboListCol9.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol9.Visible = False
        Me.cboListCol9.ZenkakuOnly = False
        '
        'cboListCol8
        '
        Me.cboListCol8.AllowLower = False
        Me.cboListCol8.AllowNumber = False
        Me.cboListCol8.AllowUpper = False
        Me.cboListCol8.BackColorSet = ""
        Me.cboListCol8.DecimalPlace = 0
        Me.cboListCol8.FormatText = "###,###,###.##"
        Me.cboListCol8.Fraction_Mode = False
        Me.cboListCol8.FractionType = 1
        Me.cboListCol8.HankakuOnly = False
        Me.cboListCol8.HighlightText = True
        Me.cboListCol8.Location = New System.Drawing.Point(12, 97)
        Me.cboListCol8.MaxLength = 20
        Me.cboListCol8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol8.MustBe = False
        Me.cboListCol8.Name = "cboListCol8"
        Me.cboListCol8.ObjectJpName = ""
        Me.cboListCol8.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol8.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol8.SplitChr = ":"
        Me.cboListCol8.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol8.TabIndex = 18
        Me.cboListCol8.Text = "0"
        Me.cboListCol8.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol8.Visible = False
        Me.cboListCol8.ZenkakuOnly = False
        '
        'cboListCol7
        '
        Me.cboListCol7.AllowLower = False
        Me.cboListCol7.AllowNumber = False
        Me.cboListCol7.AllowUpper = False
        Me.cboListCol7.BackColorSet = ""
        Me.cboListCol7.DecimalPlace = 0
        Me.cboListCol7.FormatText = "###,###,###.##"
        Me.cboListCol7.Fraction_Mode = False
        Me.cboListCol7.FractionType = 1
        Me.cboListCol7.HankakuOnly = False
        Me.cboListCol7.HighlightText = True
        Me.cboListCol7.Location = New System.Drawing.Point(800, 61)
        Me.cboListCol7.MaxLength = 20
        Me.cboListCol7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol7.MustBe = False
        Me.cboListCol7.Name = "cboListCol7"
        Me.cboListCol7.ObjectJpName = ""
        Me.cboListCol7.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol7.Size = New System.Drawing.Size(130, 20)
        Me.cboListCol7.SplitChr = ":"
        Me.cboListCol7.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol7.TabIndex = 16
        Me.cboListCol7.Text = "0"
        Me.cboListCol7.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol7.Visible = False
        Me.cboListCol7.ZenkakuOnly = False
        '
        'cboListCol6
        '
        Me.cboListCol6.AllowLower = False
        Me.cboListCol6.AllowNumber = False
        Me.cboListCol6.AllowUpper = False
        Me.cboListCol6.BackColorSet = ""
        Me.cboListCol6.DecimalPlace = 0
        Me.cboListCol6.FormatText = "###,###,###.##"
        Me.cboListCol6.Fraction_Mode = False
        Me.cboListCol6.FractionType = 1
        Me.cboListCol6.HankakuOnly = False
        Me.cboListCol6.HighlightText = True
        Me.cboListCol6.Location = New System.Drawing.Point(667, 61)
        Me.cboListCol6.MaxLength = 20
        Me.cboListCol6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol6.MustBe = False
        Me.cboListCol6.Name = "cboListCol6"
        Me.cboListCol6.ObjectJpName = ""
        Me.cboListCol6.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol6.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol6.SplitChr = ":"
        Me.cboListCol6.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol6.TabIndex = 14
        Me.cboListCol6.Text = "0"
        Me.cboListCol6.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol6.Visible = False
        Me.cboListCol6.ZenkakuOnly = False
        '
        'cboListCol5
        '
        Me.cboListCol5.AllowLower = False
        Me.cboListCol5.AllowNumber = False
        Me.cboListCol5.AllowUpper = False
        Me.cboListCol5.BackColorSet = ""
        Me.cboListCol5.DecimalPlace = 0
        Me.cboListCol5.FormatText = "###,###,###.##"
        Me.cboListCol5.Fraction_Mode = False
        Me.cboListCol5.FractionType = 1
        Me.cboListCol5.HankakuOnly = False
        Me.cboListCol5.HighlightText = True
        Me.cboListCol5.Location = New System.Drawing.Point(536, 61)
        Me.cboListCol5.MaxLength = 20
        Me.cboListCol5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol5.MustBe = False
        Me.cboListCol5.Name = "cboListCol5"
        Me.cboListCol5.ObjectJpName = ""
        Me.cboListCol5.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol5.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol5.SplitChr = ":"
        Me.cboListCol5.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol5.TabIndex = 12
        Me.cboListCol5.Text = "0"
        Me.cboListCol5.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol5.Visible = False
        Me.cboListCol5.ZenkakuOnly = False
        '
        'cboListCol4
        '
        Me.cboListCol4.AllowLower = False
        Me.cboListCol4.AllowNumber = False
        Me.cboListCol4.AllowUpper = False
        Me.cboListCol4.BackColorSet = ""
        Me.cboListCol4.DecimalPlace = 0
        Me.cboListCol4.FormatText = "###,###,###.##"
        Me.cboListCol4.Fraction_Mode = False
        Me.cboListCol4.FractionType = 1
        Me.cboListCol4.HankakuOnly = False
        Me.cboListCol4.HighlightText = True
        Me.cboListCol4.Location = New System.Drawing.Point(405, 61)
        Me.cboListCol4.MaxLength = 20
        Me.cboListCol4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol4.MustBe = False
        Me.cboListCol4.Name = "cboListCol4"
        Me.cboListCol4.ObjectJpName = ""
        Me.cboListCol4.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol4.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol4.SplitChr = ":"
        Me.cboListCol4.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol4.TabIndex = 10
        Me.cboListCol4.Text = "0"
        Me.cboListCol4.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol4.Visible = False
        Me.cboListCol4.ZenkakuOnly = False
        '
        'cboListCol3
        '
        Me.cboListCol3.AllowLower = False
        Me.cboListCol3.AllowNumber = False
        Me.cboListCol3.AllowUpper = False
        Me.cboListCol3.BackColorSet = ""
        Me.cboListCol3.DecimalPlace = 0
        Me.cboListCol3.FormatText = "###,###,###.##"
        Me.cboListCol3.Fraction_Mode = False
        Me.cboListCol3.FractionType = 1
        Me.cboListCol3.HankakuOnly = False
        Me.cboListCol3.HighlightText = True
        Me.cboListCol3.Location = New System.Drawing.Point(274, 61)
        Me.cboListCol3.MaxLength = 20
        Me.cboListCol3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol3.MustBe = False
        Me.cboListCol3.Name = "cboListCol3"
        Me.cboListCol3.ObjectJpName = ""
        Me.cboListCol3.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol3.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol3.SplitChr = ":"
        Me.cboListCol3.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol3.TabIndex = 8
        Me.cboListCol3.Text = "0"
        Me.cboListCol3.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol3.Visible = False
        Me.cboListCol3.ZenkakuOnly = False
        '
        'cboListCol2
        '
        Me.cboListCol2.AllowLower = False
        Me.cboListCol2.AllowNumber = False
        Me.cboListCol2.AllowUpper = False
        Me.cboListCol2.BackColorSet = ""
        Me.cboListCol2.DecimalPlace = 0
        Me.cboListCol2.FormatText = "###,###,###.##"
        Me.cboListCol2.Fraction_Mode = False
        Me.cboListCol2.FractionType = 1
        Me.cboListCol2.HankakuOnly = False
        Me.cboListCol2.HighlightText = True
        Me.cboListCol2.Location = New System.Drawing.Point(143, 61)
        Me.cboListCol2.MaxLength = 20
        Me.cboListCol2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol2.MustBe = False
        Me.cboListCol2.Name = "cboListCol2"
        Me.cboListCol2.ObjectJpName = ""
        Me.cboListCol2.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol2.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol2.SplitChr = ":"
        Me.cboListCol2.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol2.TabIndex = 6
        Me.cboListCol2.Text = "0"
        Me.cboListCol2.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol2.Visible = False
        Me.cboListCol2.ZenkakuOnly = False
        '
        'cboListCol1
        '
        Me.cboListCol1.AllowLower = False
        Me.cboListCol1.AllowNumber = False
        Me.cboListCol1.AllowUpper = False
        Me.cboListCol1.BackColorSet = ""
        Me.cboListCol1.DecimalPlace = 0
        Me.cboListCol1.FormatText = "###,###,###.##"
        Me.cboListCol1.Fraction_Mode = False
        Me.cboListCol1.FractionType = 1
        Me.cboListCol1.HankakuOnly = False
        Me.cboListCol1.HighlightText = True
        Me.cboListCol1.Location = New System.Drawing.Point(12, 61)
        Me.cboListCol1.MaxLength = 20
        Me.cboListCol1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol1.MustBe = False
        Me.cboListCol1.Name = "cboListCol1"
        Me.cboListCol1.ObjectJpName = ""
        Me.cboListCol1.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ModePress
        Me.cboListCol1.Size = New System.Drawing.Size(132, 20)
        Me.cboListCol1.SplitChr = ":"
        Me.cboListCol1.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitType.ModeID
        Me.cboListCol1.TabIndex = 4
        Me.cboListCol1.Text = "0"
        Me.cboListCol1.TextMode = IT2CommonLib.IT2EXCcmbBox.InputMode.ModeDefault
        Me.cboListCol1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol1.Visible = False
        Me.cboListCol1.ZenkakuOnly = False
        '
        'grpSendDataSelect
        '
        Me.grpSendDataSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpSendDataSelect.Controls.Add(Me.GcMRSendDataList)
        Me.grpSendDataSelect.Location = New System.Drawing.Point(24, 4)
        Me.grpSendDataSelect.Name = "grpSendDataSelect"
        Me.grpSendDataSelect.Size = New System.Drawing.Size(952, 112)
        Me.grpSendDataSelect.TabIndex = 3
        Me.grpSendDataSelect.TabStop = False
        Me.grpSendDataSelect.Text = "送信対象選択"
        '
        'GcMRSendDataList
        '
        Me.GcMRSendDataList.AllowUserToAddRows = False
        Me.GcMRSendDataList.AllowUserToDeleteRows = False
        Me.GcMRSendDataList.AllowUserToResize = False
        Me.GcMRSendDataList.AllowUserToZoom = False
        CellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRSendDataList.ColumnHeadersDefaultCellStyle = CellStyle1
        Me.GcMRSendDataList.DataSource = Me.dsSendDataList
        Me.GcMRSendDataList.Location = New System.Drawing.Point(12, 18)
        Me.GcMRSendDataList.Name = "GcMRSendDataList"
        Me.GcMRSendDataList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRSendDataList.Size = New System.Drawing.Size(920, 88)
        Me.GcMRSendDataList.TabIndex = 0
        Me.GcMRSendDataList.Template = Me.MrTmpl_NonPack_11
        Me.GcMRSendDataList.Text = "GcMultiRow1"
        Me.GcMRSendDataList.ValidateError = False
        '
        'dsSendDataList
        '
        Me.dsSendDataList.DataSetName = "NewDataSet"
        Me.dsSendDataList.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn31, Me.DataColumn32, Me.DataColumn33})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "ColKey1"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Column1"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Column2"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "Column3"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "Column4"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "Column5"
        '
        'DataColumn31
        '
        Me.DataColumn31.ColumnName = "Column6"
        '
        'DataColumn32
        '
        Me.DataColumn32.ColumnName = "Column7"
        '
        'DataColumn33
        '
        Me.DataColumn33.ColumnName = "Column8"
        '
        'MrTmpl_NonPack_11
        '
        '
        'grpSendTargetData
        '
        Me.grpSendTargetData.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpSendTargetData.Controls.Add(Me.txtTotal)
        Me.grpSendTargetData.Controls.Add(Me.lblTotal)
        Me.grpSendTargetData.Controls.Add(Me.GcMRSendTargetList)
        Me.grpSendTargetData.Location = New System.Drawing.Point(24, 122)
        Me.grpSendTargetData.Name = "grpSendTargetData"
        Me.grpSendTargetData.Size = New System.Drawing.Size(952, 142)
        Me.grpSendTargetData.TabIndex = 2
        Me.grpSendTargetData.TabStop = False
        Me.grpSendTargetData.Text = "送信対象伝票"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(121, 20)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(104, 19)
        Me.txtTotal.TabIndex = 1
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(25, 23)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(93, 17)
        Me.lblTotal.TabIndex = 1
        Me.lblTotal.Text = "総伝票枚数"
        '
        'GcMRSendTargetList
        '
        Me.GcMRSendTargetList.AllowUserToAddRows = False
        Me.GcMRSendTargetList.AllowUserToDeleteRows = False
        Me.GcMRSendTargetList.AllowUserToResize = False
        Me.GcMRSendTargetList.AllowUserToZoom = False
        Me.GcMRSendTargetList.DataSource = Me.dsSendTargetList
        Me.GcMRSendTargetList.Location = New System.Drawing.Point(12, 45)
        Me.GcMRSendTargetList.Name = "GcMRSendTargetList"
        Me.GcMRSendTargetList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRSendTargetList.Size = New System.Drawing.Size(920, 88)
        Me.GcMRSendTargetList.TabIndex = 2
        Me.GcMRSendTargetList.Template = Me.MrTmpl_NonPack_21
        Me.GcMRSendTargetList.Text = "GcMultiRow2"
        Me.GcMRSendTargetList.ValidateError = False
        '
        'dsSendTargetList
        '
        Me.dsSendTargetList.DataSetName = "NewDataSet"
        Me.dsSendTargetList.Tables.AddRange(New System.Data.DataTable() {Me.DataTable2})
        '
        'DataTable2
        '
        Me.DataTable2.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15})
        Me.DataTable2.TableName = "Table1"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "ColKey1"
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Column1"
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "Column2"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "Column3"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "Column4"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "Column5"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "Column6"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "Column7"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "Column8"
        '
        'MrTmpl_NonPack_21
        '
        '
        'btnTrans
        '
        Me.btnTrans.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnTrans.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTrans.Location = New System.Drawing.Point(822, 591)
        Me.btnTrans.Name = "btnTrans"
        Me.btnTrans.Size = New System.Drawing.Size(154, 32)
        Me.btnTrans.TabIndex = 35
        Me.btnTrans.Text = "送信開始"
        Me.btnTrans.UseVisualStyleBackColor = False
        '
        'grpRpt
        '
        Me.grpRpt.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpRpt.Controls.Add(Me.chkRpt1)
        Me.grpRpt.Location = New System.Drawing.Point(24, 536)
        Me.grpRpt.Name = "grpRpt"
        Me.grpRpt.Size = New System.Drawing.Size(952, 49)
        Me.grpRpt.TabIndex = 0
        Me.grpRpt.TabStop = False
        Me.grpRpt.Text = "帳票出力"
        '
        'chkRpt1
        '
        Me.chkRpt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt1.Location = New System.Drawing.Point(21, 18)
        Me.chkRpt1.Name = "chkRpt1"
        Me.chkRpt1.Size = New System.Drawing.Size(486, 24)
        Me.chkRpt1.TabIndex = 33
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
        Me.ctlToolBer_Exit.Location = New System.Drawing.Point(922, 1)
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
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnCan})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar2.ImageList = Me.ImageList1
        Me.ToolBar2.Location = New System.Drawing.Point(4, 1)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar2.TabIndex = 19
        '
        'toolbtnCan
        '
        Me.toolbtnCan.ImageIndex = 2
        Me.toolbtnCan.Name = "toolbtnCan"
        Me.toolbtnCan.Text = "取消(F9)"
        Me.toolbtnCan.ToolTipText = "全ての作業を取り消します"
        '
        'FrmV7NonPackShipTrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SpringGreen
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(990, 688)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ctlToolBer_Exit)
        Me.Controls.Add(Me.lblTest)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7NonPackShipTrans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "出荷梱包紐付無送信"
        Me.Panel1.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        CType(Me.dsInputPackInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSendDataSelect.ResumeLayout(False)
        CType(Me.dsSendDataList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSendTargetData.ResumeLayout(False)
        Me.grpSendTargetData.PerformLayout()
        CType(Me.dsSendTargetList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRpt.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
