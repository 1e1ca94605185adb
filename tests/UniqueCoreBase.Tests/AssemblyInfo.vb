' The DAO settings are process-wide, so the tests that change them must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
