namespace Unique.DTO.Table.StandardSetTemplate
{
	/// <summary>
	/// Int-backed choice of what a template does when a set changes: allow the change, unassign the
	/// template, or prevent the change.
	/// </summary>
	public enum SetChangeBehavior
	{
		Allow_Changes				= 0,
		Unassign_Template_if_Changed= 1,
		Prevent_Changes				= 2,
	}
}
