// The Infectious Diseases page's own script. Dates are written as the server parses them: dd/MM/yyyy hh:mm:ss tt.
var dateFormat = 'd/m/Y h:i:s A';

// type: 'Warning', 'Error' or 'Info'
function ShowError(type, message) {
    $('#divErrorMessage').attr('class', 'msg' + type).text(type + ': ' + message).show();
}

// A ticked disease's row stands out and shows its start date and remarks; an end date shows where there is one.
function highLightCheckedItems() {
    $('input[id*=chkDesc]').each(function () {
        var row = $(this).closest('tr');
        row.toggleClass('checkedRow', this.checked);
        if (this.checked) {
            row.find('input[id*=txtFromDate], input[id*=txtRemarks]').show();
        }
        row.find('input[id*=txtTodate]').filter(function () { return this.value !== ''; }).show();
    });
}

// Called by ASP.NET AJAX after the load and after every UpdatePanel postback, which replaces the list.
function pageLoad() {
    $('.clsDate').datetimepicker({ format: dateFormat });
}

$(document).on('change', '.rdoDiscType', function () {
    $('#btnFilterSearch').click();
});

$(document).on('change', 'input[id*=chkDesc]', function () {
    var row = $(this).closest('tr');
    var saved = row.find('input[id*=hdnsaved]').val() === '1';
    var fromDate = row.find('input[id*=txtFromDate]');
    var toDate = row.find('input[id*=txtTodate]');
    var remarks = row.find('input[id*=txtRemarks]');
    if (this.checked) {
        if (fromDate.val() === '') {
            fromDate.val(serverTime);
        }
        fromDate.show();
        remarks.show();
        toDate.val('').hide();
    } else if (saved) {
        toDate.val(serverTime).show();
    } else {
        fromDate.val('').hide();
        remarks.val('').hide();
    }
    row.toggleClass('checkedRow', this.checked);
});
