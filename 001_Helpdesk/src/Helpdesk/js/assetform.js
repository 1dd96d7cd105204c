// Sends the fields of a form panel as JSON (obj1) to an asset save handler, as the asset forms do.
function saveAssetForm(panelId, handler, id) {
    var panel = document.getElementById(panelId), obj = {};
    var fields = panel.querySelectorAll("input[type=text], input[type=hidden], select, textarea");
    for (var i = 0; i < fields.length; i++) {
        if (fields[i].name && fields[i].value !== "") obj[fields[i].name] = fields[i].value;
    }
    if (id > 0) obj.id = id;
    var xhr = new XMLHttpRequest();
    xhr.open("POST", handler + (id > 0 ? "?t=edit&id=" + id : "?t=add"));
    xhr.setRequestHeader("Content-Type", "application/x-www-form-urlencoded");
    xhr.onload = function () {
        var r = xhr.responseText;
        document.getElementById("save_result").innerHTML = /^\d+$/.test(r) ? "已保存, 编号 " + r : r.replace(/</g, "&lt;");
    };
    xhr.send("obj1=" + encodeURIComponent(JSON.stringify(obj)));
    return false;
}
