' The tests share the program's global synolorApp and Shared state, so they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
