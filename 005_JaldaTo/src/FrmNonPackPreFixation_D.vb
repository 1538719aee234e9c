Imports System.Data.SqlTypes
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmNonPackPreFixation
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region
End Class
