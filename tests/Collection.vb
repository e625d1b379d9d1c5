' The program keeps its state in modules and its forms in per-thread default instances, so the
' tests run one at a time on one thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
