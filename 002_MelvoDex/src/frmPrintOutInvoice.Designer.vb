Partial Class frmPrintOutInvoice
    Private components As System.ComponentModel.IContainer
#Region "Windows Form Designer generated code"

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrintOutInvoice))

        Me.grpWhere.SuspendLayout()
        Me.grpRpt.SuspendLayout()
        Me.grpData.SuspendLayout()
        Me.ctl_Gamen.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboWhere6
        '
        Me.cboWhere6.Name = "cboWhere6"
        Me.cboWhere6.Size = New System.Drawing.Size(121, 20)
        '
        'txtWhere9
        '
        Me.txtWhere9.Name = "txtWhere9"
        '
        'cboWhere7
        '
        Me.cboWhere7.Name = "cboWhere7"
        Me.cboWhere7.Size = New System.Drawing.Size(121, 20)
        '
        'cboWhere8
        '
        Me.cboWhere8.Name = "cboWhere8"
        Me.cboWhere8.Size = New System.Drawing.Size(121, 20)
        '
        'cboWhere9
        '
        Me.cboWhere9.Name = "cboWhere9"
        Me.cboWhere9.Size = New System.Drawing.Size(121, 20)
        '
        'cboWhere10
        '
        Me.cboWhere10.Name = "cboWhere10"
        Me.cboWhere10.Size = New System.Drawing.Size(121, 20)
        '
        'grpWhere
        '
        Me.grpWhere.Name = "grpWhere"
        '
        'grpRpt
        '
        Me.grpRpt.Name = "grpRpt"
        '
        'grpData
        '
        Me.grpData.Name = "grpData"
        Me.grpData.Visible = False
        '
        'txtWhere1
        '
        Me.txtWhere1.Name = "txtWhere1"
        '
        'lblWhere1
        '
        Me.lblWhere1.Name = "lblWhere1"
        '
        'lblWhere2
        '
        Me.lblWhere2.Name = "lblWhere2"
        '
        'cboWhere5
        '
        Me.cboWhere5.Name = "cboWhere5"
        Me.cboWhere5.Size = New System.Drawing.Size(121, 20)
        '
        'lblAnd5
        '
        Me.lblAnd5.Name = "lblAnd5"
        '
        'txtWhere8
        '
        Me.txtWhere8.Name = "txtWhere8"
        '
        'txtWhere3
        '
        Me.txtWhere3.Name = "txtWhere3"
        '
        'txtWhere10
        '
        Me.txtWhere10.Name = "txtWhere10"
        '
        'txtWhere4
        '
        Me.txtWhere4.Name = "txtWhere4"
        '
        'lblWhere3
        '
        Me.lblWhere3.Name = "lblWhere3"
        '
        'lblWhere4
        '
        Me.lblWhere4.Name = "lblWhere4"
        '
        'lblWhere5
        '
        Me.lblWhere5.Name = "lblWhere5"
        '
        'rdoRpt1
        '
        Me.rdoRpt1.Name = "rdoRpt1"
        '
        'rdoRpt2
        '
        Me.rdoRpt2.Name = "rdoRpt2"
        '
        'rdoRpt3
        '
        Me.rdoRpt3.Name = "rdoRpt3"
        '
        'rdoRpt4
        '
        Me.rdoRpt4.Name = "rdoRpt4"
        '
        'rdoRpt5
        '
        Me.rdoRpt5.Name = "rdoRpt5"
        '
        'rdoNew
        '
        Me.rdoNew.Name = "rdoNew"
        Me.rdoNew.Visible = False
        '
        'txtWhere7
        '
        Me.txtWhere7.Name = "txtWhere7"
        '
        'cboWhere3
        '
        Me.cboWhere3.Name = "cboWhere3"
        Me.cboWhere3.Size = New System.Drawing.Size(121, 20)
        '
        'rdoRe
        '
        Me.rdoRe.Name = "rdoRe"
        Me.rdoRe.Visible = False
        '
        'cboWhere2
        '
        Me.cboWhere2.Name = "cboWhere2"
        Me.cboWhere2.Size = New System.Drawing.Size(121, 20)
        '
        'rdoAll
        '
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Visible = False
        '
        'ctl_Gamen
        '
        Me.ctl_Gamen.Name = "ctl_Gamen"
        '
        'ctlToolBar_Exit
        '
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(50, 55)
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'txtWhere2
        '
        Me.txtWhere2.Name = "txtWhere2"
        '
        'ctlToolBar
        '
        Me.ctlToolBar.Name = "ctlToolBar"
        '
        'txtWhere6
        '
        Me.txtWhere6.Name = "txtWhere6"
        '
        'lblAnd2
        '
        Me.lblAnd2.Name = "lblAnd2"
        '
        'lblAnd4
        '
        Me.lblAnd4.Name = "lblAnd4"
        '
        'txtWhere5
        '
        Me.txtWhere5.Name = "txtWhere5"
        '
        'cboWhere4
        '
        Me.cboWhere4.Name = "cboWhere4"
        Me.cboWhere4.Size = New System.Drawing.Size(121, 20)
        '
        'lblAnd3
        '
        Me.lblAnd3.Name = "lblAnd3"
        '
        'lblAnd1
        '
        Me.lblAnd1.Name = "lblAnd1"
        '
        'cboWhere1
        '
        Me.cboWhere1.Name = "cboWhere1"
        Me.cboWhere1.Size = New System.Drawing.Size(121, 20)
        '
        'frmPrintOutInvoice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(494, 475)
        Me.Name = "frmPrintOutInvoice"
        Me.grpWhere.ResumeLayout(False)
        Me.grpRpt.ResumeLayout(False)
        Me.grpData.ResumeLayout(False)
        Me.ctl_Gamen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
