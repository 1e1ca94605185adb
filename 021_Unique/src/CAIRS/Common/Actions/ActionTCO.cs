/*
 * Declares an empty internal class, ActionTCO, with no members or interfaces.
 */
namespace Unique.CAIRS.Common.Actions
{
	class ActionTCO
	{
	}

}
