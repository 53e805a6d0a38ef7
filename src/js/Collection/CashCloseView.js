// Client script of Collection/CashCloseView.aspx: the messages that the code-behind sends, the count boxes'
// key filter, the date boxes and Print.

function ShowError(title, message) {
    alert(title + ': ' + message);
}

function ShowSuccess() {
    alert('Saved successfully');
}

// The count boxes' onkeypress: digits and control keys pass, any other character is refused.
function NumbersOnly(e) {
    var code = e.which || e.keyCode;
    return code < 32 || (code >= 48 && code <= 57);
}

// Stand-in for the larger program's calendar widget: the date is typed into the box as dd/MM/yyyy.
function NewCal(id, format) {
    var box = document.getElementById(id);
    box.focus();
    box.select();
}

// Stand-in: the calendar widget re-attaches itself after each postback; the typed date needs nothing.
function Datepicker() {
}

// Print has no server handler: it prints the close as it stands on the screen, without posting back.
// The listener sits on the document so that it still works after the update panels replace the button.
document.addEventListener('click', function (e) {
    if (e.target && e.target.id === 'btnPrint') {
        e.preventDefault();
        window.print();
    }
}, true);

// Mono's ScriptManager also names an update panel that sits inside a refreshed one among the panels to refresh,
// though the outer panel's content brings it; when the inner panel was hidden before (UpdatePanel1 until View or
// Edit), the client stopped with "Could not find UpdatePanel". Leave the nested ones to their outer panel.
window.addEventListener('load', function () {
    var manager = Sys.WebForms.PageRequestManager.getInstance(), split = manager._splitNodeIntoArray;
    manager._splitNodeIntoArray = function (node) {
        var ids = split.call(this, node), nested = this._childUpdatePanelIDs || [];
        return node.type !== 'panelsToRefreshIDs' ? ids : ids.filter(function (id) { return nested.indexOf(id) < 0; });
    };
});
