' The menu of the admin pages: its items are in ewmenu.ascx.
Public Class ewmenu
	Inherits UserControl
End Class
