' One test host holds the program's globals (GlobalVariable), so the test collections run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
