' The tests create forms and controls; Mono's libgdiplus is not safe for use from several threads
' at once (a form built while another test measures text can crash the runtime), so the test
' classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
