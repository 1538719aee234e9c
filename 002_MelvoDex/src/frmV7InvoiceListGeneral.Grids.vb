' Declares three MultiRow grid fields for the form, each marked WithEvents so methods can bind to
' their events with Handles clauses.
Imports GrapeCity.Win.MultiRow
Imports IT2ShareInfo.ShareInfo
Imports IT2ShareInfo.IT2DataLib
Imports IT2CommonLib.IT2Utility
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2Communication

Imports IT2Logger.clsLogger
Imports IT2ScreenCtl.IT2EXECMultiRow

Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Because of WithEvents, assigning a new grid to this field moves its Handles-bound event
    ''' handlers to the new instance.
    ''' </summary>
    Private WithEvents GcMRHojinList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow      'V7.22 ADD

    Private WithEvents GcMRKeizyoList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow     'V7.22 ADD

    Private WithEvents GcMRInvoiceList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow


#Region " Windows フォーム デザイナで生成されたコード "


#End Region

End Class
