' 代替: 外部製品 GrapeCity MultiRow の Template (見出しの帯と 1 行の形。mrTmpl_* が継承して組み立てる)。
Namespace GrapeCity.Win.MultiRow
    Public Class Template
        Inherits ComponentModel.Component

        Public ReadOnly Property Row As New Row
        Public ReadOnly Property ColumnHeaders As New ColumnHeaderSectionCollection
        Public Property Width As Integer
        Public Property Height As Integer

        ' 見出しと行の形をセルごと複製する
        Public Function Clone() As Template
            Dim t As New Template
            t.Width = Width : t.Height = Height
            Row.CopyTo(t.Row)
            For Each h In ColumnHeaders
                Dim n As New ColumnHeaderSection
                h.CopyTo(n)
                t.ColumnHeaders.Add(n)
            Next
            Return t
        End Function
    End Class
End Namespace
