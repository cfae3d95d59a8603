/* billing.js - the functions the billing page's server code calls (RunScript and control attributes). Plain ES5, jQuery + jQuery UI. */

// Clicks a server button (an input type=button whose onclick posts back), when it is on the page.
function clickButton(id) {
    var b = document.getElementById(id);
    if (b) { b.click(); }
}

// Returns the element #id, creating an empty hidden div with that ID when the page has none.
function ensureDiv(id) {
    var $d = $('#' + id);
    if (!$d.length) { $d = $('<div/>').attr('id', id).hide().appendTo(document.forms[0] || document.body); }
    return $d;
}

// Opens #id as a modal jQuery UI dialog kept inside the form (so its fields post back); on close it goes back in place and onClose runs.
function openDialog(id, title, buttons, onClose) {
    var $d = ensureDiv(id);
    if (!$.fn.dialog) { $d.show(); return $d; }
    if ($d.dialog('instance')) { if (!$d.dialog('isOpen')) { $d.dialog('open'); } return $d; }
    $d.dialog({
        modal: true,
        width: 'auto',
        title: title || '',
        appendTo: $d.closest('form').length ? $d.closest('form') : 'body',
        buttons: buttons || [],
        close: function () { $d.dialog('destroy'); if (onClose) { onClose(); } }
    });
    return $d;
}

// A dialog button that just closes its dialog.
function closeButton(text) {
    return { text: text, click: function () { $(this).dialog('close'); } };
}

// Disables text boxes, lists and text areas; checkboxes and radios are locked against clicks instead, so their state still posts back.
function lockInputs($els) {
    $els.filter(':checkbox, :radio').addClass('lockedInput');
    $els.not(':checkbox, :radio').prop('disabled', true);
}

// ShowError(title, message) or ShowError(message): shows the message (HTML) in a dialog made on the fly, or in an alert without jQuery UI.
function ShowError(title, msg) {
    if (arguments.length < 2) { msg = title; title = 'Message'; }
    msg = (msg === undefined || msg === null) ? '' : String(msg);
    if (!$.fn.dialog) {
        alert($('<div/>').html(msg.replace(/<br\s*\/?>/gi, '\n')).text());
        return;
    }
    var $d = $('<div/>').html(msg).appendTo(document.body);
    $d.dialog({
        modal: true,
        title: title,
        buttons: [closeButton('OK')],
        close: function () { $d.dialog('destroy').remove(); }
    });
}

// After a notice: 'L' loads the pending procedures, 'D' asks the server for the detail view, 'N' goes to the procedure entry box.
function continueAfterNotice(mode) {
    if (mode === 'L') { LoadProcedure(); }
    else if (mode === 'D') { clickButton('btDetailView'); }
    else { FocusChange($('#RptProcedReq_TxtProcedurelist')); }
}

// Shows the patient's due (text the server put in #divconfirmation), then continues as mode says.
function PatientDue(mode) {
    openDialog('divconfirmation', 'Patient due', [closeButton('OK')], function () { continueAfterNotice(mode); });
}

// Shows the admission notice (text the server put in #divAdmn), then continues as mode says.
function AdmittedPatient(mode) {
    openDialog('divAdmn', 'Warning', [closeButton('OK')], function () { continueAfterNotice(mode); });
}

// Asks whether to bill against the previous day's visit (text in #divConfVisit); No clears the doctor and visit so another is chosen.
function ShowVisitConfirmation(visitDate) {
    openDialog('divConfVisit', 'Visit ' + (visitDate || ''), [
        closeButton('Yes'),
        { text: 'No', click: function () { $('#txtDoctor, #hidDocCode, #hdvisitslno').val(''); $(this).dialog('close'); } }
    ]);
}

// Opens the pending procedure requests (#Divproced, holding grdproced and btSelect).
function LoadProcedure() {
    openDialog('Divproced', 'Pending procedures', [closeButton('Close')]);
}

// Opens the patient's employee details (#divEmpDepMain, filled by the server).
function ShowPatientEmpDetail() {
    openDialog('divEmpDepMain', 'Employee details', [closeButton('OK')]);
}

// Opens the package doctor settings (#divPkDoctor, holding rptPackageDoctor).
function DoctorSetting() {
    openDialog('divPkDoctor', 'Package doctors', [closeButton('Close')]);
}

// Opens the patient's insurance list (#divInsuranceOpen, holding rptinsurancelist).
function Insurance() {
    openDialog('divInsuranceOpen', 'Insurance', [closeButton('Close')]);
}

