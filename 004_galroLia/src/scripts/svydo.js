// Popup windows and the wait box that the pages' startup scripts call.
function openPopUpWindow2(url, width, height, name) {
    var left = (screen.width - width) / 2, top = (screen.height - height) / 2;
    var w = window.open(url, name, 'width=' + width + ',height=' + height + ',left=' + left + ',top=' + top + ',resizable=yes,scrollbars=yes');
    if (w) w.focus();
}
function openPopUpWindow3(url, name) {
    openPopUpWindow2(url, Math.round(screen.width * 0.8), Math.round(screen.height * 0.8), name);
}
function openPopUpWindowRightTop(url, name) {
    var width = 500, height = 600;
    var w = window.open(url, name, 'width=' + width + ',height=' + height + ',left=' + (screen.width - width) + ',top=0,resizable=yes,scrollbars=yes');
    if (w) w.focus();
}
function wait_box() {
    var d = document.getElementById('wait_box');
    if (!d) {
        d = document.createElement('div');
        d.id = 'wait_box';
        d.innerHTML = 'Čakajte, prosím…';
        d.style.cssText = 'position:fixed;top:40%;left:40%;padding:1em 2em;background:#fff;border:1px solid #888;z-index:1000';
        document.body.appendChild(d);
    }
    d.style.display = 'block';
}
