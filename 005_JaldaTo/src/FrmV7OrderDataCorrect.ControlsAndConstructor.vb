' Declares the controls and form-wide state of an order data correction form, plus its
' constructor. The constructor builds the controls, then stores the caller's shared info object
' and key string and sets the display identifier and modes. The other fields start empty, zero or
' False, or as new empty tables, lists and hash tables.
Option Explicit On 

Imports System.Collections
Imports ScreenHelper                            'ïœçXíÜ 2014/03/10
Imports IT2Communication.IT2ClientClass         '2010.08.27 add
Imports IT2Message.MessageUserControl           '2011/06/07 add
Imports GrapeCity.Win.MultiRow          '2017/02/20 add
Imports IT2CommonLib.LibExcel
Imports IT2CommonLib.IT2EXCtextBox              '2014/03/18 ADD
Imports IT2CommonLib.SqlAccess
Imports IT2CommonLib.FunctionUtility

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is Public WithEvents, so Handles clauses can bind to its events and code
    ''' outside the form can reach it.
    ''' </summary>
    Public WithEvents lblTotal3 As System.Windows.Forms.Label
    Public WithEvents lblTotal1 As System.Windows.Forms.Label
    Public WithEvents txtTotal1 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblTotal2 As System.Windows.Forms.Label
    Public WithEvents DataSet1 As System.Data.DataSet
    ''' <summary>
    ''' The five key item text boxes and txtDetailKey are declared out of numeric order, so code
    ''' that loops over them should go by name.
    ''' </summary>
    Public WithEvents txtKeyItem1 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtKeyItem4 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtKeyItem3 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtKeyItem2 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtKeyItem5 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtDetailKey As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtTotal2 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblWhere5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each cboWhere combo box has a matching lblWhere label numbered 1 to 5.
    ''' </summary>
    Public WithEvents cboWhere5 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents lblWhere4 As System.Windows.Forms.Label
    Public WithEvents cboWhere4 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents lblWhere3 As System.Windows.Forms.Label
    Public WithEvents cboWhere3 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents lblWhere1 As System.Windows.Forms.Label
    Public WithEvents lblWhere2 As System.Windows.Forms.Label
    Public WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox

    ''' <summary>
    ''' Holds the key string passed to the constructor; it stays empty only if the form is built
    ''' some other way.
    ''' </summary>
    Private KeyIndex As String = String.Empty                                    '
    Private KeyIndexPickList As String = String.Empty                                    '

    Private strDateNow As String = String.Empty

    Private DISPLAY_ID As String = String.Empty              '2011/09/27 add


    '2014/05/12 add
    Private scrMode As Integer = 0
    ''' <summary>
    ''' The constructor sets DisplayMode to 1 and scrMode to 0, and leaves procMode at 0.
    ''' </summary>
    Private DisplayMode As Integer = 0
    Private procMode As Integer = 0

    '-----
    '░š╩▓
    Private DATA_MODE As String = ""                    'ûóö╗é­ÄgME
    Private MODE_SET_COL As String = String.Empty       '2010.02.12 add
    Private MODE_SET_NAME As String = String.Empty      '2010.02.12 add

    ''' <summary>
    ''' One calculation helper instance is created for each form and lives as long as the form.
    ''' </summary>
    Private calc As New IT2CommonLib.ClsFuncCalculation
    Private GRID_NAME As String = "MrTmpl_OrderCorrect"

    Private editMeisai As Boolean = False

    ''' <summary>
    ''' Declared as Integer, so it can hold more than two states despite its name.
    ''' </summary>
    Private blnDataStatus As Integer = 0                        'ÂČĖł
    Private blnFileInputData As Boolean = False                 'ół
    Private ds As New DataSet

    Private FlagListChange As Boolean = False           '2015.11.27 add
    Private FlagDetailChange As Boolean = False           '2015.11.27 add
    ''' <summary>
    ''' An untyped ArrayList, so entries come back as Object and must be cast when read.
    ''' </summary>
    Private EditIndexAry As New Collections.ArrayList               '2016.07.08 add

    Private dtPackStyle As New DataTable                            '2013.04.16 add
    Private cancelFlag As Boolean = False                           '2013.04.30 add

    Dim selectKeyIndex As Integer = 0              '2013.08.29 add


    Dim HashCboIndex As New IT2CommonLib.IT2EXHashTable             '2014/06/24 add

    Dim editColAry As New System.Collections.ArrayList          '2014/07/03 add
    Dim ITEM_CODE_CMB_CELL As String = String.Empty

    Private AutoMode As Boolean = False         '2015.11.05 add

    Dim KeyItemCollection As New System.Collections.ArrayList                         '2015/11/24 add

    Private dsPackStyle As New DataSet                                                '2015/11/25 add
    Private dsPickingData As New DataSet                                              '2015/11/25 add
    Private flagPickDataUse As Boolean = False                                        '2015.11.30 add
    Private flagPackStyleUse As Boolean = False                                       '2015.11.30 add

    Private hStoreInfoEdit As New IT2CommonLib.IT2EXHashTable                         '2016.03.23

    Private flagFileInputDataType As Integer = 0    '2016/06 add

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist when the constructor returns. Because
    ''' Info is assigned from paraInfo, the form shares the caller's object rather than a copy of
    ''' it.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByVal strKeyIndex As String)
        InitializeComponent()
        scrMode = 0
        DISPLAY_ID = "DISP_FrmV7OrderDataCorrect"
        Info = paraInfo
        KeyIndex = strKeyIndex
        DisplayMode = 1
    End Sub
End Class
