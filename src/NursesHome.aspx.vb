Imports System.Data
Imports System.Web.Services
Imports System.Collections.Generic
Imports System.Web.Profile
Imports Cylaza.Mediware.CAS

Partial Class NS_NursesHome
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Filled from session on every request in Page_InitComplete and again on the first load in
    ''' Page_Load.
    ''' </summary>
    Public OutCode As String

    Protected ReadOnly Property Profile As DefaultProfile
        Get
            Return CType(Context.Profile, DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Runs after InitComplete, and only on first load does it run the session check and then read
    ''' the outlet code again, while postbacks skip both.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim objForm As New GenFunction
            objForm.CheckSession() 'check sesssion
            OutCode = CStr(Session("OutletCode"))
        End If

    End Sub

    ''' <summary>
    ''' InitComplete comes before Load, so OutCode is already set for postbacks, which Page_Load
    ''' skips.
    ''' </summary>
    Protected Sub Page_InitComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.InitComplete
        OutCode = CStr(Session("OutletCode"))

    End Sub

    ''' <summary>
    ''' As a shared WebMethod it can be called from page script with no page instance or view state,
    ''' and it returns ready-made list markup.
    ''' </summary>
    <WebMethod()>
    Public Shared Function LoadNSList(ByVal sOutLetCode As String) As String
        Dim nsBLL As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
        Dim dstmp As DataTableReader
        dstmp = nsBLL.GetNurseStations(sOutLetCode, "", "").CreateDataReader
        Dim strRtnString As String
        Dim strSelectedRe As String = ""

        strRtnString = "<ul><span class='DocSelTitle'>Change Nursing Station</span> <img id='imgNSClose' src='../Img/whiteclose.png' title='Close' class='BoxClose'>"

        ' The fixed 'All Stations' entry with code 0 always comes first and always carries
        ' activeNsSelect, while strSelectedRe stays empty, so no station row gets that class.
        strRtnString += "<li data-NScode='0'><a href='#' class='activeNsSelect'>All Stations</a></li>"

        While dstmp.Read
            ' Station names are trimmed and then proper-cased, so ' GENERAL WARD ' becomes
            ' 'General Ward'.
            strRtnString += "<li data-NScode=" & dstmp("NS_CODE").ToString & "><a href='#' " & strSelectedRe & " >" & StrConv(Trim(dstmp("NSC_DESC")), vbProperCase, 0) & "</a></li>"
        End While
        strRtnString += "</ul>"
        Return strRtnString
    End Function

    <WebMethod()>
    Public Shared Function DischargeBedUpdate(paramData As Dictionary(Of String, String)) As String
        Dim objIpBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Try
            ' Both keys must be present, because a missing key throws and is reported as 'Failed',
            ' and if both values are empty, 'NoData' comes back without calling the BLL.
            If (paramData("BedCode") <> "" Or paramData("RoomCode") <> "") Then
                DischargeBedUpdate = objIpBLL.NS_DischargeBedUpdate(paramData("BedCode"), paramData("RoomCode"))
            Else
                DischargeBedUpdate = "NoData"
            End If

        Catch ex As Exception
            DischargeBedUpdate = "Failed"
        End Try
    End Function

    <WebMethod()>
    Public Shared Function CleaningRequest(paramData As Dictionary(Of String, String)) As Boolean
        Dim objcleaningH As New Cylaza.Mediware.CAS.Core.CleaningRequestDto
        Dim objHousekeeping As New Cylaza.Mediware.CAS.Domain.HouseKeepingBLL
        Try
            ' The keys here are lower-case (bedcode, status, reason, docode, ipno), unlike in
            ' DischargeBedUpdate, and with the default case-sensitive dictionary a wrongly cased
            ' key throws and ends as False.
            If (paramData("bedcode") <> "") Then
                objcleaningH.sbedcode = paramData("bedcode")
                objcleaningH.MH_CODE = System.Web.HttpContext.Current.Session("HoCode")
                objcleaningH.dtCleanedDate = DateTime.Now
                ' CChar keeps only the first character of the status value.
                objcleaningH.cStatus = CChar(paramData("status"))
                ' Single quotes in the remarks are doubled before the value is passed on.
                objcleaningH.sRemarks = paramData("reason").Replace("'", "''")
                objcleaningH.sEmpId = ""
                objcleaningH.sCleanedLocation = ""
                objcleaningH.ReqFrom = "NS"
                objcleaningH.DoCode = paramData("docode")
                objcleaningH.ipno = paramData("ipno")
                CleaningRequest = objHousekeeping.updateCompleteClRequest(objcleaningH)


            Else
                CleaningRequest = False

            End If

        Catch ex As Exception
            ' Every failure, whether an empty bed code or an exception, comes back as False, so
            ' callers can't tell the two apart.
            CleaningRequest = False

        End Try
    End Function

End Class
