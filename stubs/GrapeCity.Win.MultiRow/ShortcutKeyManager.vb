' 代替: 外部製品 GrapeCity MultiRow のショートカットキー管理 (グリッドが自分で処理するキー。外せばフォームへ渡る)。
Namespace GrapeCity.Win.MultiRow
    Public Class ShortcutKeyManager
        Private ReadOnly _keys As New HashSet(Of Keys) From {Keys.Escape, Keys.Enter, Keys.Tab, Keys.F2, Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Space}

        Public Sub Unregister(key As Keys)
            _keys.Remove(key)
        End Sub

        Friend Function IsRegistered(key As Keys) As Boolean
            Return _keys.Contains(key)
        End Function
    End Class
End Namespace
