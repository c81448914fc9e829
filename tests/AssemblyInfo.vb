' The plugins' controls share one WinForms message loop, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
