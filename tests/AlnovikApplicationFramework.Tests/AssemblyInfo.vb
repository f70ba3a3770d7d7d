' The tests share the application singleton and the current directory, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
