' Code-behind of the client contact type list page: it creates, for each request, the objects
' that the compiled page (ASP.ClientContactTypelist) renders.
Public Class ClientContactTypelist
	Inherits Page
	Implements SessionState.IRequiresSessionState

	Public Language As New cLanguage
	Public Security As New cAdvancedSecurity
	Public ClientContactType As New cClientContactType
	Public ClientContactType_list As New cClientContactType_list(Me)

	Private Sub ClientContactTypelist_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		ClientContactType_list.Page_Main()
	End Sub

End Class

' The table object of table ClientContactType
Public Class cClientContactType
	Public TableVar As String = "ClientContactType"
	Public TableCaption As String = "Client Contact Type"
	Public TypeName As New cField("TypeName", "Type Name")
	Public Sort As New cField("Sort", "Sort")
	Public Show As New cField("Show", "Show")
	Public Export As String = "", CurrentAction As String = ""
	Public ExportAll As Boolean = True
	Public TableCustomInnerHtml As String = ""
	Public AllowAddDeleteRow As Boolean = True, GridAddRowCount As Integer
	Public RowType As Integer
	Public CssClass As String = ""
	Public RowAttrs As New cAttributes

	Public ReadOnly Property Fields() As cField()
		Get
			Return New cField() {TypeName, Sort, Show}
		End Get
	End Property

	' The link that sorts by a column; none in an export
	Public Function SortUrl(ByVal fld As cField) As String
		If Export <> "" Then Return ""
		Return "ClientContactTypelist.aspx?order=" & fld.FldName
	End Function

	Public Sub ResetAttrs()
		CssClass = ""
		RowAttrs.Clear()
		For Each fld As cField In Fields
			fld.CellAttrs.Clear()
			fld.ViewAttrs.Clear()
		Next
	End Sub

	Public ReadOnly Property RowAttributes() As String
		Get
			Return If(CssClass = "", "", " class=""" & CssClass & """") & RowAttrs.ToString()
		End Get
	End Property
End Class

' The list page object of table ClientContactType
Public Class cClientContactType_list
	Public PageObjName As String = "ClientContactType_list"
	Public PageUrl As String = "ClientContactTypelist.aspx?"
	Public AddUrl As String = "ClientContactTypeadd.aspx"
	Public SearchWhere As String = ""
	Public Recordset As DbDataReader
	Public StartRec As Integer = 1, DisplayRecs As Integer = 20, TotalRecs As Integer, StopRec As Integer
	Public RecCnt As Integer, RowCnt As Integer, KeyCount As Integer, RowIndex As Integer
	Public Pager As cPrevNextPager
	Public ExportOptions As New cListOptions
	Public ListOptions As New cListOptions With {.Pos = "left"}
	Public PageHeader As String = "", Message As String = "", PageFooter As String = ""
	Private Page As ClientContactTypelist
	Private NewOrder As Boolean ' a new page size or sort order returns to the first page

	Public Sub New(ByVal page As ClientContactTypelist)
		Me.Page = page
	End Sub

	Private ReadOnly Property Table() As cClientContactType
		Get
			Return Page.ClientContactType
		End Get
	End Property

	' Reads the export, the page size and the sort order of the request; page size and sort
	' order are kept in Session
	Public Sub Page_Main()
		Dim q As HttpRequest = Page.Request, ss As SessionState.HttpSessionState = Page.Session
		If q("export") = "print" Then Table.Export = "print"
		ExportOptions.Items.Add("<a href=""" & PageUrl & "export=print"">" & Page.Language.Phrase("PrinterFriendly") & "</a>")
		If ss(Table.TableVar & "_RecPerPage") IsNot Nothing Then DisplayRecs = ss(Table.TableVar & "_RecPerPage")
		Dim size As Integer = If(q("RecPerPage") = "ALL", -1, ew_ConvertToInt(q("RecPerPage")))
		If size <> 0 AndAlso size <> DisplayRecs Then
			DisplayRecs = size
			ss(Table.TableVar & "_RecPerPage") = size
			NewOrder = True
		End If
		Dim order As String() = Split(ss(Table.TableVar & "_Sort") & " ", " ")
		For Each fld As cField In Table.Fields
			If fld.FldName = q("order") Then
				order = New String() {fld.FldName, If(order(0) = fld.FldName AndAlso order(1) = "ASC", "DESC", "ASC")}
				ss(Table.TableVar & "_Sort") = Join(order, " ")
				NewOrder = True
			End If
		Next
		For Each fld As cField In Table.Fields
			fld.Sort = If(fld.FldName = order(0), order(1), "")
		Next
	End Sub

	' Opens the rows of the table in the sort order and sets TotalRecs; nothing without list
	' permission
	Public Function LoadRecordset() As DbDataReader
		If Not Page.Security.CanList Then Return Nothing
		Dim conn As New Mono.Data.Sqlite.SqliteConnection(Configuration.ConfigurationManager.ConnectionStrings("DB").ConnectionString)
		conn.Open()
		Dim cmd As DbCommand = conn.CreateCommand()
		cmd.CommandText = "SELECT COUNT(*) FROM ClientContactType"
		TotalRecs = Convert.ToInt32(cmd.ExecuteScalar())
		cmd.CommandText = "SELECT * FROM ClientContactType"
		For Each fld As cField In Table.Fields
			If fld.Sort <> "" Then cmd.CommandText &= " ORDER BY " & fld.FldName & " " & fld.Sort
		Next
		Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
	End Function

	' Sets StartRec to the first row of a page: from start=N, pageno=N or Session, within the
	' table
	Public Sub SetUpStartRec()
		Dim q As HttpRequest = Page.Request, n As Long, start As Long
		If NewOrder Then
			start = 1
		ElseIf Long.TryParse(q("start"), n) Then
			start = n
		ElseIf Long.TryParse(q("pageno"), n) Then
			start = (Math.Max(Math.Min(n, TotalRecs), 0) - 1) * DisplayRecs + 1
		Else
			start = ew_ConvertToInt(Page.Session(Table.TableVar & "_start"))
		End If
		start = Math.Max(Math.Min(start, TotalRecs), 1)
		StartRec = If(DisplayRecs > 0, CInt(((start - 1) \ DisplayRecs) * DisplayRecs + 1), 1)
		Page.Session(Table.TableVar & "_start") = StartRec
	End Sub

	Public Sub LoadRowValues(ByVal rs As DbDataReader)
		For Each fld As cField In Table.Fields
			fld.CurrentValue = rs(fld.FldName)
		Next
	End Sub

	' Sets the values that a view row shows
	Public Sub RenderRow()
		If Table.RowType <> 1 Then Return
		For Each fld As cField In Table.Fields
			fld.ListViewValue = HttpUtility.HtmlEncode(Convert.ToString(fld.CurrentValue))
		Next
	End Sub

	' Sets up the options of a row: there are none, as the view, edit and delete pages are not
	' part of this site
	Public Sub RenderListOptions()
	End Sub

	Public Sub ShowPageHeader()
		If PageHeader <> "" Then Page.Response.Write("<p class=""aspnetmaker"">" & PageHeader & "</p>")
	End Sub

	Public Sub ShowMessage()
		If Message <> "" Then Page.Response.Write("<p class=""ewMessage"">" & Message & "</p>")
	End Sub

	Public Sub ShowPageFooter()
		If PageFooter <> "" Then Page.Response.Write("<p class=""aspnetmaker"">" & PageFooter & "</p>")
	End Sub
End Class
