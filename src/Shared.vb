' The site's shared functions and classes, called by the list page and its code-behind.
Public Module AspNetMaker9_Travel_System_Centralized

	Public Function ew_Empty(ByVal value As Object) As Boolean
		Return IsNothing(value) OrElse IsDBNull(value) OrElse Convert.ToString(value) = ""
	End Function

	Public Function ew_NotEmpty(ByVal value As Object) As Boolean
		Return Not ew_Empty(value)
	End Function

	' An integer from any value; 0 when it is not one
	Public Function ew_ConvertToInt(ByVal value As Object) As Integer
		Dim result As Integer
		Integer.TryParse(Convert.ToString(value), result)
		Return result
	End Function

	' Sets each name/value pair of a two-column array in an attribute collection
	Public Sub ew_SetAttr(ByVal attrs As cAttributes, ByVal pairs As String(,))
		For i As Integer = 0 To pairs.GetUpperBound(0)
			attrs(pairs(i, 0)) = pairs(i, 1)
		Next
	End Sub

	' HTML attributes, written as name="value" pairs
	Public Class cAttributes
		Inherits Dictionary(Of String, String)

		Public Overrides Function ToString() As String
			Dim sb As New Text.StringBuilder
			For Each attr In Me
				If attr.Value <> "" Then sb.Append(" " & attr.Key & "=""" & HttpUtility.HtmlAttributeEncode(attr.Value) & """")
			Next
			Return sb.ToString()
		End Function
	End Class

	' A field of a table object and what a row shows of it
	Public Class cField
		Public FldName As String, FldCaption As String
		Public Visible As Boolean = True
		Public Sort As String = ""
		Public CurrentValue As Object
		Public ListViewValue As String = ""
		Public CellAttrs As New cAttributes, ViewAttrs As New cAttributes

		Public Sub New(ByVal name As String, ByVal caption As String)
			FldName = name
			FldCaption = caption
		End Sub

		Public ReadOnly Property CellAttributes() As String
			Get
				Return CellAttrs.ToString()
			End Get
		End Property

		Public ReadOnly Property ViewAttributes() As String
			Get
				Return ViewAttrs.ToString()
			End Get
		End Property
	End Class

	' Options written by a page: its export links, or the option cells of each grid row
	Public Class cListOptions
		Public Items As New List(Of String), Pos As String = ""

		' Writes the items where pos is their position: inline, or one grid cell each ("left",
		' "right"), empty in the "header" part
		Public Sub Render(ByVal part As String, Optional ByVal pos As String = "")
			If pos <> Me.Pos Then Return
			For Each item As String In Items
				HttpContext.Current.Response.Write(If(pos = "", item & "&nbsp;&nbsp;", "<td>" & If(part = "header", "&nbsp;", item) & "</td>"))
			Next
		End Sub
	End Class

	Public Class cPagerButton
		Public Enabled As Boolean, Start As Integer
	End Class

	' The First, Previous, Next and Last buttons of a pager
	Public Class cPrevNextPager
		Public RecordCount As Integer, PageCount As Integer, CurrentPage As Integer
		Public FromIndex As Integer, ToIndex As Integer
		Public FirstButton As New cPagerButton, PrevButton As New cPagerButton
		Public NextButton As New cPagerButton, LastButton As New cPagerButton

		Public Sub New(ByVal StartRec As Integer, ByVal DisplayRecs As Integer, ByVal TotalRecs As Integer)
			Dim size As Integer = Math.Max(DisplayRecs, 1)
			RecordCount = TotalRecs
			PageCount = (TotalRecs + size - 1) \ size
			CurrentPage = (StartRec - 1) \ size + 1
			FromIndex = StartRec
			ToIndex = Math.Min(StartRec + size - 1, TotalRecs)
			FirstButton.Start = 1
			PrevButton.Start = Math.Max(StartRec - size, 1)
			NextButton.Start = StartRec + size
			LastButton.Start = (Math.Max(PageCount, 1) - 1) * size + 1
			FirstButton.Enabled = CurrentPage > 1
			PrevButton.Enabled = FirstButton.Enabled
			NextButton.Enabled = CurrentPage < PageCount
			LastButton.Enabled = NextButton.Enabled
		End Sub
	End Class

	' The phrases that pages show
	Public Class cLanguage
		Private Shared Phrases As New Dictionary(Of String, String) From {
			{"TblTypeTABLE", "Table: "}, {"Page", "Page"}, {"PagerFirst", "First"}, {"PagerPrevious", "Previous"},
			{"PagerNext", "Next"}, {"PagerLast", "Last"}, {"Of", "of"}, {"Record", "Records"}, {"To", "to"},
			{"EnterSearchCriteria", "Please enter search criteria"}, {"NoRecord", "No records found"},
			{"NoPermission", "You do not have permission to access this page"},
			{"RecordsPerPage", "Records Per Page"}, {"AddLink", "Add"}, {"PrinterFriendly", "Printer Friendly"}}

		Public Function Phrase(ByVal id As String) As String
			Return If(Phrases.ContainsKey(id), Phrases(id), id)
		End Function
	End Class

	' The current user's permissions. Sign-in is not part of this site: the appSettings key
	' "Permissions" of web.config (a comma-separated list of "list" and "add") stands in for it.
	Public Class cAdvancedSecurity
		Private Permissions As String() = Split(LCase(Configuration.ConfigurationManager.AppSettings("Permissions")), ",")

		Public ReadOnly Property CanList() As Boolean
			Get
				Return Array.IndexOf(Permissions, "list") >= 0
			End Get
		End Property

		Public ReadOnly Property CanAdd() As Boolean
			Get
				Return Array.IndexOf(Permissions, "add") >= 0
			End Get
		End Property
	End Class

End Module
