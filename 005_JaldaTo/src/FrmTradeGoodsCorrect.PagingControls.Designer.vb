Partial Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    Public WithEvents picBefore As System.Windows.Forms.PictureBox
    Public WithEvents lblPaging As System.Windows.Forms.Label
    Public WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
    Public WithEvents picNext As System.Windows.Forms.PictureBox
    Public WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
End Class
