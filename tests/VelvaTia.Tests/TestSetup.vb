' The program keeps its connection and user in module-level state, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
