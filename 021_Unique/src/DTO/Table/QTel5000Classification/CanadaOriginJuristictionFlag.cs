/*
 * Canadian origin jurisdiction flag with one member, local at 1, and none at zero.
 */
using System;

namespace Unique.DTO.Table.QTel5000Classification
{
	[Serializable]
	public enum CanadaOriginJuristictionFlag : byte
	{
		local = 1
	}
}
