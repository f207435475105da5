' Turns a DataTable of bed records into HTML rows inside a PlaceHolder, one tr per record with a
' serial number, bed number, occupant type, occupancy date and a checkbox. Only tr elements are
' created here; the surrounding table element is not.
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Module PlaceControl
    Public Sub DrawTable(ByRef PlhBeds As PlaceHolder, ByVal _DtList As DataTable)
        Dim InitLoc As Integer = 0
        Dim EndLoc As Integer = 0
        Dim Chkcls As HtmlInputCheckBox
        Dim Hignrow As HtmlGenericControl
        Dim Higncell As HtmlGenericControl
        Dim Higncell1 As HtmlGenericControl
        Dim Higncell2 As HtmlGenericControl
        Dim Higncell4 As HtmlGenericControl
        Dim ChkCellcls As HtmlGenericControl
        Dim k As Integer = _DtList.Rows.Count - 1
        ' With no rows k is -1 and the loop body never runs.
        For InitLoc = EndLoc To k
            Hignrow = New HtmlGenericControl("tr")
            Hignrow.Attributes.Add("style", "background-color:#F7F7F7;")
            Higncell = New HtmlGenericControl("td")
            ' Numbering follows the row's position in the given table, so each call starts at 1
            ' and the third row shows 3.
            Higncell.InnerText = (InitLoc + 1).ToString
            Hignrow.Controls.Add(Higncell)
            Higncell1 = New HtmlGenericControl("td")
            Higncell1.InnerText = _DtList.Rows(InitLoc)("BED_NO").ToString
            Hignrow.Controls.Add(Higncell1)

            Higncell4 = New HtmlGenericControl("td")
            ' P shows Patient and B shows By Stander; any other code leaves the cell empty, but
            ' the cell is still added so the columns stay aligned.
            If _DtList.Rows(InitLoc)("RMC_OCCUPBY").ToString = "P" Then
                Higncell4.InnerText = "Patient"
            ElseIf _DtList.Rows(InitLoc)("RMC_OCCUPBY").ToString = "B" Then
                Higncell4.InnerText = "By Stander"
            End If

            Hignrow.Controls.Add(Higncell4)

            Higncell2 = New HtmlGenericControl("td")
            Higncell2.InnerText = _DtList.Rows(InitLoc)("RMD_OCCUPDATE").ToString
            Hignrow.Controls.Add(Higncell2)
            ChkCellcls = New HtmlGenericControl("td")
            Chkcls = New HtmlInputCheckBox
            ' IDs run ChkID_0, ChkID_1 and so on by row index, and each checkbox's value carries
            ' that record's rm_slno.
            Chkcls.ID = "ChkID_" & InitLoc.ToString
            Chkcls.Value = _DtList.Rows(InitLoc)("rm_slno").ToString
            ChkCellcls.Controls.Add(Chkcls)
            Hignrow.Controls.Add(ChkCellcls)
            PlhBeds.Controls.Add(Hignrow)
        Next
    End Sub
End Module
