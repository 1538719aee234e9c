Namespace IT2CommonLib

    ''' <summary>
    ''' 追加順を保つハッシュテーブル。1 件 = キー・値・付加情報(SQL 条件の演算子 "NOT" "&lt;&gt;" "&gt;=" 等)。
    ''' 同じキーを重ねて持てる(範囲条件 &gt;= と &lt;= など)。
    ''' </summary>
    Public Class IT2EXHashTable
        Inherits IT2EXHashTableBase

        ''' <summary>
        ''' Three parallel lists hold the key, value and operator at the same index. Every add,
        ''' insert and removal below changes all three together to keep them aligned.
        ''' </summary>
        Private ReadOnly mKeys As New IT2EXHashTableBase.Keys
        Private ReadOnly mItems As New ArrayList
        Private ReadOnly mAddInfo As New ArrayList

        ''' <summary>末尾に追加する(同じキーがあっても追加)</summary>
        Public Sub Add(ByVal key As Object, ByVal value As Object, Optional ByVal addInfo As String = "")
            ' Inserting at the current count appends, so position order follows insertion order.
            Insert(key, value, mKeys.Count, addInfo)
        End Sub

        ''' <summary>blnOverWrite = True なら同じキーの値と付加情報を置き換え、無ければ追加する</summary>
        Public Sub Add(ByVal key As Object, ByVal value As Object, ByVal blnOverWrite As Boolean, Optional ByVal addInfo As String = "")
            ' Only the first entry with the key is replaced, and later duplicates are untouched.
            Dim i As Integer = mKeys.IndexOf(key)
            If blnOverWrite AndAlso i >= 0 Then
                mItems(i) = value
                ' A Nothing addInfo is stored as an empty string, here and in Insert.
                mAddInfo(i) = If(addInfo, "")
            Else
                Add(key, value, addInfo)
            End If
        End Sub

        ''' <summary>指定位置に挿入する</summary>
        Public Sub Insert(ByVal key As Object, ByVal value As Object, ByVal index As Integer, Optional ByVal addInfo As String = "")
            ' The index counts entries, duplicates included, and the key list is changed first.
            mKeys.Insert(index, key)
            mItems.Insert(index, value)
            mAddInfo.Insert(index, If(addInfo, ""))
        End Sub

        ''' <summary>そのキーの全件を削除する</summary>
        Public Sub Remove(ByVal key As Object)
            Dim i As Integer = mKeys.IndexOf(key)
            ' The lookup repeats after each removal until no entry with the key is left, so every
            ' duplicate, such as both halves of a range condition, goes at once.
            Do While i >= 0
                mKeys.RemoveAt(i)
                mItems.RemoveAt(i)
                mAddInfo.RemoveAt(i)
                i = mKeys.IndexOf(key)
            Loop
        End Sub

        Public Sub Clear()
            mKeys.Clear()
            mItems.Clear()
            mAddInfo.Clear()
        End Sub

        Public Function Contains(ByVal key As Object) As Boolean
            ' Contains and ContainsKey both test keys only, never values.
            Return mKeys.Contains(key)
        End Function

        Public Function ContainsKey(ByVal key As Object) As Boolean
            Return mKeys.Contains(key)
        End Function

        ''' <summary>
        ''' The count includes duplicate keys.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return mKeys.Count
            End Get
        End Property

        ''' <summary>キーの値(最初の 1 件)。無いキーは Nothing、無いキーへの設定は追加</summary>
        Default Public Property Item(ByVal key As Object) As Object
            Get
                ' Only the first entry with the key is read; a second value stored under the same
                ' key is reachable only by position.
                Dim i As Integer = mKeys.IndexOf(key)
                If i < 0 Then Return Nothing
                Return mItems(i)
            End Get
            Set(ByVal value As Object)
                ' Setting through the indexer replaces only the first value with the key and keeps
                ' its operator. An absent key is appended with an empty operator.
                Dim i As Integer = mKeys.IndexOf(key)
                If i < 0 Then
                    Add(key, value)
                Else
                    mItems(i) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Shadows hides the base class's Keys member, so code holding an IT2EXHashTableBase
        ''' reference sees the base member, not these keys.
        ''' </summary>
        Public Shadows ReadOnly Property Keys() As IT2EXHashTableBase.Keys
            Get
                Return mKeys
            End Get
        End Property

        ''' <summary>
        ''' Values, getKey, getItem and getAddInfo take a position, not a key; Values and getItem
        ''' return the same element.
        ''' </summary>
        Public Function Values(ByVal index As Integer) As Object
            Return mItems(index)
        End Function

        Public Function getKey(ByVal index As Integer) As Object
            Return mKeys(index)
        End Function

        Public Function getItem(ByVal index As Integer) As Object
            Return mItems(index)
        End Function

        Public Function getAddInfo(ByVal index As Integer) As String
            Return CStr(mAddInfo(index))
        End Function

    End Class

End Namespace
