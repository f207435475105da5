Namespace NavigationControl
    ''' <summary>The page numbers of a list shown pageSize records a page, the current one marked.</summary>
    Public Class AlphabeticalPageIndexControl
        Public ReadOnly _ToRender As String

        Public Sub New(ByVal pageIndex As Integer, ByVal recordCount As Integer, ByVal firstPage As Integer, ByVal pageSize As Integer)
            For i As Integer = 0 To (recordCount - 1) \ pageSize
                _ToRender &= String.Format("<span class=""{0}"">{1}</span> ", If(i = pageIndex, "pageno current", "pageno"), i + firstPage)
            Next
        End Sub
    End Class
End Namespace
