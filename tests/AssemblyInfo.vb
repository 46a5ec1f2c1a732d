' Mono's Windows Forms is not safe to drive from several threads at once: with xunit running the test
' classes in parallel, the form tests crashed in cairo/pango or failed in layout now and then. One at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
