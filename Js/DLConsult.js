// The page's menu of consultation pages (jQuery): each item (.SMenu) names its page in data-url.

// The frame under the patient header that shows the picked item's page; made here when the page has none.
function ConsultFrame() {
    var frame = $('#frmConsult');
    if (frame.length === 0) {
        frame = $('<iframe id="frmConsult" name="frmConsult" style="width:100%;height:600px;border:0;"></iframe>').insertAfter('#DivPatientInfo');
    }
    return frame;
}

// Shows the page's "Working...Please Wait..." status while a picked page loads in the frame.
function ProgressBarLoad() {
    $('.SMenu').not('.ExtUrl').on('click', function () { $('#updateProgress1').show(); });
    ConsultFrame().on('load', function () { $('#updateProgress1').hide(); });
}

// A clicked item opens its page: an external one (ExtUrl) in a new window, the others in the frame.
// The first item is picked on load.
function AutoPickLoad() {
    $('.SMenu').on('click', function () {
        var url = $(this).attr('data-url');
        if ($(this).hasClass('ExtUrl')) {
            window.open(url);
        } else {
            ConsultFrame().attr('src', url);
        }
    });
    $('.SMenu').first().trigger('click');
}
