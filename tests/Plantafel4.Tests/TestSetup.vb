' Tests share one database and one Xvfb display: run them one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
