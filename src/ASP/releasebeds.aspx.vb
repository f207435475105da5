' Shows the beds for the room and category held in session as a paged table of five records at a
' time. On first load, Page_Load reads the session DataSet and IDs and resolves the category and
' room names. It then gets the room's next occupancy status through USERROOMSTATUS, counts the
' matching records, fetches the first page and passes it to PlaceControl.DrawTable before
' rendering the page links. The class-level fields are filled only on that first-load path, so on
' postbacks they keep their default values.
Imports System.Data.SqlClient

Namespace ASP
Partial Class ns_releasebeds
    Inherits System.Web.UI.Page

#Region "DOMAIN SPECIFIC"

    Dim ObjMasterData As DatamateFx40.Mediware.CAS.Domain.MasterData
    Dim ObjRoomMaster As DatamateFx40.Mediware.CAS.Domain.RoomMaster
    Dim Userid As String

#End Region
    Dim dsMainSys As DataSet
    Dim Currentspeid As String
    Dim CurrentSpeName As String
    Dim Currentcategoryid As Integer
    Dim currentcatname As String
    Dim Currentroomid As Integer
    Dim wardid As Integer
    Dim currentroomname As String
    Dim roomstatus As String
    Dim currentbedid As Integer
    '' Command Pager
    Dim recordcount As Integer
    Dim CurrentPageIndex As Integer '''Stores the currentpageindex
    Dim start As Integer '''Variable to keep the starting count of a page

#Region "PAGE LOAD"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalSettings.ApplicationName.ToUpper = "CAREMANAGEMENT" Then
            Dim ObjUser As DatamateFx40.Mediware.CAS.Domain.User
            ObjUser = HttpContext.Current.Session("USER_INFO")
        End If
        Dim pagebase As New PageBase
        Dim objcommon As New ClsCommon
        Userid = objcommon.UserName(Session.Item("USER_ID"))
        lbluserid.Visible = False
        lblcontenticu.Visible = False
        ErrDatepickerFalloutcode.Visible = False
        Dim objSQLCM As New ClsSQLCM
        Dim subsplid As String
        ' FetchMainsettings is called twice: first for the name, then with that name for a
        ' pipe-separated string.
        CurrentSpeName = objSQLCM.FetchMainsettings(pagebase.Connstring)
        subsplid = objSQLCM.FetchMainsettings(pagebase.Connstring, CurrentSpeName)
        ' Keeps the text before the first pipe, so A|B gives A; with no pipe the whole string is
        ' kept.
        Currentspeid = subsplid.Split("|")(0)


        If Not IsPostBack Then
            dsMainSys = HttpContext.Current.Session.Item("DsSys")
            Currentcategoryid = HttpContext.Current.Session.Item("CAT_ID")
            ' Takes the first column of the first Category row whose CAT_ID matches; if no row
            ' matches, indexing with (0) throws IndexOutOfRangeException.
            currentcatname = dsMainSys.Tables("Category").Select("CAT_ID ='" & Currentcategoryid & "'")(0).Item(0)
            Currentroomid = HttpContext.Current.Session.Item("RMG_SLNO")
            currentroomname = dsMainSys.Tables("Room").Select("RMG_SLNO ='" & Currentroomid & "'")(0).Item(0)
            USERROOMSTATUS(Currentroomid, Currentcategoryid)
            ' The id query-string value is converted to Integer on assignment, so a non-numeric id
            ' throws InvalidCastException.
            currentbedid = Request.Item("id")
            wardid = HttpContext.Current.Session.Item("RMC_SLNO")
            ''''''''''''''''Paging'''''''''''''''''''''''''''''''''''''
            Dim count As Integer
            Dim _Dtcount As DataTable
            Dim _DtListpage As DataTable
            '''Fetching the total number of records
            _Dtcount = objSQLCM.FetchDtlsBydate(pagebase.Connstring, Nothing, Currentcategoryid, Currentroomid, currentbedid)
            ' The unpaged result is fetched only to be counted; that count becomes recordcount for
            ' the pager.
            count = _Dtcount.Rows.Count
            trpagenumber.Visible = True
            ' Five or fewer records fit on one page, so the page-number row is hidden.
            If count <= 5 Then
                trpagenumber.Visible = False
            End If
            recordcount = count
            '''Retrieving 5 records at one time from database
            CurrentPageIndex = 0
            start = CurrentPageIndex
            ' With start at 0 the bounds passed are 1 and 5, which is the first page of five
            ' records.
            _DtListpage = objSQLCM.fetchrecord(pagebase.Connstring, Nothing, Currentcategoryid, Currentroomid, currentbedid, start + 1, start + 5)
            PlaceControl.DrawTable(PlhBeds, _DtListpage)
            '''Displaying existing page numbers in a div
            paging_placeholder.Controls.Add(New LiteralControl(New NavigationControl.AlphabeticalPageIndexControl(0, recordcount, 1, 5)._ToRender))
            PageIndex.Value = 1
            ''''''''''''''''Paging'''''''''''''''''''''''''''''''''''''
        End If
    End Sub
#End Region

#Region "Function"
    '''<summary>
    '''Checks whether room is closed 
    '''</summary>
    '''<param name="ID">Room Id</param>
    '''<param name="ctgid">Category id</param>
    '''<remarks></remarks>
    Private Sub USERROOMSTATUS(ByVal ID As String, ByVal ctgid As String)
        ObjRoomMaster = New DatamateFx40.Mediware.CAS.Domain.RoomMaster
        Dim CurDtTime As DateTime
        ' The date part comes from the server call and the time part from this machine's clock.
        ' The joined string is read in the current culture.
        CurDtTime = CDate(CDate(objCAScommon.CurrentServerDate()) & " " & Date.Now.ToString("HH:mm:ss"))
        ' GetUserRoomStatus runs twice with StepByStep on, Step 1 and then Step 2, and the flag is
        ' cleared before NextOccStatus is read into roomstatus.
        ObjRoomMaster.StepByStep = True
        ObjRoomMaster.RmgSlno = ID
        ObjRoomMaster.RmcSlno = ctgid
        ObjRoomMaster.RmdStDt = CurDtTime
        ObjRoomMaster.Step = 1
        ObjRoomMaster.GetUserRoomStatus()
        ObjRoomMaster.Step = 2
        ObjRoomMaster.GetUserRoomStatus()
        ObjRoomMaster.StepByStep = False
        roomstatus = ObjRoomMaster.NextOccStatus
    End Sub

#End Region


End Class
End Namespace
