Marker of the precompiled page: the page itself is ASP.ns_nsclabsentryform_aspx in bin/App.dll.
