// Stands in for FCKeditor (fckeditor/fckeditor.js), the HTML editor WinFckEditor.FckEditor shows: the two functions it calls, over the textarea of editor.html.
function GetXHTML() { return document.getElementById("content").value; }
function SetHTML(html) { document.getElementById("content").value = html; }
