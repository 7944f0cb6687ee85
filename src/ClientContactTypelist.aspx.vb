' Renders the admin list page for client contact types as an ASP.NET page whose body is placed
' into a master page. The constructor fills three shared fields once per application domain,
' FrameworkInitialize points the page at the shared string resource and builds the control tree,
' and that tree's content template installs __RenderContent as the render delegate. At render time
' __RenderContent loads the recordset, works out the first and last record of the current page,
' and writes an upper pager panel, a sortable header row and one table row per record. It then
' closes the recordset and writes a lower pager panel. Pagers, the add link and the startup script
' are written only when Export is empty, so export and print output carry just the title and the
' grid.
Imports System.Web.UI

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class ClientContactTypelist
	Inherits Global.ClientContactTypelist

	''' <summary>
	''' Shared by every instance of the page: it is set to True by the first constructor run, so
	''' later instances skip reading the string resource and building the dependency list.
	''' </summary>
	Private Shared __initialized As Boolean

	''' <summary>
	''' String resource read once by the first constructor, and shared by all instances.
	''' FrameworkInitialize hands it to SetStringResourcePointer so that WriteUTF8ResourceString in
	''' __RenderContent can write slices of it.
	''' </summary>
	Private Shared __stringResource As Object

	''' <summary>
	''' Wrapped form of the six dependency paths, built once by the first constructor and registered
	''' on every instance in FrameworkInitialize.
	''' </summary>
	Private Shared __fileDependencies As Object

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		' The virtual path must be set before the dependency list is built, since the page's own
		' .aspx file is the first entry of that list.
		Me.AppRelativeVirtualPath = "~/Admin/ClientContactTypelist.aspx"
		' Only the first construction fills the shared resource and dependency fields; every later
		' instance reuses them as they are.
		If Not __initialized Then
			__stringResource = Me.ReadStringResource()
			' The bound of 5 gives six slots, indexes 0 through 5, one for each path assigned
			' below.
			Dim dependencies(5) As String
			dependencies(0) = "~/Admin/ClientContactTypelist.aspx"
			dependencies(1) = "~/Admin/ewmenu.ascx"
			dependencies(2) = "~/Admin/ewmenu.ascx.vb"
			dependencies(3) = "~/Admin/masterpage.master"
			dependencies(4) = "~/Admin/masterpage.master.vb"
			dependencies(5) = "~/Admin/ClientContactTypelist.aspx.vb"
			' ASP.NET treats these paths as the files the page is built from: the page, its menu
			' control, its master page, and each one's code file.
			__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
			__initialized = True
		End If
		' ScriptTimeout is measured in seconds and is set on every construction, not only on the
		' first one.
		Me.Server.ScriptTimeout = 30000000
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Private Sub __BuildControlContent(ByVal __ctrl As Control)
		' Defers the content's output to render time. The master page's content placeholder calls
		' __RenderContent when it renders, instead of holding child controls.
		__ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent))
	End Sub

	''' <summary>
	''' Writes the whole body of the page into the content placeholder. It reads and changes paging
	''' state on ClientContactType_list (StartRec, StopRec, RecCnt, RowCnt, Pager), so the steps
	''' below must run in the order written. For example, the recordset is loaded before paging is
	''' set up, and it is closed only after all rows are written.
	''' </summary>
	Private Sub __RenderContent(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
		__w.Write(vbCrLf)
		' When Export is empty (a normal browser view), two slices of the string resource are
		' written: offset 0 with length 586, then offset 586 with length 438. The second slice
		' starts exactly where the first ends, and the validation flag line is written between
		' them.
		If AspNetMaker9_Travel_System_Centralized.ew_Empty(ClientContactType.Export) Then
			Me.WriteUTF8ResourceString(__w, 0, 586, True)
			__w.Write(vbCrLf & "ClientContactType_list.ValidateRequired = true; // uses JavaScript validation" & vbCrLf)
			Me.WriteUTF8ResourceString(__w, 586, 438, True)
		End If
		If Not AspNetMaker9_Travel_System_Centralized.ew_Empty(ClientContactType.Export) AndAlso ClientContactType.Export = "print" Then
		End If
		' The recordset has to be loaded first; the record count that DisplayRecs and the pager
		' read below is taken as it stands after this call.
		ClientContactType_list.Recordset = ClientContactType_list.LoadRecordset()
		ClientContactType_list.StartRec = 1
		' When DisplayRecs is zero or negative, one page holds every record. For example, with 37
		' records, DisplayRecs becomes 37, and none of the 20/50/100 options in the
		' records-per-page list is then marked selected.
		If ClientContactType_list.DisplayRecs <= 0 Then ClientContactType_list.DisplayRecs = ClientContactType_list.TotalRecs
		' SetUpStartRec is skipped in only one case: ExportAll is true and Export is not empty.
		' There StartRec stays at 1, so the whole set is written from the first record.
		If Not ClientContactType.ExportAll OrElse Not AspNetMaker9_Travel_System_Centralized.ew_NotEmpty(ClientContactType.Export) Then ClientContactType_list.SetUpStartRec()
		__w.Write(vbCrLf & "<p class=""aspnetmaker ewTitle"" style=""white-space: nowrap;"">")
		__w.Write(Language.Phrase("TblTypeTABLE"))
		__w.Write(ClientContactType.TableCaption)
		__w.Write(vbCrLf & "&nbsp;&nbsp;")
		' Export options are rendered through the list object's own call, not through __w.
		' Whatever it emits goes wherever that call writes.
		ClientContactType_list.ExportOptions.Render("body")
		__w.Write(vbCrLf & "</p>" & vbCrLf)
		ClientContactType_list.ShowPageHeader()
		ClientContactType_list.ShowMessage()
		__w.Write(vbCrLf & "<br />" & vbCrLf & "<table cellspacing=""0"" class=""ewGrid""><tr><td class=""ewGridContent"">" & vbCrLf)
		' The upper panel (pager, records-per-page list and add link) appears only when Export is
		' empty. Unlike the lower panel, it is written even when there are no records, so the
		' empty-result or permission message comes from here.
		If AspNetMaker9_Travel_System_Centralized.ew_Empty(ClientContactType.Export) Then
			__w.Write(vbCrLf & "<div class=""ewGridUpperPanel"">" & vbCrLf)
			' The pager form is left out while the grid is in gridadd or gridedit mode, so the
			' user cannot page away from rows being edited.
			If ClientContactType.CurrentAction <> "gridadd" AndAlso ClientContactType.CurrentAction <> "gridedit" Then
				__w.Write(vbCrLf & "<form name=""ewpagerform"" id=""ewpagerform"" class=""ewForm"">" & vbCrLf & "<table border=""0"" cellspacing=""0"" cellpadding=""0"" class=""ewPager"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td>" & vbCrLf)
				' The pager is created lazily from StartRec, DisplayRecs and TotalRecs. Whichever
				' panel runs first creates it, and the other panel reuses the same object, so both
				' show the same page numbers.
				If ClientContactType_list.Pager Is Nothing Then ClientContactType_list.Pager = New AspNetMaker9_Travel_System_Centralized.cPrevNextPager(ClientContactType_list.StartRec, ClientContactType_list.DisplayRecs, ClientContactType_list.TotalRecs)
				If ClientContactType_list.Pager.RecordCount > 0 Then
					__w.Write(vbCrLf & vbTab & "<table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td><span class=""aspnetmaker"">")
					__w.Write(Language.Phrase("Page"))
					__w.Write("&nbsp;</span></td>" & vbCrLf & "<!--first page button-->" & vbCrLf & vbTab)
					' Each navigation button is either a link to PageUrl with "start=" and the
					' button's start record appended directly, with no separator added here, or a
					' greyed image when the pager disables that button.
					If ClientContactType_list.Pager.FirstButton.Enabled Then
						__w.Write(vbCrLf & vbTab & "<td><a href=""")
						__w.Write(ClientContactType_list.PageUrl)
						__w.Write("start=")
						__w.Write(ClientContactType_list.Pager.FirstButton.Start)
						__w.Write("""><img src=""aspximages/first.gif"" alt=""")
						__w.Write(Language.Phrase("PagerFirst"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
					Else
						__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/firstdisab.gif"" alt=""")
						__w.Write(Language.Phrase("PagerFirst"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
					End If
					__w.Write(vbCrLf & "<!--previous page button-->" & vbCrLf & vbTab)
					If ClientContactType_list.Pager.PrevButton.Enabled Then
						__w.Write(vbCrLf & vbTab & "<td><a href=""")
						__w.Write(ClientContactType_list.PageUrl)
						__w.Write("start=")
						__w.Write(ClientContactType_list.Pager.PrevButton.Start)
						__w.Write("""><img src=""aspximages/prev.gif"" alt=""")
						__w.Write(Language.Phrase("PagerPrevious"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
					Else
						__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/prevdisab.gif"" alt=""")
						__w.Write(Language.Phrase("PagerPrevious"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
					End If
					' The page number box is named pageno and prefilled with the pager's current
					' page. It sits in the same pager form as the buttons.
					__w.Write(vbCrLf & "<!--current page number-->" & vbCrLf & vbTab & "<td><input type=""text"" name=""")
					__w.Write("pageno")
					__w.Write(""" id=""")
					__w.Write("pageno")
					__w.Write(""" value=""")
					__w.Write(ClientContactType_list.Pager.CurrentPage)
					__w.Write(""" size=""4"" /></td>" & vbCrLf & "<!--next page button-->" & vbCrLf & vbTab)
					If ClientContactType_list.Pager.NextButton.Enabled Then
						__w.Write(vbCrLf & vbTab & "<td><a href=""")
						__w.Write(ClientContactType_list.PageUrl)
						__w.Write("start=")
						__w.Write(ClientContactType_list.Pager.NextButton.Start)
						__w.Write("""><img src=""aspximages/next.gif"" alt=""")
						__w.Write(Language.Phrase("PagerNext"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
					Else
						__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/nextdisab.gif"" alt=""")
						__w.Write(Language.Phrase("PagerNext"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
					End If
					__w.Write(vbCrLf & "<!--last page button-->" & vbCrLf & vbTab)
					If ClientContactType_list.Pager.LastButton.Enabled Then
						__w.Write(vbCrLf & vbTab & "<td><a href=""")
						__w.Write(ClientContactType_list.PageUrl)
						__w.Write("start=")
						__w.Write(ClientContactType_list.Pager.LastButton.Start)
						__w.Write("""><img src=""aspximages/last.gif"" alt=""")
						__w.Write(Language.Phrase("PagerLast"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbTab & vbCrLf & vbTab)
					Else
						__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/lastdisab.gif"" alt=""")
						__w.Write(Language.Phrase("PagerLast"))
						__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
					End If
					__w.Write(vbCrLf & vbTab & "<td><span class=""aspnetmaker"">&nbsp;")
					__w.Write(Language.Phrase("Of"))
					__w.Write("&nbsp;")
					__w.Write(ClientContactType_list.Pager.PageCount)
					__w.Write("</span></td>" & vbCrLf & vbTab & "</tr></table>" & vbCrLf & vbTab & "</td>" & vbTab & vbCrLf & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & "<td>" & vbCrLf & vbTab & "<span class=""aspnetmaker"">")
					__w.Write(Language.Phrase("Record"))
					__w.Write("&nbsp;")
					' FromIndex and ToIndex come from the pager and give the record range on
					' screen; for example, the second page of 45 records at 20 per page would show
					' records 21 to 40 of 45.
					__w.Write(ClientContactType_list.Pager.FromIndex)
					__w.Write("&nbsp;")
					__w.Write(Language.Phrase("To"))
					__w.Write("&nbsp;")
					__w.Write(ClientContactType_list.Pager.ToIndex)
					__w.Write("&nbsp;")
					__w.Write(Language.Phrase("Of"))
					__w.Write("&nbsp;")
					__w.Write(ClientContactType_list.Pager.RecordCount)
					__w.Write("</span>" & vbCrLf)
				Else
					' With no records, the message depends on permission first. Without list
					' permission, NoPermission is shown even when a search is active.
					If Security.CanList Then
						' An exact match with the string "0=101" shows the EnterSearchCriteria
						' prompt instead of NoRecord; any other search condition, including an
						' empty one, leads to NoRecord.
						If ClientContactType_list.SearchWhere = "0=101" Then
							__w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
							__w.Write(Language.Phrase("EnterSearchCriteria"))
							__w.Write("</span>" & vbCrLf & vbTab)
						Else
							__w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
							__w.Write(Language.Phrase("NoRecord"))
							__w.Write("</span>" & vbCrLf & vbTab)
						End If
					Else
						__w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
						__w.Write(Language.Phrase("NoPermission"))
						__w.Write("</span>" & vbCrLf & vbTab)
					End If
				End If
				__w.Write(vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
				' The records-per-page list is offered only when there is at least one record.
				If ClientContactType_list.TotalRecs > 0 Then
					__w.Write(vbCrLf & vbTab & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td><table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td>")
					__w.Write(Language.Phrase("RecordsPerPage"))
					' The hidden t field sends the table name with the pager form, next to
					' RecPerPage.
					__w.Write("&nbsp;</td><td>" & vbCrLf & "<input type=""hidden"" id=""t"" name=""t"" value=""ClientContactType"" />" & vbCrLf & "<select name=""")
					__w.Write("RecPerPage")
					__w.Write(""" id=""")
					__w.Write("RecPerPage")
					' Choosing an option submits the pager form at once. That form has no method
					' attribute, so the browser sends the choice as a GET query.
					__w.Write(""" onchange=""this.form.submit();"" class=""aspnetmaker"">" & vbCrLf & "<option value=""20""")
					' An option is marked selected only when DisplayRecs matches its value
					' exactly. Any other page size leaves all three unmarked.
					If ClientContactType_list.DisplayRecs = 20 Then __w.Write(" selected=""selected""")
					__w.Write(">20</option>" & vbCrLf & "<option value=""50""")
					If ClientContactType_list.DisplayRecs = 50 Then __w.Write(" selected=""selected""")
					__w.Write(">50</option>" & vbCrLf & "<option value=""100""")
					If ClientContactType_list.DisplayRecs = 100 Then __w.Write(" selected=""selected""")
					__w.Write(">100</option>" & vbCrLf & "</select></td></tr></table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
				End If
				__w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf & "</form>" & vbCrLf)
			End If
			__w.Write(vbCrLf & "<div class=""aspnetmaker"">" & vbCrLf)
			' The add link is shown only to users with add permission; AddUrl supplies its target.
			If Security.CanAdd Then
				__w.Write(vbCrLf & "<a class=""ewGridLink"" href=""")
				__w.Write(ClientContactType_list.AddUrl)
				__w.Write(""">")
				__w.Write(Language.Phrase("AddLink"))
				__w.Write("</a>&nbsp;&nbsp;" & vbCrLf)
			End If
			__w.Write(vbCrLf & "</div>" & vbCrLf & "</div>" & vbCrLf)
		End If
		' The grid form posts back to the page and carries the same hidden table name. It is
		' written in export mode too, so the grid always sits inside it.
		__w.Write(vbCrLf & "<form name=""fClientContactTypelist"" id=""fClientContactTypelist"" class=""ewForm"" method=""post"">" & vbCrLf & "<input type=""hidden"" name=""t"" id=""t"" value=""ClientContactType"" />" & vbCrLf & "<div id=""gmp_ClientContactType"" class=""ewGridMiddlePanel"">" & vbCrLf)
		' The table, header and rows are written only when there is at least one record. Otherwise
		' the middle panel stays empty, and the message comes from the upper panel.
		If ClientContactType_list.TotalRecs > 0 Then
			__w.Write(vbCrLf & "<table cellspacing=""0"" data-rowhighlightclass=""ewTableHighlightRow"" data-rowselectclass=""ewTableSelectRow"" data-roweditclass=""ewTableEditRow"" class=""ewTable ewTableSeparate"">" & vbCrLf)
			' TableCustomInnerHtml is written straight into the table before the header, with no
			' encoding here.
			__w.Write(ClientContactType.TableCustomInnerHtml)
			__w.Write(vbCrLf & "<thead><!-- Table header -->" & vbCrLf & vbTab & "<tr class=""ewTableHeader"">" & vbCrLf)
			' List options are rendered once before the header, so the option columns on the left
			' and right of the field columns have their header cells.
			ClientContactType_list.RenderListOptions()
			ClientContactType_list.ListOptions.Render("header", "left")
			If ClientContactType.TypeName.Visible Then
				' An empty SortUrl means the column cannot be sorted, and only its caption is
				' written. Otherwise the caption is wrapped in a div whose mousedown calls ew_Sort
				' with that URL.
				If ClientContactType.SortUrl(ClientContactType.TypeName) = "" Then
					__w.Write(vbCrLf & vbTab & vbTab & "<td>")
					__w.Write(ClientContactType.TypeName.FldCaption)
					__w.Write("</td>" & vbCrLf & vbTab)
				Else
					__w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
					__w.Write(ClientContactType.SortUrl(ClientContactType.TypeName))
					__w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
					__w.Write(ClientContactType.TypeName.FldCaption)
					__w.Write("</td><td style=""width: 10px;"">")
					' The arrow follows the field's current Sort value: "ASC" shows the up image,
					' "DESC" the down image, and any other value shows no image.
					If ClientContactType.TypeName.Sort = "ASC" Then
						__w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
					ElseIf ClientContactType.TypeName.Sort = "DESC" Then
						__w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
					End If
					__w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
				End If
			End If
			' The Sort and Show columns repeat the TypeName header pattern. Each is written only
			' when its field is visible.
			If ClientContactType.Sort.Visible Then
				If ClientContactType.SortUrl(ClientContactType.Sort) = "" Then
					__w.Write(vbCrLf & vbTab & vbTab & "<td>")
					__w.Write(ClientContactType.Sort.FldCaption)
					__w.Write("</td>" & vbCrLf & vbTab)
				Else
					__w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
					__w.Write(ClientContactType.SortUrl(ClientContactType.Sort))
					__w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
					__w.Write(ClientContactType.Sort.FldCaption)
					__w.Write("</td><td style=""width: 10px;"">")
					If ClientContactType.Sort.Sort = "ASC" Then
						__w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
					ElseIf ClientContactType.Sort.Sort = "DESC" Then
						__w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
					End If
					__w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
				End If
			End If
			If ClientContactType.Show.Visible Then
				If ClientContactType.SortUrl(ClientContactType.Show) = "" Then
					__w.Write(vbCrLf & vbTab & vbTab & "<td>")
					__w.Write(ClientContactType.Show.FldCaption)
					__w.Write("</td>" & vbCrLf & vbTab)
				Else
					__w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
					__w.Write(ClientContactType.SortUrl(ClientContactType.Show))
					__w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
					__w.Write(ClientContactType.Show.FldCaption)
					__w.Write("</td><td style=""width: 10px;"">")
					If ClientContactType.Show.Sort = "ASC" Then
						__w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
					ElseIf ClientContactType.Show.Sort = "DESC" Then
						__w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
					End If
					__w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
				End If
			End If
			ClientContactType_list.ListOptions.Render("header", "right")
			__w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf & "</thead>" & vbCrLf & "<tbody><!-- Table body -->" & vbCrLf)
			' StopRec is the number of the last record to write. When exporting all, it is
			' TotalRecs. Otherwise it is StartRec+DisplayRecs-1, capped at TotalRecs. For example,
			' with StartRec 21 and DisplayRecs 20, StopRec is 40 if there are 45 records, and 35
			' if there are only 35.
			If ClientContactType.ExportAll AndAlso AspNetMaker9_Travel_System_Centralized.ew_NotEmpty(ClientContactType.Export) Then
				ClientContactType_list.StopRec = ClientContactType_list.TotalRecs
			Else
				If ClientContactType_list.TotalRecs > ClientContactType_list.StartRec + ClientContactType_list.DisplayRecs - 1 Then
					ClientContactType_list.StopRec = ClientContactType_list.StartRec + ClientContactType_list.DisplayRecs - 1
				Else
					ClientContactType_list.StopRec = ClientContactType_list.TotalRecs
				End If
			End If
			Dim i As Integer
			' The reader only moves forward, so rows before StartRec are read and counted into
			' RecCnt. With StartRec 21, twenty rows are skipped and RecCnt rises by 20 before the
			' first row is shown.
			If ClientContactType_list.Recordset IsNot Nothing AndAlso ClientContactType_list.Recordset.HasRows Then
				For i = 1 To ClientContactType_list.StartRec - 1
					If ClientContactType_list.Recordset.Read() Then
						ClientContactType_list.RecCnt += 1
					End If
				Next
			ElseIf Not ClientContactType.AllowAddDeleteRow AndAlso ClientContactType_list.StopRec = 0 Then
				' With no readable rows, when AllowAddDeleteRow is false and StopRec is 0, StopRec
				' is taken from GridAddRowCount instead, so the loop below counts up to that
				' number.
				ClientContactType_list.StopRec = ClientContactType.GridAddRowCount
			End If
			' RowType 6 is set and attributes are reset before this one RenderRow call, which runs
			' ahead of the data rows. Each data row then sets RowType to 1 before its own
			' RenderRow.
			ClientContactType.RowType = 6
			ClientContactType.ResetAttrs()
			ClientContactType_list.RenderRow()
			' RowCnt starts at zero on every page. Row anchors are therefore numbered from 1 per
			' page, whatever StartRec is.
			ClientContactType_list.RowCnt = 0
			Dim isEof As Boolean = False
			' Each pass counts one record. Rows are read from the recordset only outside gridadd
			' mode, and only until Read first returns False. After that, isEof stays True and no
			' further Read is attempted, while RecCnt still counts up to StopRec.
			While ClientContactType_list.RecCnt < ClientContactType_list.StopRec
				If ClientContactType.CurrentAction <> "gridadd" AndAlso Not isEof Then
					isEof = Not ClientContactType_list.Recordset.Read()
				End If
				ClientContactType_list.RecCnt += 1
				' Only records at or after StartRec are rendered. Records counted before StartRec
				' were already skipped by the loop above.
				If ClientContactType_list.RecCnt >= ClientContactType_list.StartRec Then
					ClientContactType_list.RowCnt += 1
					' KeyCount is taken from RowIndex, converted to an integer, before the row's
					' values are loaded.
					ClientContactType_list.KeyCount = AspNetMaker9_Travel_System_Centralized.ew_ConvertToInt(ClientContactType_list.RowIndex)
					ClientContactType.ResetAttrs()
					ClientContactType.CssClass = ""
					If ClientContactType.CurrentAction = "gridadd" Then
					Else
						' In gridadd mode no values are loaded, so the row is rendered from
						' whatever field state ResetAttrs leaves. Otherwise the current reader row
						' is copied into the fields.
						ClientContactType_list.LoadRowValues(ClientContactType_list.Recordset)
					End If
					ClientContactType.RowType = 1
					' The row gets mouseover, mouseout and click handlers; the header row is given
					' no such handlers.
					AspNetMaker9_Travel_System_Centralized.ew_SetAttr(ClientContactType.RowAttrs, New String(,) {{"onmouseover", "ew_MouseOver(event, this);"}, {"onmouseout", "ew_MouseOut(event, this);"}, {"onclick", "ew_Click(event, this);"}})
					' RenderRow must run after the row values are loaded and RowType is set,
					' because the cell attributes and view values written below come from it.
					' RenderListOptions follows it so the option cells match this row.
					ClientContactType_list.RenderRow()
					ClientContactType_list.RenderListOptions()
					__w.Write(vbCrLf & vbTab & "<tr")
					__w.Write(ClientContactType.RowAttributes)
					__w.Write(">" & vbCrLf)
					ClientContactType_list.ListOptions.Render("body", "left")
					If ClientContactType.TypeName.Visible Then
						__w.Write(vbCrLf & vbTab & vbTab & "<td")
						__w.Write(ClientContactType.TypeName.CellAttributes)
						__w.Write(">" & vbCrLf & "<div")
						__w.Write(ClientContactType.TypeName.ViewAttributes)
						__w.Write(">")
						__w.Write(ClientContactType.TypeName.ListViewValue)
						__w.Write("</div>" & vbCrLf & "<a name=""")
						' The anchor's name and id are PageObjName followed by "_row_" and RowCnt.
						' The third row on a page gets a suffix of _row_3, which gives each row on
						' the page its own link target.
						__w.Write(ClientContactType_list.PageObjName & "_row_" & ClientContactType_list.RowCnt)
						__w.Write(""" id=""")
						__w.Write(ClientContactType_list.PageObjName & "_row_" & ClientContactType_list.RowCnt)
						__w.Write("""></a></td>" & vbCrLf & vbTab)
					End If
					If ClientContactType.Sort.Visible Then
						__w.Write(vbCrLf & vbTab & vbTab & "<td")
						__w.Write(ClientContactType.Sort.CellAttributes)
						__w.Write(">" & vbCrLf & "<div")
						__w.Write(ClientContactType.Sort.ViewAttributes)
						__w.Write(">")
						__w.Write(ClientContactType.Sort.ListViewValue)
						__w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
					End If
					If ClientContactType.Show.Visible Then
						__w.Write(vbCrLf & vbTab & vbTab & "<td")
						__w.Write(ClientContactType.Show.CellAttributes)
						__w.Write(">" & vbCrLf)
						' The checkbox is checked only when the current value, as a string, is
						' exactly "1". It is always disabled, and clicking it resets the form, so
						' the list never changes the value.
						If Convert.ToString(ClientContactType.Show.CurrentValue) = "1" Then
							__w.Write(vbCrLf & "<input type=""checkbox"" value=""")
							__w.Write(ClientContactType.Show.ListViewValue)
							__w.Write(""" checked onclick=""this.form.reset();"" disabled=""disabled"" />" & vbCrLf)
						Else
							__w.Write(vbCrLf & "<input type=""checkbox"" value=""")
							__w.Write(ClientContactType.Show.ListViewValue)
							__w.Write(""" onclick=""this.form.reset();"" disabled=""disabled"" />" & vbCrLf)
						End If
						__w.Write(vbCrLf & "</td>" & vbCrLf & vbTab)
					End If
					ClientContactType_list.ListOptions.Render("body", "right")
					__w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf)
				End If
			End While
			__w.Write(vbCrLf & "</tbody>" & vbCrLf & "</table>" & vbCrLf)
		End If
		__w.Write(vbCrLf & "</div>" & vbCrLf & "</form>" & vbCrLf)
		' The recordset is closed and disposed as soon as the grid is written. The lower panel
		' below uses only the pager and counts, never the reader.
		If ClientContactType_list.Recordset IsNot Nothing Then
			ClientContactType_list.Recordset.Close()
			ClientContactType_list.Recordset.Dispose()
		End If
		' The lower panel needs at least one record and an empty Export. It repeats the upper
		' panel's markup, reusing the Pager object that the upper panel already created.
		If ClientContactType_list.TotalRecs > 0 Then
			If AspNetMaker9_Travel_System_Centralized.ew_Empty(ClientContactType.Export) Then
				__w.Write(vbCrLf & "<div class=""ewGridLowerPanel"">" & vbCrLf)
				If ClientContactType.CurrentAction <> "gridadd" AndAlso ClientContactType.CurrentAction <> "gridedit" Then
					__w.Write(vbCrLf & "<form name=""ewpagerform"" id=""ewpagerform"" class=""ewForm"">" & vbCrLf & "<table border=""0"" cellspacing=""0"" cellpadding=""0"" class=""ewPager"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td>" & vbCrLf)
					' When the upper panel created the pager, this check finds it present and
					' keeps it, so both panels show the same state.
					If ClientContactType_list.Pager Is Nothing Then ClientContactType_list.Pager = New AspNetMaker9_Travel_System_Centralized.cPrevNextPager(ClientContactType_list.StartRec, ClientContactType_list.DisplayRecs, ClientContactType_list.TotalRecs)
					If ClientContactType_list.Pager.RecordCount > 0 Then
						__w.Write(vbCrLf & vbTab & "<table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td><span class=""aspnetmaker"">")
						__w.Write(Language.Phrase("Page"))
						__w.Write("&nbsp;</span></td>" & vbCrLf & "<!--first page button-->" & vbCrLf & vbTab)
						If ClientContactType_list.Pager.FirstButton.Enabled Then
							__w.Write(vbCrLf & vbTab & "<td><a href=""")
							__w.Write(ClientContactType_list.PageUrl)
							__w.Write("start=")
							__w.Write(ClientContactType_list.Pager.FirstButton.Start)
							__w.Write("""><img src=""aspximages/first.gif"" alt=""")
							__w.Write(Language.Phrase("PagerFirst"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
						Else
							__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/firstdisab.gif"" alt=""")
							__w.Write(Language.Phrase("PagerFirst"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
						End If
						__w.Write(vbCrLf & "<!--previous page button-->" & vbCrLf & vbTab)
						If ClientContactType_list.Pager.PrevButton.Enabled Then
							__w.Write(vbCrLf & vbTab & "<td><a href=""")
							__w.Write(ClientContactType_list.PageUrl)
							__w.Write("start=")
							__w.Write(ClientContactType_list.Pager.PrevButton.Start)
							__w.Write("""><img src=""aspximages/prev.gif"" alt=""")
							__w.Write(Language.Phrase("PagerPrevious"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
						Else
							__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/prevdisab.gif"" alt=""")
							__w.Write(Language.Phrase("PagerPrevious"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
						End If
						__w.Write(vbCrLf & "<!--current page number-->" & vbCrLf & vbTab & "<td><input type=""text"" name=""")
						__w.Write("pageno")
						__w.Write(""" id=""")
						__w.Write("pageno")
						__w.Write(""" value=""")
						__w.Write(ClientContactType_list.Pager.CurrentPage)
						__w.Write(""" size=""4"" /></td>" & vbCrLf & "<!--next page button-->" & vbCrLf & vbTab)
						If ClientContactType_list.Pager.NextButton.Enabled Then
							__w.Write(vbCrLf & vbTab & "<td><a href=""")
							__w.Write(ClientContactType_list.PageUrl)
							__w.Write("start=")
							__w.Write(ClientContactType_list.Pager.NextButton.Start)
							__w.Write("""><img src=""aspximages/next.gif"" alt=""")
							__w.Write(Language.Phrase("PagerNext"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
						Else
							__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/nextdisab.gif"" alt=""")
							__w.Write(Language.Phrase("PagerNext"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
						End If
						__w.Write(vbCrLf & "<!--last page button-->" & vbCrLf & vbTab)
						If ClientContactType_list.Pager.LastButton.Enabled Then
							__w.Write(vbCrLf & vbTab & "<td><a href=""")
							__w.Write(ClientContactType_list.PageUrl)
							__w.Write("start=")
							__w.Write(ClientContactType_list.Pager.LastButton.Start)
							__w.Write("""><img src=""aspximages/last.gif"" alt=""")
							__w.Write(Language.Phrase("PagerLast"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbTab & vbCrLf & vbTab)
						Else
							__w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/lastdisab.gif"" alt=""")
							__w.Write(Language.Phrase("PagerLast"))
							__w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
						End If
						__w.Write(vbCrLf & vbTab & "<td><span class=""aspnetmaker"">&nbsp;")
						__w.Write(Language.Phrase("Of"))
						__w.Write("&nbsp;")
						__w.Write(ClientContactType_list.Pager.PageCount)
						__w.Write("</span></td>" & vbCrLf & vbTab & "</tr></table>" & vbCrLf & vbTab & "</td>" & vbTab & vbCrLf & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & "<td>" & vbCrLf & vbTab & "<span class=""aspnetmaker"">")
						__w.Write(Language.Phrase("Record"))
						__w.Write("&nbsp;")
						__w.Write(ClientContactType_list.Pager.FromIndex)
						__w.Write("&nbsp;")
						__w.Write(Language.Phrase("To"))
						__w.Write("&nbsp;")
						__w.Write(ClientContactType_list.Pager.ToIndex)
						__w.Write("&nbsp;")
						__w.Write(Language.Phrase("Of"))
						__w.Write("&nbsp;")
						__w.Write(ClientContactType_list.Pager.RecordCount)
						__w.Write("</span>" & vbCrLf)
					Else
						If Security.CanList Then
							If ClientContactType_list.SearchWhere = "0=101" Then
								__w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
								__w.Write(Language.Phrase("EnterSearchCriteria"))
								__w.Write("</span>" & vbCrLf & vbTab)
							Else
								__w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
								__w.Write(Language.Phrase("NoRecord"))
								__w.Write("</span>" & vbCrLf & vbTab)
							End If
						Else
							__w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
							__w.Write(Language.Phrase("NoPermission"))
							__w.Write("</span>" & vbCrLf & vbTab)
						End If
					End If
					__w.Write(vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
					' This check always passes, because the enclosing block already requires
					' TotalRecs greater than 0.
					If ClientContactType_list.TotalRecs > 0 Then
						__w.Write(vbCrLf & vbTab & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td><table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td>")
						__w.Write(Language.Phrase("RecordsPerPage"))
						__w.Write("&nbsp;</td><td>" & vbCrLf & "<input type=""hidden"" id=""t"" name=""t"" value=""ClientContactType"" />" & vbCrLf & "<select name=""")
						__w.Write("RecPerPage")
						__w.Write(""" id=""")
						__w.Write("RecPerPage")
						__w.Write(""" onchange=""this.form.submit();"" class=""aspnetmaker"">" & vbCrLf & "<option value=""20""")
						If ClientContactType_list.DisplayRecs = 20 Then __w.Write(" selected=""selected""")
						__w.Write(">20</option>" & vbCrLf & "<option value=""50""")
						If ClientContactType_list.DisplayRecs = 50 Then __w.Write(" selected=""selected""")
						__w.Write(">50</option>" & vbCrLf & "<option value=""100""")
						If ClientContactType_list.DisplayRecs = 100 Then __w.Write(" selected=""selected""")
						__w.Write(">100</option>" & vbCrLf & "</select></td></tr></table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
					End If
					__w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf & "</form>" & vbCrLf)
				End If
				__w.Write(vbCrLf & "<div class=""aspnetmaker"">" & vbCrLf)
				If Security.CanAdd Then
					__w.Write(vbCrLf & "<a class=""ewGridLink"" href=""")
					__w.Write(ClientContactType_list.AddUrl)
					__w.Write(""">")
					__w.Write(Language.Phrase("AddLink"))
					__w.Write("</a>&nbsp;&nbsp;" & vbCrLf)
				End If
				__w.Write(vbCrLf & "</div>" & vbCrLf & "</div>" & vbCrLf)
			End If
		End If
		__w.Write(vbCrLf & "</td></tr></table>" & vbCrLf)
		If ClientContactType.Export = "" AndAlso ClientContactType.CurrentAction = "" Then
		End If
		' The footer is shown in every mode, including export. The startup script block after it
		' is written only when Export is empty.
		ClientContactType_list.ShowPageFooter()
		If AspNetMaker9_Travel_System_Centralized.ew_Empty(ClientContactType.Export) Then __w.Write(vbCrLf & "<script language=""JavaScript"" type=""text/javascript"">" & vbCrLf & "<!--" & vbCrLf & "// Write your table-specific startup script here" & vbCrLf & "// document.write(""page loaded"");" & vbCrLf & "//-->" & vbCrLf & "</script>" & vbCrLf)
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Private Sub __BuildControlTree(ByVal __ctrl As ClientContactTypelist)
		__ctrl.CodePage = 65001
		__ctrl.MasterPageFile = "masterpage.master"
		Me.InitializeCulture()
		' Content for the master page is supplied through this template, not as child controls.
		' Through __BuildControlContent, it leads to __RenderContent.
		Me.AddContentTemplate("Content", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent)))
		' The trailing line break is added as a parsed child of the page.
		CType(__ctrl, IParserAccessor).AddParsedSubObject(New LiteralControl(vbCrLf))
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub FrameworkInitialize()
		MyBase.FrameworkInitialize()
		Me.SetStringResourcePointer(__stringResource, 0)
		Me.__BuildControlTree(Me)
		Me.AddWrappedFileDependencies(__fileDependencies)
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Overrides Function GetTypeHashCode() As Integer
		' Returns a fixed value for this page type. It does not depend on any instance state.
		Return 1773245043
	End Function

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
		' Request handling is passed unchanged to the base page.
		MyBase.ProcessRequest(context)
	End Sub

End Class
End Namespace
