// The action classes of this folder name AddBasic, AddAssoc, Execute and ActionKey without a using, or
// as ActionBase.AddAssoc: they stand in Unique.CoreBase.ActionBase (010, below this assembly).
global using Unique.CoreBase.ActionBase;
global using ActionBase = Unique.CoreBase.ActionBase;
