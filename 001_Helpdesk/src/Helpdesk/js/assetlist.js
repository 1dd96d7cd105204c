// Loads a DataTables-style list endpoint (draw/pageIndex/pageSize and filters) into a plain table.
function loadAssetList(url, params, columns, tableId) {
    var q = "draw=1&pageIndex=0&pageSize=200";
    for (var k in params) if (params[k] !== "") q += "&" + k + "=" + encodeURIComponent(params[k]);
    var xhr = new XMLHttpRequest();
    xhr.open("GET", url + "?" + q);
    xhr.onload = function () {
        var data = JSON.parse(xhr.responseText).data || [], html = "<tr>";
        for (var c = 0; c < columns.length; c++) html += "<th>" + columns[c][1] + "</th>";
        html += "</tr>";
        for (var i = 0; i < data.length; i++) {
            html += "<tr>";
            for (var j = 0; j < columns.length; j++) {
                var v = data[i][columns[j][0]];
                html += "<td>" + (v === null || v === undefined ? "" : String(v).replace(/&/g, "&amp;").replace(/</g, "&lt;")) + "</td>";
            }
            html += "</tr>";
        }
        document.getElementById(tableId).innerHTML = html;
    };
    xhr.send();
    return false;
}
function fieldValue(id) { var e = document.getElementById(id); return e ? e.value : ""; }
function hashValue(name) { var m = new RegExp("[#&]" + name + "=([^&]*)").exec(location.hash); return m ? decodeURIComponent(m[1]) : ""; }
