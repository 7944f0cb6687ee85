' The master page of the admin pages: its markup (masterpage.master) shows the menu and the
' page's Content.
Public Class masterpage
	Inherits System.Web.UI.MasterPage
End Class
