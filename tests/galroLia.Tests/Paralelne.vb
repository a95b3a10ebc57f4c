' Under Mono, tests run at once in one process crashed its host now and then (libgdiplus): they run one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
