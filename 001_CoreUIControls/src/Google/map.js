// The map page's script: GoogleMap.vb calls these functions through InvokeScript and hears the map
// through window.external (Map_Click, Map_MouseMove, Map_Idle, LogException).
var map = null, shapes = [], markers = [], carMarker = null;

window.onerror = function (message, url, line) { window.external.LogException(message, url + ':' + line); };

function point(item) { return { lat: item.Geometry.Latitude, lng: item.Geometry.Longitude }; }

function marker(item, icon) {
    var m = new google.maps.Marker({ map: map, position: point(item), title: item.Name, icon: icon || undefined });
    m.id = item.Id;
    return m;
}

// Draw modes: -1 the map only, 0 the waypoints as markers, 1 each group as a driving route, 2 markers
// with their icons and polylines. The real waypoints are drawn as a line through their points.
function Set(zoom, lat, lng, mapType, clickableIcons, disableDefaultUI, disableDoubleClickZoom, drawMode, waypoints, waypointsReal) {
    map = new google.maps.Map(document.getElementById('map'), {
        zoom: zoom, center: { lat: parseFloat(lat), lng: parseFloat(lng) }, mapTypeId: mapType || 'roadmap',
        clickableIcons: clickableIcons, disableDefaultUI: disableDefaultUI, disableDoubleClickZoom: disableDoubleClickZoom
    });
    map.addListener('click', function (e) { window.external.Map_Click(e.latLng.lat(), e.latLng.lng()); });
    map.addListener('mousemove', function (e) { window.external.Map_MouseMove(e.latLng.lat(), e.latLng.lng()); });
    map.addListener('idle', function () { window.external.Map_Idle(); });
    shapes = [];
    if (drawMode < 0) return;
    var groups = JSON.parse(waypoints);
    for (var g = 0; g < groups.length; g++) {
        var items = groups[g];
        if (drawMode == 1 && items.length > 1) {
            route(items);
            continue;
        }
        for (var i = 0; i < items.length; i++) {
            shapes.push(marker(items[i], drawMode == 2 ? items[i].Icon : null));
            if (drawMode == 2 && items[i].Polylines)
                new google.maps.Polyline({ map: map, path: google.maps.geometry.encoding.decodePath(items[i].Polylines) });
        }
    }
    var real = JSON.parse(waypointsReal);
    for (var r = 0; r < real.length; r++)
        new google.maps.Polyline({ map: map, path: real[r].map(point), strokeColor: '#FF0000' });
}

function route(items) {
    var stops = [];
    for (var i = 1; i < items.length - 1; i++) stops.push({ location: point(items[i]) });
    new google.maps.DirectionsService().route({
        origin: point(items[0]), destination: point(items[items.length - 1]), waypoints: stops, travelMode: 'DRIVING'
    }, function (result, status) {
        if (status == 'OK') new google.maps.DirectionsRenderer({ map: map, directions: result });
    });
    for (var i = 0; i < items.length; i++) shapes.push(marker(items[i], null));
}

function SelectWaypoint(id, moveCamera) {
    for (var i = 0; i < shapes.length; i++) {
        var selected = shapes[i].id == id;
        shapes[i].setAnimation(selected ? google.maps.Animation.BOUNCE : null);
        if (selected && moveCamera) map.panTo(shapes[i].getPosition());
    }
}

function AddMarker(id, name, lat, lng) {
    markers.push(marker({ Id: id, Name: name, Geometry: { Latitude: lat, Longitude: lng } }, null));
    return markers.length;
}

function DeleteMarkers() {
    for (var i = 0; i < markers.length; i++) markers[i].setMap(null);
    markers = [];
}

function CarMarker(lat, lng) {
    if (carMarker == null) carMarker = new google.maps.Marker({ map: map, title: 'Car' });
    carMarker.setPosition({ lat: lat, lng: lng });
}

function DeleteCarMarker() {
    if (carMarker != null) carMarker.setMap(null);
    carMarker = null;
}
