' NorleRo keeps its settings and connection in Module Main (GlobalLib), one per process: its tests run one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
