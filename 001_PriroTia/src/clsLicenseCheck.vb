Imports System.IO

''' <summary>
''' ライセンスの確認と保存（..\conf\IT2License.xml：行 KUBUN(CHAIN/BMS/PELLELIO/TRIAL), KEY1(チェーンコード), VALUE）
''' キーの規定はこのシステムに無いため、キーの照合はすべて不一致とする。
''' </summary>
Public Class clsLicenseCheck

    Private Const c_LICENSE As String = "IT2License.xml"
    Private Const c_TRIAL_DAYS As Integer = 30          '試用期間（日）

    ''' <summary>
    ''' Resolves to IT2License.xml in a conf folder beside the application's base directory, because
    ''' ".." climbs one level from the base directory and GetFullPath collapses it into a plain
    ''' absolute path.
    ''' </summary>
    Private Function LicenseFile() As String
        Return Path.GetFullPath(Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."), Path.Combine("conf", c_LICENSE)))
    End Function

    ''' <summary>
    ''' Reads the file again on every call, with no caching. If the file is missing or has no table,
    ''' it makes an empty table and adds any missing KUBUN, KEY1 or VALUE column, so that Select and
    ''' the three-value Rows.Add in the other methods work on a first run.
    ''' </summary>
    Private Function ReadLicense() As DataTable
        Dim ds As New DataSet("LicenseConfiguration")
        If File.Exists(LicenseFile) Then ds.ReadXml(LicenseFile)
        If ds.Tables.Count = 0 Then ds.Tables.Add("LicenseConf")
        For Each strCol As String In New String() {"KUBUN", "KEY1", "VALUE"}
            If Not ds.Tables(0).Columns.Contains(strCol) Then ds.Tables(0).Columns.Add(strCol)
        Next
        Return ds.Tables(0)
    End Function

    Private Function GetValue(ByVal strKubun As String, ByVal strKey1 As String) As String
        ' Quotes in KEY1 are doubled to fit DataTable.Select filter syntax, but strKubun goes in
        ' unescaped. When several rows match, only the first row's VALUE is used, and no match
        ' gives an empty string.
        Dim dr() As DataRow = ReadLicense.Select("KUBUN = '" & strKubun & "' AND KEY1 = '" & strKey1.Replace("'", "''") & "'")
        If dr.Length = 0 Then Return String.Empty
        Return dr(0)("VALUE").ToString
    End Function

    ''' <summary>
    ''' Does a read-modify-write of the whole file: it updates the first matching row or appends
    ''' one, then writes the full DataSet back.
    ''' </summary>
    Private Sub SetValue(ByVal strKubun As String, ByVal strKey1 As String, ByVal strValue As String)
        Dim dt As DataTable = ReadLicense()
        Dim dr() As DataRow = dt.Select("KUBUN = '" & strKubun & "' AND KEY1 = '" & strKey1.Replace("'", "''") & "'")
        If dr.Length = 0 Then
            ' Adds the values by position, so they land in the table's first, second and third
            ' columns.
            dt.Rows.Add(strKubun, strKey1, strValue)
        Else
            dr(0)("VALUE") = strValue
        End If
        ' Creates the conf folder first, so the first save does not fail when the folder is
        ' missing.
        Directory.CreateDirectory(Path.GetDirectoryName(LicenseFile))
        dt.DataSet.WriteXml(LicenseFile)
    End Sub

    Public Function ValidatePassword(ByVal strChainCode As String, ByVal strKey As String) As Boolean
        Return False
    End Function

    Public Function ValidateBmsPassword(ByVal strKey As String) As Boolean
        Return False
    End Function

    Public Function ValidatePellelioPassword(ByVal strKey As String) As Boolean
        Return False
    End Function

    Public Sub setChainLicense(ByVal strChainCode As String, ByVal strKey As String)
        SetValue("CHAIN", strChainCode, strKey)
    End Sub

    Public Sub setBmsLicense(ByVal strKey As String)
        SetValue("BMS", String.Empty, strKey)
    End Sub

    Public Sub setPellelioLicense(ByVal strKey As String)
        SetValue("PELLELIO", String.Empty, strKey)
    End Sub

    ''' <summary>
    ''' チェーンのライセンスが登録済み（保存したキーが照合に通る）ならTrue
    ''' </summary>
    Public Function checkChainLicense(ByVal strChainCode As String) As Boolean
        Dim strKey As String = GetValue("CHAIN", strChainCode)
        ' AndAlso skips validation when no key is stored, because an empty stored value counts as
        ' not registered.
        Return strKey <> String.Empty AndAlso ValidatePassword(strChainCode, strKey)
    End Function

    ''' <summary>
    ''' BMS対応ライセンス・大車輪連携ライセンスが登録済み（保存したキーが照合に通る）ならTrue
    ''' </summary>
    Public Function checkBmsLicense() As Boolean
        Dim strKey As String = GetValue("BMS", String.Empty)
        Return strKey <> String.Empty AndAlso ValidateBmsPassword(strKey)
    End Function

    Public Function checkPellelioLicense() As Boolean
        Dim strKey As String = GetValue("PELLELIO", String.Empty)
        Return strKey <> String.Empty AndAlso ValidatePellelioPassword(strKey)
    End Function

    ''' <summary>
    ''' 軽減税率対応ライセンス：チェーンフォルダの ReducedTaxRateLicense.xml のキーが照合に通るならTrue
    ''' </summary>
    Public Function checkReducedTaxRateLicense(ByVal strChainCode As String, ByVal strChainMode As String, ByVal strChainDir As String) As Boolean
        Dim strFile As String = Path.Combine(strChainDir, "ReducedTaxRateLicense.xml")
        If Not File.Exists(strFile) Then Return False
        ' CStr on an XElement gives Nothing when LicenseKey is absent, and VB compares Nothing as
        ' equal to an empty string, so a missing element returns False.
        Dim strKey As String = CStr(XDocument.Load(strFile).Root.Element("LicenseKey"))
        ' The key is checked against the chain code joined with the chain mode, not against the
        ' chain code alone.
        Return strKey <> String.Empty AndAlso ValidatePassword(strChainCode & strChainMode, strKey)
    End Function

    ''' <summary>
    ''' 試用期限（初回確認日から c_TRIAL_DAYS 日）を datLimit に返し、期限内ならTrue
    ''' </summary>
    Public Function checkChainTrialLimit(ByVal strChainCode As String, ByRef datLimit As Date) As Boolean
        ' The first check for a chain stores today's date as its trial start in yyyyMMdd form, and
        ' later calls parse it back with the invariant culture. A malformed stored value throws
        ' FormatException.
        Dim strStart As String = GetValue("TRIAL", strChainCode)
        Dim datStart As Date
        If strStart = String.Empty Then
            datStart = Today
            SetValue("TRIAL", strChainCode, datStart.ToString("yyyyMMdd"))
        Else
            datStart = Date.ParseExact(strStart, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        End If
        datLimit = datStart.AddDays(c_TRIAL_DAYS)
        ' Both ends are inclusive. A start on day D gives a limit of D+30, so 31 calendar days
        ' pass the check, and a start later than today gives False.
        Return Today >= datStart AndAlso Today <= datLimit
    End Function

End Class
