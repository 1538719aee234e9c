Namespace IT2CommonLib

    ''' <summary>
    ''' IT2EXHashTable.Keys の型を入れ子で持つ基底クラス。
    ''' "Imports IT2CommonLib.IT2EXHashTable" のファイルでは Keys.F4 の Keys がプロパティ Keys に当たるが、
    ''' プロパティと同名の型を持つため VB の同名型規則でこの型として読まれる。そのためキー定数を同じ値で持つ。
    ''' </summary>
    Public MustInherit Class IT2EXHashTableBase

        ''' <summary>キーの一覧(追加順)</summary>
        Public Class Keys
            Inherits ArrayList

            Public Const F4 As System.Windows.Forms.Keys = System.Windows.Forms.Keys.F4
            Public Const F10 As System.Windows.Forms.Keys = System.Windows.Forms.Keys.F10
            Public Const F12 As System.Windows.Forms.Keys = System.Windows.Forms.Keys.F12
        End Class

    End Class

End Namespace
