' The tests share one working folder and serial port at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
