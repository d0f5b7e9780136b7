This marker file stands for the precompiled page; its class is ASP.emr_surgeryfollowudataview_aspx in bin/App.dll.
