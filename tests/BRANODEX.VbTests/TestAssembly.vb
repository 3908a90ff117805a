Imports Xunit

' Mono's configuration system and registry are not safe for parallel use, so test collections run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
