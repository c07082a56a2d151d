'Runs against the site that start.sh serves, signed in through the sign-in stand-in as outlet TST1, hospital HT1
<TestFixture>
Public Class NursesHomeTests
    ''' <summary>
    ''' Recreated in SignIn before each test, so its cookies carry that test's session only.
    ''' </summary>
    Private objClient As HttpClient

    <SetUp>
    Public Sub SignIn()
        ' Removes only rows with the test prefixes TN and TB, so each test starts from a known
        ' state without touching other data.
        Execute("DELETE FROM NURSE_STATION WHERE NS_CODE LIKE 'TN%'; DELETE FROM BED WHERE BED_CODE LIKE 'TB%'; DELETE FROM CLEANING_REQUEST WHERE BED_CODE LIKE 'TB%'")
        ' The cookie container keeps the session cookie set at sign-in, and redirects are not
        ' followed so 302 answers can be asserted.
        objClient = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
        ' The sign-in page answers 302 only when both codes are given, after storing them in the
        ' session.
        Assert.AreEqual(HttpStatusCode.Found, objClient.GetAsync("Login.aspx?OutletCode=TST1&HoCode=HT1").Result.StatusCode)
    End Sub

    Private Function Execute(ByVal sSql As String) As Object
        Using objCon As New NpgsqlConnection("Host=localhost;Database=nurseshome;Username=nurseshome;Password=nurseshome")
            objCon.Open()
            Execute = New NpgsqlCommand(sSql, objCon).ExecuteScalar()
        End Using
    End Function

    Private Function CallPage(ByVal sMethod As String, ByVal sJson As String) As String
        ' Posts JSON to a page method; the reply wraps the result in a d property, as the
        ' assertions show.
        CallPage = objClient.PostAsync("NS/NursesHome.aspx/" & sMethod, New StringContent(sJson, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
    End Function

    <Test>
    Public Sub Page_WithoutSession_GoesToSignIn_WithSession_CarriesOutletAndCleaningForm()
        ' A fresh client has no session cookie, so the page must redirect to the root-relative
        ' sign-in path.
        Dim objResponse As HttpResponseMessage = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}).GetAsync(objClient.BaseAddress.ToString & "NS/NursesHome.aspx").Result
        Assert.AreEqual(HttpStatusCode.Found, objResponse.StatusCode)
        Assert.AreEqual("/Login.aspx", objResponse.Headers.Location.OriginalString)
        Dim sPage As String = objClient.GetStringAsync("NS/NursesHome.aspx?Mode=Clean").Result
        StringAssert.Contains("sOutlet = 'TST1'", sPage)
        StringAssert.Contains("SetScreen('Clean')", sPage)
        ' Expects two-digit day and month groups, a four-digit year and a 12-hour time with AM or
        ' PM.
        StringAssert.IsMatch("document.title = 'Nurses Home \d\d/\d\d/\d{4} \d\d:\d\d:\d\d [AP]M';", sPage)
        ' Control ids carry the ContentPlaceHolder1_ prefix because the controls sit inside the
        ' master's placeholder.
        StringAssert.Contains("ContentPlaceHolder1_txtCleanReason", sPage)
        StringAssert.Contains("ContentPlaceHolder1_hdnCleanBdcode", sPage)
        StringAssert.Contains("ContentPlaceHolder1_DivExternAdm", sPage)
    End Sub

    <Test>
    Public Sub LoadNSList_ListsOnlyTheOutletsStations_ProperCased()
        ' TN2 belongs to outlet TST2, so listing TST1 must leave it out.
        Execute("INSERT INTO NURSE_STATION VALUES ('TN1', 'GENERAL WARD', 'TST1'), ('TN2', 'OTHER WARD', 'TST2')")
        Dim sList As String = CallPage("LoadNSList", "{""sOutLetCode"": ""TST1""}")
        StringAssert.Contains("data-NScode=TN1\u003e\u003ca href=\u0027#\u0027  \u003eGeneral Ward\u003c/a\u003e", sList)
        StringAssert.DoesNotContain("TN2", sList)
    End Sub

    <Test>
    Public Sub DischargeBedUpdate_FreesDischargedBeds_ByBedAndByRoom()
        ' TB1 is freed by bed code; TB2 and TB3 share room TR2, so the room call must free both.
        Execute("INSERT INTO BED VALUES ('TB1', 'TR1', 'D'), ('TB2', 'TR2', 'D'), ('TB3', 'TR2', 'D')")
        Assert.AreEqual("{""d"":""Success""}", CallPage("DischargeBedUpdate", "{""paramData"": {""BedCode"": ""TB1"", ""RoomCode"": """"}}"))
        Assert.AreEqual("{""d"":""Success""}", CallPage("DischargeBedUpdate", "{""paramData"": {""BedCode"": """", ""RoomCode"": ""TR2""}}"))
        ' COUNT returns bigint, read back as Long, hence 3L.
        Assert.AreEqual(3L, Execute("SELECT COUNT(*) FROM BED WHERE BED_CODE LIKE 'TB%' AND BED_STATUS = 'V'"))
    End Sub

    <Test>
    Public Sub DischargeBedUpdate_LeavesOccupiedBed_AnswersNoDataWithoutCodes()
        Execute("INSERT INTO BED VALUES ('TB4', 'TR4', 'O')")
        ' Bed TB4 is occupied, not discharged, so no row changes and its status stays O.
        Assert.AreEqual("{""d"":""NotFound""}", CallPage("DischargeBedUpdate", "{""paramData"": {""BedCode"": ""TB4"", ""RoomCode"": """"}}"))
        Assert.AreEqual("O", Execute("SELECT BED_STATUS FROM BED WHERE BED_CODE = 'TB4'"))
        ' With neither code the answer is NoData, a value NS_DischargeBedUpdate never returns
        ' itself.
        Assert.AreEqual("{""d"":""NoData""}", CallPage("DischargeBedUpdate", "{""paramData"": {""BedCode"": """", ""RoomCode"": """"}}"))
    End Sub

    <Test>
    Public Sub CleaningRequest_StoresRowWithSessionHospital_ThenUpdatesIt_RefusesEmptyBedCode()
        Assert.AreEqual("{""d"":true}", CallPage("CleaningRequest", "{""paramData"": {""bedcode"": ""TB5"", ""status"": ""P"", ""reason"": ""spill"", ""docode"": ""TD1"", ""ipno"": ""TIP1""}}"))
        Assert.AreEqual("{""d"":true}", CallPage("CleaningRequest", "{""paramData"": {""bedcode"": ""TB5"", ""status"": ""C"", ""reason"": ""done"", ""docode"": ""TD2"", ""ipno"": ""TIP2""}}"))
        ' MH_CODE comes from the session's hospital code and REQ_FROM is NS; a count of 1 shows
        ' the second request updated the row rather than adding one.
        Assert.AreEqual("HT1 C done NS TD2 TIP2 1", Execute("SELECT MAX(MH_CODE || ' ' || STATUS || ' ' || REMARKS || ' ' || REQ_FROM || ' ' || DO_CODE || ' ' || IP_NO) || ' ' || COUNT(*) FROM CLEANING_REQUEST WHERE BED_CODE = 'TB5'"))
        Assert.AreEqual("{""d"":false}", CallPage("CleaningRequest", "{""paramData"": {""bedcode"": """", ""status"": ""P"", ""reason"": ""spill"", ""docode"": ""TD1"", ""ipno"": ""TIP1""}}"))
    End Sub
End Class
