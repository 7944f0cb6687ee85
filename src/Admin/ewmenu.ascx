<%@ Control Inherits="ewmenu" %>
<ul class="ewMenu">
<li><a href="ClientContactTypelist.aspx">Client Contact Type</a></li>
</ul>
