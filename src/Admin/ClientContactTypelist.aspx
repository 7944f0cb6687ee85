<script type="text/javascript">
<!--
// The client page object of this list page; the page writes its settings below.
var ClientContactType_list = new ew_Page("ClientContactType_list");
ClientContactType_list.PageID = "list";
ClientContactType_list.FormID = "fClientContactTypelist";
                                                                                                                                                                                                                                                                                                      
//-->
</script>
                                                                                                                                                                                                                                                                                                                                                                                                                                  
