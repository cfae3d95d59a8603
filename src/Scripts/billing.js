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
    $d.toggleClass('panelDialog', $d.closest('[id^="UpdatePanel"]').length > 0).dialog({
        modal: true,
        width: 'auto',
        title: title || '',
        appendTo: $d.closest('form').length ? $d.closest('form') : 'body',
        buttons: buttons || [],
        close: function () { $d.dialog('destroy'); if (onClose) { onClose(); } }
    });
    return $d;
}
// Before a partial update rewrites the panels, a dialog opened on a div of a panel goes back into it, so no second copy of its fields stays.
$(function () {
    if (window.Sys && Sys.WebForms) { Sys.WebForms.PageRequestManager.getInstance().add_pageLoading(function () { $('.panelDialog:ui-dialog').dialog('destroy'); }); }
});

// A dialog button that just closes its dialog.
function closeButton(text) {
    return { text: text, click: function () { $(this).dialog('close'); } };
}

// Disables text boxes, lists and text areas; checkboxes and radios are locked against clicks instead, so their state still posts back.
function lockInputs($els) {
    $els.filter(':checkbox, :radio').addClass('lockedInput');
    $els.not(':checkbox, :radio').prop('disabled', true);
}

// ShowError(title, message) or ShowError(message): shows the message (HTML) in a dialog made on the fly, once while it is open, or in an alert without jQuery UI.
function ShowError(title, msg) {
    if (arguments.length < 2) { msg = title; title = 'Message'; }
    msg = (msg === undefined || msg === null) ? '' : String(msg);
    if (!$.fn.dialog) {
        alert($('<div/>').html(msg.replace(/<br\s*\/?>/gi, '\n')).text());
        return;
    }
    var $d = $('<div/>').html(msg);
    if ($('.ui-dialog-content:visible').filter(function () { return $(this).html() === $d.html(); }).length) { return; }
    $d.appendTo(document.body).dialog({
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

// Opens the pending procedure requests (#Divproced, holding grdproced and btSelect): Select bills the ticked
// requests (btSelect); its Detail View button (btnDetailView) lists their items (btDetailView).
function LoadProcedure() {
    openDialog('Divproced', 'Pending procedures', [{ text: 'Select', click: function () { clickButton('btSelect'); } }, closeButton('Close')]);
}
$(document).on('click', '#btnDetailView', function () { clickButton('btDetailView'); });
function noAnswer() { ShowError('Warning', 'The server did not answer'); }
// The package, doctor, customer and hospital boxes have no pickers here and take a code: a package code typed in
// txtPackage is the package Load Package loads (hidPackage); a doctor code typed in txtDoctor is the bill's doctor
// (hidDocCode), whose visit btGenerateVisit checks; one typed in txtRefDoctor is the referral doctor (hidRefDoctor),
// a hospital code in txtRefHospital the referral hospital (hidRefHospital). A code typed in txtCustomer is the
// customer, or on a Complimentary bill the complimentary type (hidCustCode); a Credit bill's customer brings its
// scheme into the scheme box, checked by btnScheme, and its referral hospital (GetCustomerInsurance).
$(document)
    .on('change', '#txtPackage', function () { $('#hidPackage').val($.trim(this.value)); })
    .on('change', '#txtRefDoctor', function () { $('#hidRefDoctor').val($.trim(this.value)); })
    .on('change', '#txtRefHospital', function () { $('#hidRefHospital').val($.trim(this.value)); })
    .on('change', '#txtCustomer', function () {
        var code = $.trim(this.value);
        $('#hidCustCode').val(code);
        if ($('#ddlBill').val() !== 'R' || !code) { return; }
        PageMethods.GetCustomerInsurance({ custcode: code }, function (r) {
            if (r.RefHospCode) { $('#hidRefHospital').val(r.RefHospCode); $('#txtRefHospital').val(r.RefHospital); }
            $('#txtScheme').val(r.sccode);
            clickButton('btnScheme');
        }, noAnswer);
    })
    .on('change', '#txtDoctor', function () { $('#hidDocCode').val($.trim(this.value)); clickButton('btGenerateVisit'); });

// Opens the patient's employee details (#divEmpDepMain, filled by the server).
function ShowPatientEmpDetail() {
    openDialog('divEmpDepMain', 'Employee details', [closeButton('OK')]);
}

// Opens the package doctor settings (#divPkDoctor, holding rptPackageDoctor). Its Apply (applyBTN) gives each bill
// line that is not removed, in order as the rows list them, the doctor chosen in its row (hfProcDoCode), and closes it.
function DoctorSetting() {
    openDialog('divPkDoctor', 'Package doctors', [closeButton('Close')]);
}
$(document).on('click', '#applyBTN', function () {
    var $lines = $('tr[data-slno]').filter(function () { return $(this).find('input[id*="_hidRemovd"]').val() !== '1'; });
    $('#divPkDoctor select[id*="_cmbDoctor"]').each(function (i) { $lines.eq(i).find('input[id*="_hfProcDoCode"]').val(this.value); });
    $('#divPkDoctor').dialog('close');
    return false;
});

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

// Disables the page's entry fields (text boxes, lists, text areas, checkboxes) outside the bill lines (#tbl1item, which the server locks itself); buttons are left to the server.
function disablecontrols() {
    lockInputs($('form').find('input:text, input:checkbox, input:radio, select, textarea').not('#tbl1item *'));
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

// Locked checkboxes ignore clicks; Enter in a text box only commits its value (the patient number's change clicks btSearch) and submits nothing.
$(document)
    .on('click', 'input.lockedInput', function () { return false; })
    .on('keydown', 'input:text', function (e) { if (e.which === 13) { e.preventDefault(); this.blur(); } })
    .on('click', '#btSave', function () { clickButton('btValidate'); return false; })
    .on('click', '#btCancel', function () {
        openDialog('DivCancel', 'Cancel bill', [{ text: 'Cancel Bill', click: function () { $(this).dialog('close'); clickButton('btDeleteBill'); } }, closeButton('Close')]);
        return false;
    });

// Asks whether to save a bill the server warned about (msg, HTML); Yes goes on through btnContinueSave.
function ConfirmSave(msg) {
    var $d = $('<div/>').html(msg).appendTo(document.body);
    if (!$.fn.dialog) { if (confirm($d.text())) { clickButton('btnContinueSave'); } $d.remove(); return; }
    $d.dialog({ modal: true, title: 'Warning', close: function () { $d.dialog('destroy').remove(); },
        buttons: [{ text: 'Yes', click: function () { $(this).dialog('close'); clickButton('btnContinueSave'); } }, closeButton('No')] });
}

// Asks for the remarks of the bill being held (kept in #txtRemarks), then holds it through btnHoldSave.
function HoldBill() {
    var r = prompt('Remarks for the held bill', $('#txtRemarks').val() || '');
    if (r !== null) { $('#txtRemarks').val(r); clickButton('btnHoldSave'); }
}

// Lists the patient's held bills (rows of HOLD_SLNO, HDD_DATE, HDN_NETAMT, HDC_REMARKS, USC_NAME); choosing one loads it back through btnHoldDetails,
// and its Delete deletes it (DeleteHoldDetails).
function ShowHeldBills(rows) {
    var $t = $('<table/>').append('<tr><th>Date</th><th>Amount</th><th>Remarks</th><th>User</th><th></th></tr>');
    $.each(rows, function (i, r) {
        var $del = $('<input type="button" value="Delete"/>').on('click', function (e) {
            e.stopPropagation();
            PageMethods.DeleteHoldDetails(String(r.HOLD_SLNO), $('#txtPatientID').val(), function (d) {
                if (d && d.success === 'True') { $del.closest('tr').remove(); } else { ShowError('Warning', 'The held bill could not be deleted'); }
            }, noAnswer);
        });
        $('<tr style="cursor: pointer"/>').append($('<td/>').text(r.HDD_DATE), $('<td/>').text(r.HDN_NETAMT), $('<td/>').text(r.HDC_REMARKS), $('<td/>').text(r.USC_NAME), $('<td/>').append($del))
            .on('click', function () { $('#divHeldBills').dialog('close'); $('#hdnHoldSlno').val(r.HOLD_SLNO); clickButton('btnHoldDetails'); $('#hdnHoldSlno').val(''); })
            .appendTo($t);
    });
    ensureDiv('divHeldBills').empty().append(rows.length ? $t : $('<p/>').text('No held bills'));
    openDialog('divHeldBills', 'Held bills', [closeButton('Close')]);
}

// A bill line (row with data-slno) asks the server through hfindex, its number: new units split a lab or radiology
// line or price it again (btSplitQty), a new rate or discount prices it again (btAmount), the insured box checks its
// insurance again (btCheckInsurance), a tax code typed in its tax box gives it and its procedure's lines that tax
// (btGetTax) and the delete image removes it (btDeleteBillDetl).
function lineButton(el, id) {
    $('#hfindex').val($(el).closest('tr[data-slno]').attr('data-slno'));
    clickButton(id);
    return false;
}
$(document)
    .on('change', 'tr[data-slno] input[id*="_lblunits_"]', function () { lineButton(this, 'btSplitQty'); })
    .on('change', 'tr[data-slno] input[id*="_lblRate_"], tr[data-slno] input[id*="_lblDiscPercentage_"], tr[data-slno] input[id*="_lbldiscamt_"]', function () { lineButton(this, 'btAmount'); })
    .on('change', 'tr[data-slno] input[id*="_chkInsured_"]', function () { lineButton(this, 'btCheckInsurance'); })
    .on('change', 'tr[data-slno] input[id*="_lblTax_"]', function () { lineButton(this, 'btGetTax'); })
    .on('click', 'tr[data-slno] input[id*="_imgDelete_"]', function () { return lineButton(this, 'btDeleteBillDetl'); })
    // Linked Patients lists the linked patients (DivLinkPatient); OK makes the ticked one the bill's patient (btlinked).
    .on('click', '#btnlnkdpatient', function () {
        openDialog('DivLinkPatient', 'Linked Patients', [{ text: 'OK', click: function () { $(this).dialog('close'); clickButton('btlinked'); } }, closeButton('Close')]);
        return false;
    })
    // Search Patient lists the patient's saved bills (divPatientBillSerach); its OK (btOK) opens the one given an approval code, with the reason and authority.
    .on('click', '#btnSearchPatient', function () { openDialog('divPatientBillSerach', 'Patient Bill Details', [closeButton('Close')]); return false; })
    // The pending list (divPendingList) stays in the form, so its ticks post back, and gets its buttons: bill the
    // ticked items (btSelectItem), remove them from their requests (btDeleteItem), cancel the ticked requests (btDeleteRequest).
    .on('dialogopen', '#divPendingList', function () {
        $(this).dialog('option', { appendTo: 'form', buttons: [
            { text: 'Bill items', click: function () { clickButton('btSelectItem'); } },
            { text: 'Remove items', click: function () { clickButton('btDeleteItem'); } },
            { text: 'Cancel requests', click: function () { clickButton('btDeleteRequest'); } }, closeButton('Close')] });
    });
