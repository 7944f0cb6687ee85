// Client side of the admin pages
function ew_Page(name) {
	this.Name = name;
}

// Goes to the sort link of a column header
function ew_Sort(e, url, type) {
	window.location = url;
}

// The row class named by the data-row*class attribute of the row's table
function ew_RowClass(row, name) {
	return row.closest("table").getAttribute(name);
}

function ew_MouseOver(e, row) {
	row.classList.add(ew_RowClass(row, "data-rowhighlightclass"));
}

function ew_MouseOut(e, row) {
	row.classList.remove(ew_RowClass(row, "data-rowhighlightclass"));
}

function ew_Click(e, row) {
	row.classList.toggle(ew_RowClass(row, "data-rowselectclass"));
}
