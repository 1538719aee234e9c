Namespace IT2ScreenCtl

    ' IT2ScreenCtl.cDB2MultiRow を Imports する画面のための型 (メンバーは使われていない)
    Public NotInheritable Class cDB2MultiRow
        Private Sub New()
        End Sub
    End Class

End Namespace
