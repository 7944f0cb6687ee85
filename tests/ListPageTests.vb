' Tests of the list page through the running site (test.sh starts it): SITE_URL and SITE_DB
' name the page and its database, DENIED_URL and DENIED_DB a copy of the site without permissions.
Public Class ListPageTests
	''' <summary>
	''' The cookie container keeps the session cookie between requests, so the page size, sort order
	''' and start row that the page stores in Session carry over from one GetPage call to the next
	''' within a test.
	''' </summary>
	Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})

	' Replaces the rows of the table with count rows "Type NN & <b>", Sort NN, Show 1 for odd NN
	Private Shared Sub SetRows(ByVal dbVariable As String, ByVal count As Integer)
		Dim info As New ProcessStartInfo("sqlite3")
		' sqlite3 gets the database path, a dot command binding @count, then the SQL, each as its
		' own argument with no shell quoting. With count 0 the recursive query still yields i = 1,
		' but the final WHERE filters it out, leaving the table empty.
		For Each arg As String In {Environment.GetEnvironmentVariable(dbVariable), ".parameter set @count " & count,
			"DELETE FROM ClientContactType; WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < @count) " &
			"INSERT INTO ClientContactType (TypeName, Sort, Show) SELECT printf('Type %02d & <b>', i), i, i % 2 FROM n WHERE i <= @count"}
			info.ArgumentList.Add(arg)
		Next
		Dim p As Process = Process.Start(info)
		p.WaitForExit()
		' A failed sqlite3 run stops the test before any page is requested.
		Assert.Equal(0, p.ExitCode)
	End Sub

	Private Function GetPage(ByVal query As String, Optional ByVal urlVariable As String = "SITE_URL") As String
		Return Client.GetStringAsync(Environment.GetEnvironmentVariable(urlVariable) & query).Result
	End Function

	' The numbers of the rows in the grid, in order
	Private Shared Function RowNumbers(ByVal html As String) As Integer()
		' The pattern matches only the HTML-encoded name, so rows count only if RenderRow encoded
		' "&" and "<b>".
		Return Regex.Matches(html, "<div>Type (\d+) &amp; &lt;b&gt;</div>").Select(Function(m) CInt(m.Groups(1).Value)).ToArray()
	End Function

	Private Shared Function Range(ByVal first As Integer, ByVal last As Integer) As Integer()
		Return Enumerable.Range(first, last - first + 1).ToArray()
	End Function

	<Fact>
	Public Sub ListShowsTheRowsInsideTheMasterPage()
		SetRows("SITE_DB", 2)
		Dim html As String = GetPage("")
		Assert.Contains("<p class=""aspnetmaker ewTitle"" style=""white-space: nowrap;"">Table: Client Contact Type", html)
		Assert.Contains("<ul class=""ewMenu"">", html)
		Assert.Contains("var ClientContactType_list = new ew_Page(""ClientContactType_list"");", html)
		Assert.Equal({1, 2}, RowNumbers(html))
		Assert.Matches("<div>Type 01 &amp; &lt;b&gt;</div>(.|\n)*<div>1</div>(.|\n)*value=""1"" checked(.|\n)*<div>2</div>(.|\n)*value=""0"" onclick", html)
		Assert.Contains("<a class=""ewGridLink"" href=""ClientContactTypeadd.aspx"">Add</a>", html)
		Assert.Contains("ewGridLowerPanel", html)
	End Sub

	<Fact>
	Public Sub PagerMovesByPageAndKeepsThePageSize()
		SetRows("SITE_DB", 45)
		Dim html As String = GetPage("")
		Assert.Equal(Range(1, 20), RowNumbers(html))
		Assert.Contains("firstdisab.gif", html)
		Assert.Contains("prevdisab.gif", html)
		' With 45 rows and 20 per page, PageCount is (45 + 19) \ 20 = 3, so the Last button starts
		' at (3 - 1) * 20 + 1 = 41.
		Assert.Contains("<a href=""ClientContactTypelist.aspx?start=21""><img src=""aspximages/next.gif""", html)
		Assert.Contains("<a href=""ClientContactTypelist.aspx?start=41""><img src=""aspximages/last.gif""", html)
		html = GetPage("?start=21")
		Assert.Equal(Range(21, 40), RowNumbers(html))
		Assert.Contains("Records&nbsp;21&nbsp;to&nbsp;40&nbsp;of&nbsp;45", html)
		Assert.Contains("<a href=""ClientContactTypelist.aspx?start=1""><img src=""aspximages/prev.gif""", html)
		html = GetPage("?start=41")
		Assert.Equal(Range(41, 45), RowNumbers(html))
		Assert.Contains("value=""3"" size", html)
		Assert.Contains("&nbsp;of&nbsp;3</span>", html)
		Assert.Contains("nextdisab.gif", html)
		Assert.Contains("lastdisab.gif", html)
		' A new page size sets NewOrder, which returns to row 1 and stores 50 in Session.
		html = GetPage("?RecPerPage=50")
		Assert.Equal(Range(1, 45), RowNumbers(html))
		Assert.Contains("<option value=""50"" selected=""selected"">", html)
		' With 50 per page, start 21 rounds down to ((21 - 1) \ 50) * 50 + 1 = 1.
		Assert.Equal(Range(1, 45), RowNumbers(GetPage("?start=21")))
		Assert.Equal(Range(1, 45), RowNumbers(GetPage("?RecPerPage=ALL")))
		' Changing from ALL (-1) to 20 is a new size, so NewOrder sends the page back to row 1 and
		' pageno is ignored.
		Assert.Equal(Range(1, 20), RowNumbers(GetPage("?RecPerPage=20&pageno=3")))
	End Sub

	<Fact>
	Public Sub PagerKeepsItsPlaceOnValuesOutOfRangeOrNotNumbers()
		SetRows("SITE_DB", 45)
		' Start 25 rounds down to the page start ((25 - 1) \ 20) * 20 + 1 = 21, which Session then
		' keeps.
		Assert.Equal(Range(21, 40), RowNumbers(GetPage("?start=25")))
		' pageno=abc does not parse, so the start of 21 stored in Session is used.
		Assert.Equal(Range(21, 40), RowNumbers(GetPage("?pageno=abc")))
		Assert.Equal(Range(21, 40), RowNumbers(GetPage("?start=x&RecPerPage=abc")))
		' The page number is first capped at TotalRecs (45), which gives (45 - 1) * 20 + 1 = 881;
		' that is clamped to 45 and then rounded down to 41.
		Assert.Equal(Range(41, 45), RowNumbers(GetPage("?pageno=99999999999")))
		Assert.Equal(Range(41, 45), RowNumbers(GetPage("?pageno=99")))
		' A negative start is clamped up to row 1.
		Assert.Equal(Range(1, 20), RowNumbers(GetPage("?start=-5")))
	End Sub

	<Fact>
	Public Sub HeaderSortsAscendingThenDescendingAndKeepsTheOrder()
		SetRows("SITE_DB", 45)
		GetPage("?start=21")
		' A new sort order returns to row 1, even though Session holds start 21.
		Dim html As String = GetPage("?order=TypeName")
		Assert.Equal(Range(1, 20), RowNumbers(html))
		Assert.Matches("Type Name</td><td style=""width: 10px;""><img src=""aspximages/sortup.gif""", html)
		' A second click on the same column switches ASC to DESC.
		html = GetPage("?order=TypeName")
		Assert.Equal(Range(26, 45).Reverse(), RowNumbers(html))
		Assert.Contains("sortdown.gif", html)
		' In the descending order, rows 21 to 40 hold Type 25 down to Type 6.
		html = GetPage("?start=21")
		Assert.Equal(Range(6, 25).Reverse(), RowNumbers(html))
		Assert.Contains("sortdown.gif", html)
		Assert.Contains("ew_Sort(event,'ClientContactTypelist.aspx?order=Sort',1);", html)
		Assert.Equal(Range(1, 20), RowNumbers(GetPage("?order=Sort")))
		' The value matches no field name exactly, so the stored Sort ASC order and start 1 stay
		' as they were.
		Assert.Equal(Range(1, 20), RowNumbers(GetPage("?order=Sort%20DESC;--")))
	End Sub

	<Fact>
	Public Sub PrinterFriendlyExportWritesEveryRowWithoutPagers()
		SetRows("SITE_DB", 45)
		Assert.Contains("<a href=""ClientContactTypelist.aspx?export=print"">Printer Friendly</a>", GetPage(""))
		Dim html As String = GetPage("?export=print")
		Assert.Equal(Range(1, 45), RowNumbers(html))
		Assert.DoesNotContain("ewPager", html)
		Assert.DoesNotContain("ewGridLink", html)
		Assert.DoesNotContain("ew_Sort", html)
		Assert.DoesNotContain("new ew_Page", html)
		Assert.DoesNotContain("startup script", html)
	End Sub

	<Fact>
	Public Sub EmptyTableShowsNoRecordAndNoGrid()
		SetRows("SITE_DB", 0)
		Dim html As String = GetPage("")
		Assert.Contains("<span class=""aspnetmaker"">No records found</span>", html)
		Assert.DoesNotContain("ewTable ", html)
		Assert.DoesNotContain("ewGridLowerPanel", html)
	End Sub

	<Fact>
	Public Sub WithoutPermissionsNoRowsAndNoAddLink()
		SetRows("DENIED_DB", 2)
		' The denied copy lacks "list" in its permissions, so LoadRecordset returns Nothing.
		Dim html As String = GetPage("", "DENIED_URL")
		Assert.Contains("<span class=""aspnetmaker"">You do not have permission to access this page</span>", html)
		Assert.Empty(RowNumbers(html))
		Assert.DoesNotContain("ewGridLink", html)
	End Sub
End Class
