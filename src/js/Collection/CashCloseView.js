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
