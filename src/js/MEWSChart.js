// The MEWS chart page's own client code: the period's dates, warnings, MEWS Info, Print and the chart's height.

var pickerformat = 'd/m/Y h:i:s A';

// The start of the server's current day (hdnCurrentDate, dd/MM/yyyy), for the period pickers.
function formatcurrentdate(querystring) {
    var day = $('#hdnCurrentDate').val();
    return day ? day + ' 12:00:01 AM' : '';
}

// Takes the server's current date and time from the Date header of a request to this page.
function getCurrentdateAjax() {
    $.ajax({ url: window.location.href, type: 'HEAD', cache: false }).done(function (data, status, xhr) {
        var now = new Date(xhr.getResponseHeader('Date')), formatter = new DateFormatter();
        $('#hdnCurrentDate').val(formatter.formatDate(now, 'd/m/Y'));
        $('#txtsearchto').datetimepicker({ value: formatter.formatDate(now, pickerformat) });
    });
}

function ShowError(title, message) {
    $('<div></div>').text(message).dialog({
        title: title,
        modal: true,
        buttons: { OK: function () { $(this).dialog('close'); } },
        close: function () { $(this).remove(); }
    });
}

// Prints the chart under its heading, at most hidcol_limit reading times on a page, the vital names on each.
function PrintChart() {
    var limit = parseInt($('#hidcol_limit').val(), 10) || 18,
        table = $('#tblvitaltype'),
        columns = table.find('tr').first().children().length,
        pages = $('<div class="mewsprint"></div>');
    for (var start = 1; start < columns; start += limit) {
        var page = table.clone().removeAttr('id');
        page.find('tr').each(function () {
            $(this).children().slice(start + limit).remove();
            $(this).children().slice(1, start).remove();
        });
        pages.append($('<div class="mewsprintpage"></div>').append($('#datatext').clone().removeAttr('id'), page));
    }
    $('.mewsprint').remove();
    $('body').append(pages);
    window.print();
}

// MEWS Info and Print run here, without the postback that their buttons would make.
document.addEventListener('click', function (e) {
    var button = $(e.target);
    if (!button.is('.btnmewsinfo, #btnprintmews')) return;
    e.preventDefault();
    e.stopPropagation();
    if (button.is('.btnmewsinfo')) {
        $('#Mewsdialog').dialog({ title: 'MEWS Info', modal: true, width: 600 }).dialog('open');
    } else {
        PrintChart();
    }
}, true);

// Called by the ScriptManager on the first load and after each partial postback.
function pageLoad(sender, args) {
    var chart = $('#div_mewschartscroll');
    if ($('#hidheight').val() === '') {
        var height = Math.max(Math.floor($(window).height() - chart.offset().top - 10), 200);
        $('#hidheight').val(height);
        chart.css('height', height + 'px');
    }
    if (args.get_isPartialLoad()) {
        $('.txtdate').datetimepicker({ dayOfWeekStart: 0, lang: 'en', scrollMonth: 0, format: pickerformat });
    }
}
