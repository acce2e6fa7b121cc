' The forms share CommonModule's values, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
