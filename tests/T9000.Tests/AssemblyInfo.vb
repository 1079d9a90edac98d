Imports Xunit

' The band table and other module state of the tier are process-wide, as in the program, where one
' thread drives the tiers: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
