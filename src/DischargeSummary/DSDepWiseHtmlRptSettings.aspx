A marker file: the page is precompiled into bin/App.dll.
