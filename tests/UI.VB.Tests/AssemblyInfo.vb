Imports Xunit

' The fields read the core's process-wide globals (the engine, the main window) and are controls
' of one user-interface thread, as in the program: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
