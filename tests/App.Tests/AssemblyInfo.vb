' The tests show windows, and libgdiplus under Mono does not draw on two threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
