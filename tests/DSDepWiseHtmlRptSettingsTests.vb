Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports Npgsql
Imports Xunit

''' <summary>
''' Goes through the page as the site serves it; test.sh starts PostgreSQL and the site first.
''' </summary>
Public Class DSDepWiseHtmlRptSettingsTests
    ''' <summary>
    ''' The page is reached over HTTP on the local port, so the site must already be serving it when
    ''' the tests run.
    ''' </summary>
    Private Const PageUrl As String = "http://127.0.0.1:8080/DischargeSummary/DSDepWiseHtmlRptSettings.aspx"
    Private Const ConnectionString As String = "Host=127.0.0.1;Port=5432;Database=cas;Username=cas;Password=cas"
    ''' <summary>
    ''' Climbs four directories from the test's base directory to the site's App_Data log, the file
    ''' that AddToLogFile appends to when the LogFile setting points there.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src", "App_Data", "ErrorLog.log")

    Private Shared Function NewClient() As WebClient
        Return New WebClient With {.Encoding = Encoding.UTF8}
    End Function

    ''' <summary>Every input of the page or answer, by name, as the browser would post it.</summary>
    Private Shared Function Fields(ByVal html As String) As NameValueCollection
        Dim form As New NameValueCollection
        ' Only double-quoted name and value attributes of input tags are read; an input without a
        ' name is skipped, one without a value gets an empty string, and a repeated name keeps its
        ' last value. HtmlDecode undoes the page's attribute encoding so the values post back as
        ' the browser would send them.
        For Each input As Match In Regex.Matches(html, "<input\b[^>]*>")
            Dim name As Match = Regex.Match(input.Value, "name=""([^""]*)""")
            Dim value As Match = Regex.Match(input.Value, "value=""([^""]*)""")
            If name.Success Then form(name.Groups(1).Value) = HttpUtility.HtmlDecode(value.Groups(1).Value)
        Next
        Return form
    End Function

    ''' <summary>Clicks Save as the browser does: a partial postback through UpdatePanel3.</summary>
    Private Shared Function Save(ByVal form As NameValueCollection) As String
        ' The panel and control pair, __ASYNCPOST and the X-MicrosoftAjax header make ASP.NET AJAX
        ' answer with a partial-update delta rather than a whole page, so callers search that
        ' delta for scripts and fields.
        form("ScriptManager1") = "UpdatePanel3|btnSave"
        form("__EVENTTARGET") = "btnSave"
        form("__ASYNCPOST") = "true"
        Using client As WebClient = NewClient()
            client.Headers("X-MicrosoftAjax") = "Delta=true"
            Return Encoding.UTF8.GetString(client.UploadValues(PageUrl, "POST", form))
        End Using
    End Function

    Private Shared Function OpenPage() As String
        Using client As WebClient = NewClient()
            Return client.DownloadString(PageUrl)
        End Using
    End Function

    ''' <summary>The names of the HTML file name boxes, a row each, in the page's order.</summary>
    Private Shared Function FileNameBoxes(ByVal form As NameValueCollection) As List(Of String)
        ' AllKeys keeps the order in which Fields added the inputs, which is their order in the
        ' page. Each row's controls share a naming-container prefix, so matching the suffix finds
        ' one box per row.
        Return form.AllKeys.Where(Function(name) name.EndsWith("$txtHtmlFileName")).ToList()
    End Function

    ''' <summary>How the row of the given box stands in SavedNames once it is stored.</summary>
    Private Shared Function AsSaved(ByVal form As NameValueCollection, ByVal box As String) As String
        ' A sibling control's name is the box's name with its suffix swapped; for example, codes
        ' D1 and S1, box A.html and report r.rpt give D1/S1=A.html|r.rpt, the same shape
        ' SavedNames builds.
        Dim field As Func(Of String, String) = Function(name) form(box.Replace("txtHtmlFileName", name))
        Return field("hiddepcode") & "/" & field("hidSpCode") & "=" & form(box) & "|" & field("hidRptfilename")
    End Function

    Private Shared Function Query(ByVal sql As String, ByVal ParamArray values As String()) As List(Of String)
        Dim rows As New List(Of String)
        Using connection As New NpgsqlConnection(ConnectionString)
            connection.Open()
            Dim command As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, values(i))
            Next
            Using reader As NpgsqlDataReader = command.ExecuteReader()
                While reader.Read()
                    rows.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return rows
    End Function

    Private Shared Function SavedNames() As List(Of String)
        ' Sorting by the whole joined string gives a stable order, so lists taken before and after
        ' a save can be compared for equality.
        Return Query("SELECT dp_code || '/' || sp_code || '=' || ddc_htmlfilename || '|' || ddc_rptfilename FROM ds_dep_config ORDER BY 1")
    End Function

    <Fact>
    Public Sub OpeningThePageListsEveryRowNumberedWithItsFileName()
        ' The same joins and order as GetDepHtmlfilename, with a missing file name shown as an
        ' empty string, as the page's empty box shows it.
        Dim expected As List(Of String) = Query(
            "SELECT d.dpc_desc || '|' || s.spc_desc || '|' || COALESCE(c.ddc_htmlfilename, '') FROM speciality s" &
            " JOIN department d USING (dp_code) LEFT JOIN ds_dep_config c USING (dp_code, sp_code) ORDER BY d.dpc_desc, s.spc_desc")
        Dim page As String = OpenPage()

        Assert.Contains("<th>HTML File Name</th>", page)
        Assert.Contains("scrolltbl();", page)
        ' Singleline lets a row span lines, and the lazy match stops each row at its own closing
        ' tag.
        Dim rows As MatchCollection = Regex.Matches(page, "<tr class=""TableData"">.*?</tr>", RegexOptions.Singleline)
        Assert.Equal(expected.Count, rows.Count)
        For i As Integer = 0 To rows.Count - 1
            Dim cells As String() = expected(i).Split("|"c)
            Dim text As String = Regex.Replace(rows(i).Value, "<[^>]*>", " ")
            ' With the tags turned into spaces, a row's text must be its serial number (counting
            ' from 1), then the department, then the speciality, and nothing more.
            Assert.Matches("^\s*" & (i + 1) & "\s+" & Regex.Escape(cells(0)) & "\s+" & Regex.Escape(cells(1)) & "\s*$", text)
            Dim row As NameValueCollection = Fields(rows(i).Value)
            ' Single also checks that each row holds exactly one file name box.
            Assert.Equal(cells(2), row(FileNameBoxes(row).Single()))
        Next
    End Sub

    <Fact>
    Public Sub SaveStoresTheTypedNamesAndKeepsThemInTheBoxes()
        Dim form As NameValueCollection = Fields(OpenPage())
        Dim box As String = FileNameBoxes(form)(0)
        ' The tick count makes the name new on each run, so a match cannot come from an earlier
        ' run.
        form(box) = "DS" & DateTime.Now.Ticks & ".html"

        Dim answer As String = Save(form)

        Assert.Contains("ShowError('Info','Data saved successfully')", answer)
        Assert.Contains("scrolltbl();", answer)
        Assert.Equal(form(box), Fields(answer)(box))
        Assert.Contains(AsSaved(form, box), SavedNames())
    End Sub

    <Fact>
    Public Sub SecondSaveOfARowReplacesTheFirst()
        Dim form As NameValueCollection = Fields(OpenPage())
        Dim box As String = FileNameBoxes(form).Last()
        Dim pair As String = AsSaved(form, box).Split("="c)(0)
        ' Removes any saved row for the pair so both saves start from nothing; RETURNING gives
        ' Query a column to read.
        Query("DELETE FROM ds_dep_config WHERE dp_code || '/' || sp_code = @p0 RETURNING ''", pair)

        For Each name As String In {"First.html", "Second.html"}
            form(box) = name
            Assert.Contains("Data saved successfully", Save(form))
        Next

        ' Exactly one stored row is left for the pair, and it holds the second name.
        Assert.Equal({AsSaved(form, box)}, SavedNames().Where(Function(saved) saved.StartsWith(pair & "=")))
    End Sub

    <Fact>
    Public Sub SaveWithNoNameInAnyRowStoresNothingAndShowsNoMessage()
        Dim form As NameValueCollection = Fields(OpenPage())
        For Each box As String In FileNameBoxes(form)
            form(box) = ""
            ' The report name is cleared as well, so no row has any name left to store.
            form(box.Replace("txtHtmlFileName", "hidRptfilename")) = ""
        Next
        Dim before As List(Of String) = SavedNames()

        Dim answer As String = Save(form)

        Assert.Contains("scrolltbl();", answer)
        Assert.DoesNotContain("ShowError(", answer)
        Assert.Equal(before, SavedNames())
    End Sub

    <Fact>
    Public Sub SaveThatTheDatabaseRefusesStoresNothingLogsAndShowsAnError()
        Dim form As NameValueCollection = Fields(OpenPage())
        ' The first row is valid and would be stored first; the second is longer than the 75
        ' characters the column holds.
        form(FileNameBoxes(form)(0)) = "Valid" & DateTime.Now.Ticks & ".html"
        ' 71 characters plus ".html" make 76, one more than the column holds.
        form(FileNameBoxes(form)(1)) = New String("x"c, 71) & ".html"
        Dim before As List(Of String) = SavedNames()
        ' The log's current length lets the check read only what this save appends.
        Dim logged As Long = If(File.Exists(LogFile), New FileInfo(LogFile).Length, 0)

        Dim answer As String = Save(form)

        Assert.Contains("ShowError('Error','Error while saving')", answer)
        ' The valid first row is missing too, since all rows are written in one transaction that
        ' the refused row undoes.
        Assert.Equal(before, SavedNames())
        ' The log message starts with the method's name, taken at run time through reflection.
        Assert.Contains("Method : SaveDepHtmlfile", File.ReadAllText(LogFile).Substring(CInt(logged)))
    End Sub
End Class
