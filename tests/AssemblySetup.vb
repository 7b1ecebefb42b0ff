' WinForms controls, the shared registry and the databases are not safe to use from parallel tests.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
