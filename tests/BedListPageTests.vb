Imports System.Text.RegularExpressions

Public Class BedListPageTests
    Public Sub ShowsFirstFiveOccupiedBedsAndPageNumbers()
        ' Six beds are occupied in the signed-in user's category and room group.
        Dim html As String = New Browser().Open("ASP/releasebeds.aspx")
        ' Six occupied beds at five a page put five checkboxes on page one, so the pager is
        ' expected to list a page 2.
        Check(Regex.Matches(html, "name=""ChkID_\d""").Count = 5, "five beds")
        Check(html.Contains("<td>3</td><td>A-3</td><td>By Stander</td>") AndAlso html.Contains("value=""5"""), "a by-stander bed keyed by its record")
        Check(html.Contains("id=""trpagenumber""") AndAlso html.Contains(">2</span>"), "the page numbers")
        ' Releasing record 6 leaves five occupied beds, which fit on one page, so the page-number
        ' row is expected to be absent.
        Exec("UPDATE bed_occupancy SET rmd_releasedate = localtimestamp WHERE rm_slno = @p0", 6)
        Check(Not New Browser().Open("ASP/releasebeds.aspx").Contains("trpagenumber"), "no page numbers for five beds")
    End Sub
End Class
