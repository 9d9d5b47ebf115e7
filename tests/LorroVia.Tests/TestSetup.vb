' The program keeps its settings and databases in shared objects, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
