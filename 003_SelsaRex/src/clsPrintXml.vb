' Loads a report settings XML file into a DataSet and answers lookups against the tables that
' ReadXml infers from it: report info, data mapping, code lists, and select and update query
' settings. initReadXml must run first, because every getter reads the one shared DataSet it
' builds. Getters do not throw: a failure stores a message in ERR_MSG and returns an empty string,
' False, or 1 for the split count. Most single-value getters read only the first row of their
' table. The row-array getters fill a caller's array, whose rows are then passed one at a time to
' the per-row getters such as getXSDColumnName.
Imports System.IO
Imports IT2CommonLib

Public Class clsPrintXml
    ''' <summary>
    ''' Last failure text, overwritten by each failing call and never cleared by a successful one,
    ''' so it is only meaningful right after a call reports failure.
    ''' </summary>
    Private strErrMsg As String
    Private intErrNo As Integer
    Public Property ERR_MSG As String
        Set(ByVal value As String)
            strErrMsg = value
        End Set
        Get
            ERR_MSG = strErrMsg
        End Get
    End Property
    Public Property ERR_NO As Integer
        Set(ByVal value As Integer)
            intErrNo = value
        End Set
        Get
            ERR_NO = intErrNo
        End Get
    End Property
    ''' <summary>
    ''' Both ids are joined with no separator at the start of every error message, e.g.
    ''' "IT2PrintCtlclsPrintXml:...".
    ''' </summary>
    Private Const CLASS_ID As String = "IT2PrintCtl"
    Private Const SUB_CLASS As String = "clsPrintXml"

    ' XMLデータセット定義
    Private Xmlds As DataSet
    ' データセットテーブル定義
    Private Const c_REPORT_INFO As String = "REPORT_INFO"
    ''' <summary>
    ''' These strings must match element names in the settings XML exactly, since ReadXml turns
    ''' those elements into the table and column names looked up here.
    ''' </summary>
    Private Const c_REPORT_NAME As String = "REPORT_NAME"
    Private Const c_REPORT_FILE As String = "REPORT_FILE"
    Private Const c_XSD_FILE As String = "XSD_FILE"
    Private Const c_GN_SET_FILE As String = "GN_SET_FILE"
    Private Const c_DATA_MAPPING As String = "DATA_MAPPING"
    Private Const c_XSD_COLUMN_NAME As String = "XSD_COLUMN_NAME"
    Private Const c_DB_COLUMN_NAME As String = "DB_COLUMN_NAME"
    Private Const c_REPORT_ID As String = "REPORT_ID"
    Private Const c_DATA_INFO As String = "DATA_INFO"
    Private Const c_SQL_ID As String = "SQL_ID"
    Private Const c_SQL_KEY As String = "SQL_KEY"
    Private Const c_DB_ENGINE As String = "DB_ENGINE"
    Private Const c_UPDATE_COLUMN As String = "UPDATE_COLUMN"
    Private Const c_COLUMN_NAME As String = "COLUMN_NAME"
    Private Const c_UPDATE_DATA As String = "UPDATE_DATA"
    Private Const c_UPDATE_INFO As String = "UPDATE_INFO"
    Private Const c_USE_CODE_LIST As String = "USE_CODE_LIST"
    Private Const c_CODE_LIST_SPLIT As String = "CODE_LIST_SPLIT"
    Private Const c_CODE_LIST As String = "CODE_LIST"
    Private Const c_CODE_LIST_KEY As String = "CODE_LIST_KEY"

    Private Const c_CODE_LIST_FILE As String = "CODE_LIST_FILE"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Builds a new DataSet on each successful call, so a second load replaces all earlier
    ''' settings. When the file is missing, the previous DataSet (or Nothing) is kept and every
    ''' getter keeps reading it.
    ''' </summary>
    Public Function initReadXml(ByVal strFilePath As String) As Boolean

        Try
            If File.Exists(strFilePath) = False Then
                ERR_MSG = CLASS_ID & SUB_CLASS & "設定ファイルが存在しません。file=" & strFilePath
                Return False
            End If
            Xmlds = New DataSet
            ' ReadXml infers the schema from the file itself, so a misspelled element only shows
            ' up later as a missing table or column in a getter.
            Xmlds.ReadXml(strFilePath)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Select("") returns every REPORT_INFO row, and only the first row's XSD_FILE is used. A
    ''' missing table, a missing column, or Xmlds still being Nothing all throw and end in the catch
    ''' as "".
    ''' </summary>
    Public Function getXSDFileName() As String

        Try
            Dim DrAry As DataRow()
            DrAry = Xmlds.Tables(c_REPORT_INFO).Select("")
            If IsNothing(DrAry) Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            If DrAry.Length = 0 Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            ' Item returns an Object, which is implicitly converted to the String return type.
            Return DrAry(0).Item(c_XSD_FILE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try
    End Function
 
    ''' <summary>
    ''' Same first-row REPORT_INFO lookup as getXSDFileName, reading the GN_SET_FILE column.
    ''' </summary>
    Public Function getGNSetFileName() As String

        Try
            Dim DrAry As DataRow()
            DrAry = Xmlds.Tables(c_REPORT_INFO).Select("")
            If IsNothing(DrAry) Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            If DrAry.Length = 0 Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            Return DrAry(0).Item(c_GN_SET_FILE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Same first-row REPORT_INFO lookup, reading REPORT_NAME.
    ''' </summary>
    Public Function getReportName() As String

        Try
            Dim DrAry As DataRow()
            DrAry = Xmlds.Tables(c_REPORT_INFO).Select("")
            If IsNothing(DrAry) Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            If DrAry.Length = 0 Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            Return DrAry(0).Item(c_REPORT_NAME)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Same first-row REPORT_INFO lookup, reading REPORT_ID.
    ''' </summary>
    Public Function getReportID() As String

        Try
            Dim DrAry As DataRow()
            DrAry = Xmlds.Tables(c_REPORT_INFO).Select("")
            If IsNothing(DrAry) Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            If DrAry.Length = 0 Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            Return DrAry(0).Item(c_REPORT_ID)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Same first-row REPORT_INFO lookup, reading REPORT_FILE.
    ''' </summary>
    Public Function getRptFileName() As String

        Try
            Dim DrAry As DataRow()
            DrAry = Xmlds.Tables(c_REPORT_INFO).Select("")
            If IsNothing(DrAry) Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            If DrAry.Length = 0 Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":" & c_REPORT_INFO & "が設定されていません"
                Return ""
            End If
            Return DrAry(0).Item(c_REPORT_FILE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Fills the caller's array with every DATA_MAPPING row and treats zero rows as failure. Each
    ''' row is then read with getXSDColumnName and getDBColumnName.
    ''' </summary>
    Public Function getDataMapDataRowAry(ByRef DrAry As DataRow()) As Boolean
        Try
            DrAry = Xmlds.Tables(c_DATA_MAPPING).Select("")
            If IsNothing(DrAry) Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":DataMappingが設定されていません"
                Return False
            End If
            If DrAry.Length = 0 Then
                ERR_MSG = CLASS_ID & SUB_CLASS & ":DataMappingが設定されていません"
                Return False
            End If
        Catch ex As Exception
            ' Only this error message starts with a readable prefix and a line break before the
            ' class ids.
            ERR_MSG = "データマッピング定義が正しくありません" & vbNewLine & CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads one DATA_MAPPING row. A row without that column throws, and the caller gets "".
    ''' </summary>
    Public Function getXSDColumnName(ByRef Dr As DataRow) As String

        Try
            Return Dr.Item(c_XSD_COLUMN_NAME)

        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    Public Function getDBColumnName(ByRef Dr As DataRow) As String

        Try
            Return Dr.Item(c_DB_COLUMN_NAME)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Reads the same CODE_LIST column as getCodeList, so both return the same value for a given
    ''' row.
    ''' </summary>
    Public Function getCodeListName(ByRef dr As DataRow) As String

        Try
            Return dr.Item(c_CODE_LIST)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try


    End Function
    Public Function getCodeListkey(ByRef dr As DataRow) As String
        Try
            Return dr.Item(c_CODE_LIST_KEY)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' The column value is converted to Integer, e.g. "3" gives 3. A missing column or non-numeric
    ''' text ends in the catch, which returns 1 instead of 0 or "".
    ''' </summary>
    Public Function getCodeListSplit(ByRef dr As DataRow) As Integer
        Try
            Return dr.Item(c_CODE_LIST_SPLIT)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Unlike getDataMapDataRowAry, zero USE_CODE_LIST rows still return True with an empty array.
    ''' If the table is absent, Select throws before the assignment, so the caller's array is left
    ''' as it was and False is returned.
    ''' </summary>
    Public Function getCodeListDataRowAry(ByRef DrAry As DataRow()) As Boolean
        Try
            DrAry = Xmlds.Tables(c_USE_CODE_LIST).Select("")
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return False
        End Try
        Return True
    End Function
    Public Function getCodeList(ByRef Dr As DataRow) As String
        Try
            Return Dr.Item(c_CODE_LIST)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try
    End Function
    Public Function getCodeListFile(ByRef Dr As DataRow) As String
        Try
            Return Dr.Item(c_CODE_LIST_FILE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Always reads the first DATA_INFO row whatever its SQL_KEY. With no rows, Rows(0) throws and
    ''' the result is "".
    ''' </summary>
    Public Function getSelctSQL_ID() As String

        Try
            Return Xmlds.Tables(c_DATA_INFO).Rows(0).Item(c_SQL_ID)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

    Public Function getSelectSQL_ID_fromKey(strKey As String) As String

        Try
            ' Single quotes are doubled so the key stays one literal in the filter expression,
            ' e.g. key O'Neil becomes SQL_KEY='O''Neil'.
            Dim row As DataRow() = Xmlds.Tables(c_DATA_INFO).Select("SQL_KEY='" & Replace(strKey, "'", "''") & "'")
            ' No match returns "" without touching ERR_MSG, so a caller cannot tell it apart from
            ' a blank SQL_ID by the return value alone. When several rows share a key, the first
            ' row Select returns wins.
            If row.Length = 0 Then Return ""

            Return row(0).Item(c_SQL_ID)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' First-row DATA_INFO lookup like getSelctSQL_ID, reading DB_ENGINE.
    ''' </summary>
    Public Function getSelctDBEngine() As String

        Try
            Return Xmlds.Tables(c_DATA_INFO).Rows(0).Item(c_DB_ENGINE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Same quoted-key filter as getSelectSQL_ID_fromKey, returning DB_ENGINE from the first
    ''' matching row, or "" when none match.
    ''' </summary>
    Public Function getSelctDBEngine_fromKey(strKey As String) As String

        Try
            Dim row As DataRow() = Xmlds.Tables(c_DATA_INFO).Select("SQL_KEY='" & Replace(strKey, "'", "''") & "'")
            If row.Length = 0 Then Return ""
            Return row(0).Item(c_DB_ENGINE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' UPDATE_INFO getters all read row 0. A missing table or an empty table ends in the catch as
    ''' "".
    ''' </summary>
    Public Function getUpdateSQL_ID() As String

        Try
            Return Xmlds.Tables(c_UPDATE_INFO).Rows(0).Item(c_SQL_ID)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    Public Function getUpdateDBEngine() As String

        Try
            Return Xmlds.Tables(c_UPDATE_INFO).Rows(0).Item(c_DB_ENGINE)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Reads the COLUMN_NAME column of the first UPDATE_INFO row.
    ''' </summary>
    Public Function getUpdateDataColumnName() As String

        Try
            Return Xmlds.Tables(c_UPDATE_INFO).Rows(0).Item(c_COLUMN_NAME)
        Catch ex As Exception
            ERR_MSG = CLASS_ID & SUB_CLASS & ex.Message & ex.StackTrace
            Return ""
        End Try

    End Function

End Class
