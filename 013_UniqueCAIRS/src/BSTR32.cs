using System;
using Unique.CUtil.Data;
using ZenleMex.Util;
using ZenleMex.DataReader;
using Unique.Utilities;
using Unique.CUtil;
using Unique.Meta;
using Unique.Meta.Structure;
using Unique.Meta.DBS;
using Unique.Meta.Bindings;
using ZenleMex.Database;
using Unique.Meta.DBS.Setup;
using Unique.Meta.Emit;
using System.Runtime.CompilerServices;

namespace Unique.CAIRS
{
  /// <summary>
  /// 32-bit string hash function based on FNV1. FNV is a well known and widely used public domain hash function.
  /// </summary>
  internal sealed class BSTR32
  {
    /// <summary>
    /// A null input returns 0.
    /// </summary>
    internal static UInt32 ComputeStringHash(String s)
    {
      if (s == null) return 0;
      // FNV prime and 32-bit offset basis. Each character is XORed in and then multiplied, so this
      // is the FNV-1a order; the product wraps modulo 2^32 in an unchecked context.
      const int p = 16777619;
      UInt32 hash = 2166136261;
      for (int i = 0; i < s.Length; i++)
          hash = (s[i] ^ hash) * p;
      return hash;
    }
  }
}
