' The controls are WinForms controls, which Mono's WinForms does not make on two threads at once.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