// A staff patient (chkStaff ticked, hidStaff set) bills to the staff credit customer when one is set up (hidStaffCust, hidStaffCucode).
function StaffCreditSetting() {
    if ($('#chkStaff').prop('checked') && $('#hidStaff').val() && $('#hidStaffCucode').val()) {
        $('#txtCustomer').val($('#hidStaffCust').val());
        $('#hidCustCode').val($('#hidStaffCucode').val());
    }
}

// Marks the referring doctor and hospital boxes Mandatory when the parameters say so (hdnManRefDoCode, hdnManRefHosCode = 'Y').
function ShowMandatory() {
    $('#txtRefDoctor').toggleClass('Mandatory', $('#hdnManRefDoCode').val() === 'Y');
    $('#txtRefHospital').toggleClass('Mandatory', $('#hdnManRefHosCode').val() === 'Y');
}

// Attaches the jQuery UI datepicker (dd/mm/yyyy) to the page's date text boxes.
function SetDateTimePicker() {
    if (!$.fn.datepicker) { return; }
    $('input:text.datepicker, input:text[id$="Date"], input:text[id$="date"]').not('.hasDatepicker')
        .datepicker({ dateFormat: 'dd/mm/yy', changeMonth: true, changeYear: true });
}

// Formats the amount boxes (input.txtDecimal) to the page's decimal places (hidDecimal, default 2).
function FormatNumbers() {
    var dec = parseInt($('#hidDecimal').val(), 10);
    if (isNaN(dec) || dec < 0) { dec = 2; }
    $('input.txtDecimal').each(function () {
        var v = $.trim(this.value).replace(/,/g, '');
        if (v !== '' && !isNaN(v)) { this.value = parseFloat(v).toFixed(dec); }
    });
}

// Focuses the given control (element, jQuery object or ID) and selects its text.
function FocusChange(ctrl) {
    var $c = (typeof ctrl === 'string') ? $('#' + ctrl) : $(ctrl);
    var el = $c.filter(':visible:enabled').get(0) || $c.get(0);
    if (!el) { return; }
    try { el.focus(); if (el.select && $(el).is(':text')) { el.select(); } } catch (e) { }
}

// Disables the page's entry fields (text boxes, lists, text areas, checkboxes); buttons are left to the server.
function disablecontrols() {
    lockInputs($('form').find('input:text, input:checkbox, input:radio, select, textarea'));
}

// While a bill is being edited, the patient number, bill type and patient search cannot change.
function DisablecontrolsWhileEditting() {
    lockInputs($('#txtPatientID, #ddlBill, #btnSearchPatient'));
}

// The bill lines' insured checkboxes cannot be changed by the user (their state still posts back).
function DisableInsuredCheckedStatus() {
    lockInputs($('input[id*="chkInsured"]'));
}

// Keypress filter: digits only.
function NumbersOnly(e) {
    var c = (e.which === undefined || e.which === null) ? e.keyCode : e.which;
    return c < 32 || (c >= 48 && c <= 57);
}

// Keypress filter: digits and one decimal point.
function decimalnumbersOnly(el, e) {
    var c = (e.which === undefined || e.which === null) ? e.keyCode : e.which;
    if (c === 46) { return String(el.value).indexOf('.') < 0; }
    return NumbersOnly(e);
}

// Keypress filter: letters and spaces.
function ValidAlphabet(e) {
    var c = (e.which === undefined || e.which === null) ? e.keyCode : e.which;
    return c <= 32 || (c >= 65 && c <= 90) || (c >= 97 && c <= 122);
}

// The message boxes the server fills with .text() before opening them exist from the start.
(function () {
    function make() {
        $.each(['divconfirmation', 'divAdmn', 'divConfVisit'], function (i, id) {
            if (!document.getElementById(id)) { $('<div/>').attr('id', id).hide().appendTo(document.body); }
        });
    }
    if (document.body) { make(); } else { $(make); }
}());

// Locked checkboxes ignore clicks; a new patient number asks the server for the patient (hidden btSearch); Enter there only commits the number.
$(document)
    .on('click', 'input.lockedInput', function () { return false; })
    .on('change', '#txtPatientID', function () { clickButton('btSearch'); })
    .on('keydown', '#txtPatientID', function (e) { if (e.which === 13) { e.preventDefault(); this.blur(); } });
